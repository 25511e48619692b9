' Handles clicks and text changes for controls that are looked up by unique name through RunProj.
' Both browse handlers show a dialog object and copy its Filename into the paired name field
' unless the dialog reports cancellation. The track-name handler strips slashes and apostrophes.
' Each handler creates a PropertysSobyt first and calls Zavershit last.
Partial Module CodeAlg

    Public Sub Настройки_окна0ОбзорФоновыйРисунок0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0ОбзорФоновыйРисунок0.Click
        ' Every handler returns at once while RunProj.isINITIALIZATED is True, so no event object
        ' is created during that time.
        If RunProj.isINITIALIZATED = True Then
            Exit Sub
        End If
        Dim Sobyt As New PropertysSobyt(Настройки_окна0ОбзорФоновыйРисунок0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("Настройки окна.Фоновый рисунок").Props.Showdialog()
        ' UCase on both sides makes the test case-insensitive. The name field is overwritten only
        ' when Wascancel equals нет; otherwise the previous name stays.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Фоновый рисунок").Props.Wascancel) = UCase("нет")) Then
            RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text = RunProj.GetObjFromUniqName("Настройки окна.Фоновый рисунок").Props.Filename
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub Настройки_окна0Имя_фонового_трека0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Имя_фонового_трека0.TextChanged
        If RunProj.isINITIALIZATED = True Then
            Exit Sub
        End If
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Имя_фонового_трека0.MyObj, e, Nothing, "Изменение текста")

        ' Removes every "/" and then every "'" from the field's own text, so a/b'c becomes abc.
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "/", "")
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "'", "")
        Sobyt.Zavershit()
    End Sub

    Public Sub Настройки_окна0ОбзорФоновыйТрек0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0ОбзорФоновыйТрек0.Click
        If RunProj.isINITIALIZATED = True Then
            Exit Sub
        End If
        Dim Sobyt As New PropertysSobyt(Настройки_окна0ОбзорФоновыйТрек0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("Настройки окна.Фоновый трек").Props.Showdialog()
        ' Uses the same cancellation test as the picture browse handler.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Фоновый трек").Props.Wascancel) = UCase("нет")) Then
            RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text = RunProj.GetObjFromUniqName("Настройки окна.Фоновый трек").Props.Filename
        End If
        Sobyt.Zavershit()
    End Sub

End Module
