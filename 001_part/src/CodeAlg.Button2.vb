' Handles clicks on a main-window button. It looks up that button's entry in the button-attributes
' list by the button's index, then acts on the command in that entry: show a message, launch a
' file next to the launcher, open a web address, launch a program read from the registry, or quit.
' A second list at the same index decides whether the application quits after the action. Every
' object is fetched by name through RunProj.GetObjFromUniqName. The main window's two value
' objects hold intermediate strings between steps.
Partial Module CodeAlg
    Public Sub Главное_окно0Кнопки2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки2.Click
        ' When RunProj.isINITIALIZATED is True, the handler returns before building the event
        ' object, so no command runs.
        If RunProj.isINITIALIZATED = True Then Return
        ' Props.Index of the clicked object selects the entry in both attribute lists, so each
        ' list needs an entry at every button index.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки2.MyObj, e, , "Клик")
        ' The command is field 1 of the entry split on apostrophes. Both sides are upper-cased, so
        ' "MSG" and "msg" both match.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
            RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) = True Then
            ' Field 2 is split again on "-". For an entry "msg'A-B", "B" is passed as the first
            ' argument and "A" as the last, with the fixed "ок" and "информационное" between them.
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage( _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), _
                "ок", "информационное", _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
            RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) = True Then
            ' The path is the parent returned for "\autorun.exe", then "/", then field 2 after
            ' Remove(…, 1, 1), so the target is resolved relative to the launcher.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent( _
                "\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove( _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), _
                1, 1)
            ' Replaceone swaps the inserted "/" for "\" before the path is handed to Run.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone( _
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run( _
                RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
            RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) = True Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run( _
                "explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
            RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) = True Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' Field 2 is passed to the registry object's Key, and whatever it returns becomes the
            ' program that is run.
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key( _
                RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run( _
                RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem( _
            Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) = True Then
            End
        End If
        ' This check runs after every branch, including when no command matched. An entry of
        ' exactly "1" ends the program. The "exit" branch above compares the whole entry rather
        ' than field 1. Either End stops the process at once.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem( _
            Sobyt.MyObj.obj.Props.Index)) = UCase("1")) = True Then
            End
        End If
        ' Reached only when neither End was taken.
        Sobyt.Zavershit()
    End Sub
End Module
