' Three event handlers drive a button resizing and alignment feature of the main window, reaching
' every control through project objects looked up by unique name. The timer tick refits the
' stretch handle so that it reaches the bottom-right marker, then sizes the currently numbered
' button from a width-and-height text. The two menu handlers walk the button creation history and
' copy the first-created button's X or Y onto every later button, then hide the stretch handle and
' the corner marker. Each handler does nothing while the project is initializing, and wraps its
' work in an event object that it completes at the end. Both menu handlers share one loop counter
' from the window settings and set it back to "0" when they finish.
Partial Module CodeAlg

	Public Sub Главное_окно0Таймер_растяжки0_Tick(sender As Object, e As EventArgs) Handles Главное_окно0Таймер_растяжки0.Tick
		If (RunProj.isINITIALIZATED) Then
			Return
		End If
		Dim Sobyt As New PropertysSobyt(Главное_окно0Таймер_растяжки0.MyObj, e, Nothing, "Тикнул")
		Главное_окно0Растяжка_кнопки0_Sizechanged(Главное_окно0Растяжка_кнопки0, Nothing)
		' Width and height become the offsets from the handle to the bottom-right marker: a handle
		' at X 50 and a marker at X 200 give a width of 150.
		RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.X) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X)
		RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Y) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y)
		' Pieces 1 and 2 of the text, split on ";", become the width and height of the button
		' chosen by "Номер кнопки".
		RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Width = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Text, ";", 1)
		RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Height = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Text, ";", 2)
		Sobyt.Zavershit()
	End Sub

	Public Sub Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт10_Click(sender As Object, e As EventArgs) Handles Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт10.Click
		If (RunProj.isINITIALIZATED) Then
			Return
		End If
		Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт10.MyObj, e, Nothing, "Клик")
		' The counter is raised before it is used, so with 4 history entries and a counter of 0
		' the loop sets items 1, 2 and 3, while item 0 stays the reference.
		While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) < ToDouble(RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemscount) - ToDouble("1"))
			' Pending window messages are handled on each pass, so other handlers can run partway
			' through the loop.
			System.Windows.Forms.Application.DoEvents()
			RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) + ToDouble("1")
			RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) & "]").Props.X = RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem("0") & "]").Props.X
		End While
		' The counter is reset so that the next alignment run, in either handler, starts again
		' from the first history entry.
		RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = "0"
		RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Нет"
		RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"
		Sobyt.Zavershit()
	End Sub

	Public Sub Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт20_Click(sender As Object, e As EventArgs) Handles Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт20.Click
		If (RunProj.isINITIALIZATED) Then
			Return
		End If
		Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт20.MyObj, e, Nothing, "Клик")
		' This repeats the X alignment, but copies Y instead, which lines the buttons up in a
		' single row.
		While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) < ToDouble(RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemscount) - ToDouble("1"))
			System.Windows.Forms.Application.DoEvents()
			RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) + ToDouble("1")
			RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) & "]").Props.Y = RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem("0") & "]").Props.Y
		End While
		RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = "0"
		RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Нет"
		RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"
		Sobyt.Zavershit()
	End Sub
End Module
