' Handles events on the main window in a fixed pattern: return at once while
' RunProj.isINITIALIZATED is true, otherwise wrap the event in a PropertysSobyt with its Russian
' event name, run the commands, then call Zavershit. Controls are reached by "Form.Object" unique
' names through RunProj.GetObjFromUniqName, and their properties take strings such as "Да" and
' "Нет". One menu item feeds a folder dialog's path into the compile handler, and another ends the
' program.
Option Strict Off
Option Explicit On
Partial Module CodeAlg

	Sub Главное_окно0Фоновый_рисунок0_Mouseleave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseLeave
		
        ' While this flag is set, the event runs no commands and no PropertysSobyt is created.
        If RunProj.isINITIALIZATED Then Exit Sub
		'Диапазон команд обусловленных событием mouseleave формы "Главное окно" для Объекта "Главное_окно0Фоновый_рисунок0"
        Dim Sobyt As New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Отведение курсора")
		With Sobyt
			' Leaving the picture blanks the mouse coordinates text.
			RunProj.GetObjFromUniqName("Главное окно.X И Y мыши").Props.Text = ""
		End With
		Sobyt.Zavershit()
	End Sub
	
	'Диапазон команд обусловленных событием click формы "Главное окно" для Объекта "Главное_окно0МенюФайл_Пункт40"
	
	Sub Главное_окно0МенюФайл_Пункт40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0МенюФайл_Пункт40.Click
		
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт40.MyObj, e, Nothing, "Клик")
        With Sobyt
            'Отраб. кнопки вслывающее окно для выбора папки
            RunProj.GetObjFromUniqName("Компиляция.Окно папок").Props.Showdialog()
            ' The path is used only when Wascancel equals "Нет", compared in upper case so letter
            ' case does not matter.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Компиляция.Окно папок").Props.Wascancel) = UCase("Нет")) Then
                'Когда определится папка
                'Отображение выбранного пути
                RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text = RunProj.GetObjFromUniqName("Компиляция.Окно папок").Props.Selectedpath
                ' The compile button's click handler is called directly with Nothing as its event
                ' args, so it runs right after the path is set.
                Call Компиляция0Скомпилировать0_Click(Компиляция0Скомпилировать0, Nothing)
            End If
        End With
        Sobyt.Zavershit()

    End Sub
	
	Sub Главное_окно0МенюФайл_Пункт50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0МенюФайл_Пункт50.Click
		
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт50.MyObj, e, Nothing, "Клик")
        ' End stops the whole program at once, so the Zavershit call below is never reached in
        ' this handler.
        With Sobyt
            End
        End With
        Sobyt.Zavershit()

    End Sub
	
	Sub Главное_окно0Номер_кнопки0_Changedvalue(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Номер_кнопки0.ChangedValue
		
        If RunProj.isINITIALIZATED Then Exit Sub
		'Диапазон команд обусловленных событием changedvalue формы "Главное окно" для Объекта "Главное_окно0Номер_кнопки0"
        Dim Sobyt As New PropertysSobyt(Главное_окно0Номер_кнопки0.MyObj, e, Nothing, "Изменилось значение")
		' A non-empty button number turns on the change, delete and menu item 2 controls.
		With Sobyt
			'Начало. Проверка на возмоность изменения параметров кнопки
			If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value <> "") Then
				RunProj.GetObjFromUniqName("Главное окно.Изменить параметры кнопки").Props.Enabled = "Да"
				RunProj.GetObjFromUniqName("Главное окно.Удалить кнопку").Props.Enabled = "Да"
				RunProj.GetObjFromUniqName("Главное окно.МенюФайл Пункт2").Props.Enabled = "Да"
			Else
                'Установка таблицы кнопки
				RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue("Все", 1) = ""
				' With an empty number, after the table cells addressed by "Все" and 1 are
				' cleared, the same three controls are set to "Нет".
				RunProj.GetObjFromUniqName("Главное окно.Изменить параметры кнопки").Props.Enabled = "Нет"
				RunProj.GetObjFromUniqName("Главное окно.Удалить кнопку").Props.Enabled = "Нет"
				RunProj.GetObjFromUniqName("Главное окно.МенюФайл Пункт2").Props.Enabled = "Нет"
			End If
			'End Проверка на возмоность изменения параметров кнопки
			
		End With
		Sobyt.Zavershit()
	End Sub
	
End Module
