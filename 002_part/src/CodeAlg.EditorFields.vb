' Text-change handlers for the button editor's input fields. Each one does nothing while
' RunProj.isINITIALIZATED is true, opens a PropertysSobyt for the field, edits properties through
' RunProj objects, and then calls Zavershit. The path, address, message-title and message-text
' fields have "/" and "'" removed using the Replaceall of the "_Полезные объекты._Текст" object.
' The width field instead copies its text to the test button's Width.
Imports Kennedy.ManagedHooks

Partial Module CodeAlg

    Sub Редактор_кнопок0Путь_к_файлу_или_папке0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Путь_к_файлу_или_папке0.TextChanged


        ' While the project is initializing, the handler returns before any PropertysSobyt is
        ' created, so Zavershit is not needed on this path.
        If RunProj.isINITIALIZATED Then Exit Sub

        ' The event object is created before the text is edited and closed by Zavershit at the
        ' end, so both edits fall between the two.
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Путь_к_файлу_или_папке0.MyObj, e, Nothing, "Изменение текста")

        ' The field is found by its unique name and its text is rewritten in two passes. For
        ' example, "C:/a'b" becomes "C:a'b" after this line and "C:ab" after the next.
        RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text, "/", "")

        RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text, "'", "")

        Sobyt.Zavershit()
    End Sub


    Sub Редактор_кнопок0Адрес0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Адрес0.TextChanged
        If RunProj.isINITIALIZATED Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Адрес0.MyObj, e, Nothing, "Изменение текста")
        ' This field's own object is edited through Sobyt rather than looked up by name; the result
        ' is the same stripping of "/" and "'".
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "/", "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "'", "")
        Sobyt.Zavershit()
    End Sub

    Sub Редактор_кнопок0Заголовок_сообщения0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Заголовок_сообщения0.TextChanged
        If RunProj.isINITIALIZATED Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Заголовок_сообщения0.MyObj, e, Nothing, "Изменение текста")
        ' Removes the same two characters as the other text fields, with the same two-pass order.
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "/", "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "'", "")
        Sobyt.Zavershit()
    End Sub

    Sub Редактор_кнопок0Текст_сообщения0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Текст_сообщения0.TextChanged
        If RunProj.isINITIALIZATED Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Текст_сообщения0.MyObj, e, Nothing, "Изменение текста")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "/", "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "'", "")
        Sobyt.Zavershit()
    End Sub


    Sub Редактор_кнопок0Ширина0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Ширина0.TextChanged

        If RunProj.isINITIALIZATED Then Exit Sub

        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Ширина0.MyObj, e, Nothing, "Изменение текста")

        ' UCase is applied to both sides, but an empty field still matches only an empty string.
        ' In that case the button width is set to "0" rather than left blank.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Ширина").Props.Text) = UCase("")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Width = "0"
        Else
            ' The field text goes to Width unchanged, so typing "120" sets Width to "120".
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Width = RunProj.GetObjFromUniqName("Редактор кнопок.Ширина").Props.Text
        End If


        ' Every path that gets past the initialization check reaches this Zavershit, whichever
        ' width branch ran.
        Sobyt.Zavershit()
    End Sub
End Module
