' Reacts to three control events of the Настройки окна form by reading and writing properties of
' other objects, which it looks up through RunProj.GetObjFromUniqName with "form.control" names.
' Each handler returns at once while RunProj.isINITIALIZATED is true. Otherwise it builds a
' PropertysSobyt from the sender's MyObj, e and an event-name string, does its work, and then
' calls Zavershit on it. Visible and Enabled take the strings "Да" and "Нет". Switching Тип фона
' changes which background controls show and resizes the window, and Использовать медиа turns the
' track controls on or off.
Partial Module CodeAlg

	Public Sub Настройки_окна0Отмена0_Click(sender As Object, e As EventArgs) Handles Настройки_окна0Отмена0.Click
		' The check comes before the event object is built, so property writes made while
		' initialization is in progress do not trigger this logic.
		If RunProj.isINITIALIZATED Then Return
		Dim Sobyt As New PropertysSobyt(Настройки_окна0Отмена0.MyObj, e, Nothing, "Клик")
		' Both objects are hidden together, so the Интервал form closes along with the settings
		' window.
		RunProj.GetObjFromUniqName("Настройки окна.Настройки окна").Props.Visible = "Нет"
		RunProj.GetObjFromUniqName("Интервал.Интервал").Props.Visible = "Нет"
		Sobyt.Zavershit()
	End Sub

	Public Sub Настройки_окна0Тип_фона0_Selectedindexchanged(sender As Object, e As EventArgs) Handles Настройки_окна0Тип_фона0.SelectedIndexChanged
		If RunProj.isINITIALIZATED Then Return
		Dim Sobyt As New PropertysSobyt(Настройки_окна0Тип_фона0.MyObj, e, Nothing, "Изменение выбранной записи")
		' Selectedindex is upper-cased and compared as text against "0", "1" and "2". Any other
		' value matches no branch and leaves the layout as it was, although the event object is
		' still built and finished.
		If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Selectedindex) = UCase("0")) Then
				' Index 0 hides both the picture group and the slide group, and gives the smallest
				' height, 351.
				RunProj.GetObjFromUniqName("Настройки окна.Настройки окна").Props.Height = 351
				RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Добавить слайд").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Удалить слайд").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Надпись14").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.ОбзорФоновыйРисунок").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Надпись3").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Настройки интервала").Props.Visible = "Нет"
		ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Selectedindex) = UCase("1")) Then
				' Index 1 shows Имя фонового рисунка, ОбзорФоновыйРисунок and Надпись3, hides the
				' slide group, and sets the height to 364.
				RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.ОбзорФоновыйРисунок").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Надпись3").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Добавить слайд").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Удалить слайд").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Настройки интервала").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Надпись14").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Настройки окна").Props.Height = 364
		ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Selectedindex) = UCase("2")) Then
				' Index 2 mirrors index 1. Список слайдов, Добавить слайд, Удалить слайд,
				' Надпись14 and Настройки интервала appear, the picture group is hidden, and the
				' height grows to 487.
				RunProj.GetObjFromUniqName("Настройки окна.Настройки окна").Props.Height = 487
				RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Добавить слайд").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Удалить слайд").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Надпись14").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Настройки интервала").Props.Visible = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.ОбзорФоновыйРисунок").Props.Visible = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.Надпись3").Props.Visible = "Нет"
		End If
		Sobyt.Zavershit()
	End Sub

	Public Sub Настройки_окна0Использовать_медиа0_Checkedchanged(sender As Object, e As EventArgs) Handles Настройки_окна0Использовать_медиа0.CheckedChanged
		If RunProj.isINITIALIZATED Then Return
		Dim Sobyt As New PropertysSobyt(Настройки_окна0Использовать_медиа0.MyObj, e, Nothing, "Изменение отметки")
		' Checked is compared with "Да" without regard to case. Any other value, including "Нет",
		' disables both Имя фонового трека and ОбзорФоновыйТрек.
		If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Использовать медиа").Props.Checked) = UCase("Да")) Then
				RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Enabled = "Да"
				RunProj.GetObjFromUniqName("Настройки окна.ОбзорФоновыйТрек").Props.Enabled = "Да"
		Else
				RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Enabled = "Нет"
				RunProj.GetObjFromUniqName("Настройки окна.ОбзорФоновыйТрек").Props.Enabled = "Нет"
		End If
		Sobyt.Zavershit()
	End Sub

End Module
