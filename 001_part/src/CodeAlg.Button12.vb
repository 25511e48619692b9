' Handles a click on a main-window button by reading that button's attribute string and choosing
' an action from the field that Split returns for index 1, using an apostrophe as the separator.
' All helpers are shared objects looked up by unique name. The actions show a message, launch a
' file located relative to autorun.exe, open a web address through explorer, run a value read from
' the registry, or end the program. After the action, a per-button close flag can also end the
' program.
Partial Module CodeAlg

    Sub Главное_окно0Кнопки12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки12.Click
        ' Clicks do nothing while RunProj.isINITIALIZATED is set.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' Props.Index of this button selects its entry in both per-button lists, "Атрибуты кнопок"
        ' and "Закрытие после запуска у кнопок".
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки12.MyObj, e, Nothing, "Клик")
        ' UCase on both sides makes the command match ignore case, so an attribute
        ' "Msg'Title-Body" selects this branch.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            With RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props
                ' Field 2 is split again at "-". Its part 2 goes first and its part 1 goes last to
                ' Showmessage, so "msg'Title-Body" passes Body first and Title last.
                .Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
            End With
        Else
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
                ' Field 2 loses one character through Remove(…, 1, 1) and is appended after "/" to
                ' the Getparent result for "\autorun.exe".
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
                ' Slashes are replaced with backslashes before the path is run.
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
                With RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props
                    .Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
                End With
            Else
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
                    RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                    With RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props
                        .Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
                    End With
                Else
                    If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
                        RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                        ' Field 2 is first treated as a registry key name, and the value returned
                        ' by Key is what gets run.
                        RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
                        With RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props
                            .Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
                        End With
                    Else
                        ' Unlike the other commands, this compares the whole attribute rather than
                        ' field 1, so only an attribute equal to "exit", in any case, ends the
                        ' program.
                        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
                            End
                        End If
                    End If
                End If
            End If
        End If
        ' Runs after whichever branch was taken. A flag of "1" for this button ends the program,
        ' and End skips Zavershit.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If
        ' The event is completed only when neither End was reached.
        Sobyt.Zavershit()
    End Sub

End Module
