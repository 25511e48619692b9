' Event handlers for a button-editor form and a window-settings form. Each handler returns at once
' while RunProj.isINITIALIZATED is True. Otherwise it wraps its work between creating a
' PropertysSobyt and calling Zavershit. Controls are found by "Form.Control" unique-name strings
' through RunProj.GetObjFromUniqName. Yes/no properties hold the strings "Да" or "Нет", which are
' compared after UCase.
Partial Module CodeAlg


    '!!! ПРОГРАММИСТ ВНЕСИ ИЗМЕНЕНИЕ В СООТВЕТСТВУЮЩЕЕ СОБЫТИЕ
    '*** Обработчик события Курсор кнопки.Изменение выбранной записи
    Public Sub Редактор_кнопок0Курсор_кнопки0_Selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Курсор_кнопки0.SelectedIndexChanged
        ' While the project is initializing, the handler does nothing, so values set during setup
        ' do not trigger these reactions and no PropertysSobyt is created.
        If RunProj.isINITIALIZATED = True Then Exit Sub

        ' The event object is created before any property change, and Zavershit is called as the
        ' last step; the string names the event being handled.
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Курсор_кнопки0.MyObj, e, Nothing, "Изменение выбранной записи")

        ' UCase on both sides makes "Рука" or "РУКА" match too. Any other text, including an empty
        ' one, gives the test button the "обычный" cursor.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Курсор кнопки").Props.Text) = UCase("рука")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Cursor = "рука"
        Else
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Cursor = "обычный"
        End If
        Sobyt.Zavershit()
    End Sub

    '*** Обработчик события Надпись15.Клик
    Public Sub Редактор_кнопок0Надпись150_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Надпись150.Click
        If RunProj.isINITIALIZATED = True Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Надпись150.MyObj, e, Nothing, "Клик")
        ' Wascancel is read only after Showdialog. Only "Нет" (not cancelled) copies Dialogcolor
        ' to the test button's Forecolor, so a cancelled dialog leaves the current colour
        ' unchanged.
        RunProj.GetObjFromUniqName("Редактор кнопок.Окно цвета1").Props.Showdialog()
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Окно цвета1").Props.Wascancel) = UCase("Нет")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Forecolor = RunProj.GetObjFromUniqName("Редактор кнопок.Окно цвета1").Props.Dialogcolor
        End If

        Sobyt.Zavershit()
    End Sub

    '*** Обработчик события Использование реестра.Изменение отметки
    Public Sub Редактор_кнопок0Использование_реестра0_Checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Использование_реестра0.CheckedChanged
        If RunProj.isINITIALIZATED = True Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Использование_реестра0.MyObj, e, Nothing, "Изменение отметки")

        ' Both branches overwrite the path field, so switching modes discards what the user typed
        ' there. Registry mode clears the field, and file mode fills in the default "\setup.exe".
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Использование реестра").Props.Checked) = UCase("Да")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Надпись6").Props.Text = "Путь к параметру:"
            RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text = ""
        Else
            RunProj.GetObjFromUniqName("Редактор кнопок.Надпись6").Props.Text = "Путь к файлу:"
            RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text = "\setup.exe"
        End If
        Sobyt.Zavershit()
    End Sub

    '*** Обработчик события Просмотр сообщения.Клик
    Public Sub Редактор_кнопок0Просмотр_сообщения0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Просмотр_сообщения0.Click
        If RunProj.isINITIALIZATED = True Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Просмотр_сообщения0.MyObj, e, Nothing, "Клик")
        ' The message text and title come from the editor's own fields so the user can preview
        ' them. The other two arguments are fixed strings.
        RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("Редактор кнопок.Текст сообщения").Props.Text, ("ок"), ("обычный"), RunProj.GetObjFromUniqName("Редактор кнопок.Заголовок сообщения").Props.Text)
        Sobyt.Zavershit()
    End Sub

    '*** Обработчик события Отмена.Клик
    Public Sub Редактор_кнопок0Отмена0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Отмена0.Click
        If RunProj.isINITIALIZATED = True Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Отмена0.MyObj, e, Nothing, "Клик")
        ' Cancel only hides the editor by setting Visible to "Нет"; it resets none of the field
        ' values.
        RunProj.GetObjFromUniqName("Редактор кнопок.Редактор кнопок").Props.Visible = "Нет"
        Sobyt.Zavershit()
    End Sub

    '*** Обработчик события Текст программы.Изменение текста
    Public Sub Настройки_окна0ТекстПрограммы0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0ТекстПрограммы0.TextChanged
        If RunProj.isINITIALIZATED = True Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Настройки_окна0ТекстПрограммы0.MyObj, e, Nothing, "Изменение текста")
        ' Removes every "/" and then every "'", so "a/b'c" becomes "abc". If writing Text raises
        ' this event again, the second pass finds nothing to remove.
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, ("/"), "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, ("'"), "")
        Sobyt.Zavershit()
    End Sub

    '*** Обработчик события Имя фонового рисунка.Изменение текста
    Public Sub Настройки_окна0Имя_фонового_рисунка0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Имя_фонового_рисунка0.TextChanged
        If RunProj.isINITIALIZATED = True Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Настройки_окна0Имя_фонового_рисунка0.MyObj, e, Nothing, "Изменение текста")
        ' Uses the same two-step stripping as the program-text field, so "fon/1'.bmp" becomes
        ' "fon1.bmp".
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, ("/"), "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, ("'"), "")
        Sobyt.Zavershit()
    End Sub

    '!!! ДАЛЬШЕ ПРОГРАММИСТ НЕ ПИШЕТ
#Region " ПЕРВЫЙ КОМПОНЕНТ В СПИСКЕ "

#End Region
End Module
