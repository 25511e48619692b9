' Keeps the preview button on the button-editor form in step with the editor's controls: the
' caption box, the height box and a font dialog. Each handler returns early while
' RunProj.isINITIALIZATED is set, creates a PropertysSobyt before its work and calls Zavershit
' last. Every object is fetched by its unique name through RunProj.GetObjFromUniqName on each use
' rather than held in a variable.
Partial Module CodeAlg
    Public Sub Редактор_кнопок0Текст_кнопки0_Textchanged(sender As Object, e As System.EventArgs) Handles Редактор_кнопок0Текст_кнопки0.TextChanged
        ' While RunProj.isINITIALIZATED is true the handler exits before creating Sobyt, so
        ' nothing here runs and Zavershit is not needed.
        If RunProj.isINITIALIZATED Then Exit Sub
        'themes!Логика_при_событии
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Текст_кнопки0.MyObj, e, Nothing, "Изменение текста")
        ' Slash characters are removed from the caption first, then apostrophes on the next line,
        ' so the text copied to the preview never contains either.
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "/", "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "'", "")

        ' Copies the cleaned caption to the preview button, reading it back through the unique
        ' name rather than through Sobyt.
        RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Text = RunProj.GetObjFromUniqName("Редактор кнопок.Текст кнопки").Props.Text
        'themes!Код_при_событии

        'themes!Логика_после_события
        Sobyt.Zavershit()
    End Sub
    Public Sub Редактор_кнопок0Высота0_Textchanged(sender As Object, e As System.EventArgs) Handles Редактор_кнопок0Высота0.TextChanged
        If RunProj.isINITIALIZATED Then Exit Sub
        'themes!Логика_при_событии
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Высота0.MyObj, e, Nothing, "Изменение текста")

        ' The case-insensitive compare with an empty string is just an emptiness test, so a
        ' cleared height box sets the preview's height to "0".
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Высота").Props.Text) = UCase("")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Height = "0"
        Else
            ' Any other text is passed through as typed, so "40" gives a height of "40".
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Height = RunProj.GetObjFromUniqName("Редактор кнопок.Высота").Props.Text
        End If
        'themes!Код_при_событии

        'themes!Логика_после_события
        Sobyt.Zavershit()
    End Sub
    Public Sub Редактор_кнопок0Параметры_шрифта_кнопки0_Click(sender As Object, e As System.EventArgs) Handles Редактор_кнопок0Параметры_шрифта_кнопки0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'themes!Логика_при_событии
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Параметры_шрифта_кнопки0.MyObj, e, Nothing, "Клик")

        ' Showdialog is called before Wascancel is read on the next line.
        RunProj.GetObjFromUniqName("Редактор кнопок.Окно шрифта").Props.Showdialog()
        ' Font family, bold and size are copied only when Wascancel equals "Нет", ignoring case,
        ' so a cancelled dialog leaves the preview's font unchanged.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Окно шрифта").Props.Wascancel) = UCase("Нет")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontfamily = RunProj.GetObjFromUniqName("Редактор кнопок.Окно шрифта").Props.Fontfamily
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontbold = RunProj.GetObjFromUniqName("Редактор кнопок.Окно шрифта").Props.Fontbold
            RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontsize = RunProj.GetObjFromUniqName("Редактор кнопок.Окно шрифта").Props.Fontsize
        End If
        'themes!Код_при_событии

        'themes!Логика_после_события
        Sobyt.Zavershit()
    End Sub
End Module
