' Handles a click on a main-window button by looking up that button's command string in the
' "Атрибуты кнопок" list at the clicked button's Index, splitting it on "'" into a command word
' and an argument, and running it. The word picks one of five actions: show a message, start a
' program, open a web address, run a command read from the registry, or quit. Afterwards the
' program quits if the "Закрытие после запуска у кнопок" list holds "1" at the same Index.
' Otherwise the event object is finished.
Partial Module CodeAlg
    Public Sub Главное_окно0Кнопки1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки1.Click
        ' While RunProj.isINITIALIZATED is True the click is ignored, so no event object is made
        ' and Zavershit is not reached.
        If RunProj.isINITIALIZATED = True Then
            Exit Sub
        End If

        ' Sobyt.MyObj.obj.Props.Index is the index into both per-button lists below.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки1.MyObj, e, Nothing, "Клик")

        'ВЫПОЛНЯЕМЫЕ ЗАДАЧИ (АЛГОРИТМ) ТУТ НИЖЕ...

        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' The argument is split again on "-". For "msg'Title-Hello", Showmessage gets "Hello"
            ' first and "Title" last, with "ок" and "информационное" between them.
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        Else

            'open'''''''''''''''''''

            If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
                ' The path is built from Getparent("\autorun.exe"), then "/", then the argument
                ' after it has passed through Remove(…, 1, 1).
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
                ' Replaceone swaps "/" for "\" in the joined path, and Run starts the result with
                ' an empty second argument.
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
                RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
            Else
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
                    RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                    RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
                Else
                    If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
                        RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                        ' The argument names a registry key. Its value replaces the text and is
                        ' then run as a command.
                        RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
                        RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
                    Else
                        ' "exit" is matched against the whole attribute string rather than its
                        ' first field, so "exit'x" does not match.
                        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
                            End
                        End If
                    End If
                End If
            End If
        End If


        ' This check runs after every branch, including msg. Here End stops the program before
        ' Zavershit runs.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If

        ' Reached only when neither End statement fired.
        Sobyt.Zavershit()

    End Sub
End Module
