' Handles clicks on the main window's button array by reading a per-button attribute string,
' stored at the clicked button's index, and dispatching on its command. The command can show a
' message, run a file next to autorun.exe, open a web address, run a program named by a registry
' value, or end the application. Every step goes through named objects that
' RunProj.GetObjFromUniqName resolves. A second per-button list decides whether the application
' ends after the action.
Partial Module CodeAlg

#Region "Кнопки"
    '//////////////////////////////////////////////
    Sub Главное_окно0Кнопки8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки8.Click
        ' Nothing happens while RunProj.isINITIALIZATED is true, so no event object is created in
        ' that state.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' Sobyt wraps the clicked button's object and the event args, and its Index selects the
        ' entries from both per-button lists.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки8.MyObj, e, Nothing, "Клик")

        ' Each branch takes the first apostrophe-separated field of the button's attribute as the
        ' command. UCase on both sides makes the match case-insensitive, so "MSG'..." also
        ' matches.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' For "msg", the second field is split on "-". For example, "msg'A-B" passes "B" as
            ' the first argument and "A" as the last, with fixed "ок" and "информационное" in
            ' between.
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage( _
            RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), _
            "ок", _
            "информационное", _
            RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
            '//////////
        Else
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
                ' The path joins Getparent("\autorun.exe"), a slash, and the second field after
                ' Remove(…, 1, 1). It is held in "Главное окно.Значение" so the next line can
                ' rewrite it.
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
                ' Replaceone turns "/" into "\" so the joined path has one kind of separator
                ' before it is run.
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
                '//////////////////////////////////////////////
                RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
                '//////////////////////////////////////////////
            Else
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
                    '//////////////////////////
                    RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                    RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
                Else
                    If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
                        ' For "regedit", the second field is a registry key name. The next line
                        ' replaces it with what Key returns, and that result is run as a program.
                        RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                        RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
                        RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
                    Else
                        ' Unlike the other commands, exit is compared against the whole attribute
                        ' string, so "exit'x" does not end the program.
                        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
                            End
                        End If
                    End If
                End If
            End If
        End If

        ' The close setting is looked up by the same button index. Only "1" ends the application,
        ' and End stops the program before Sobyt.Zavershit runs.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If
        ' This is reached only when neither End statement above has fired.
        Sobyt.Zavershit()
    End Sub
    '//////////////////////////////////////////////
#End Region


End Module
