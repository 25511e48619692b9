' Handles clicks on a group of main-window buttons by looking up each button's attribute string by
' its index and running the command it encodes. The string has the form command'argument. "msg"
' shows a message, "open" launches a file beside autorun.exe, "go" opens a web address through
' explorer, and "regedit" runs a path read from the registry. A plain "exit" attribute ends the
' program. After the command runs, a per-button flag can also end the program.
Imports Microsoft.Win32
Imports System.Reflection
Partial Module CodeAlg
    Sub Главное_окно0Кнопки6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки6.Click
        ' The handler does nothing while this flag is set, so no event object is created and
        ' Zavershit is never reached.
        If peremens.RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As PropertysSobyt
        ' Sobyt.MyObj.obj.Props.Index selects this button's entry in both attribute lists used
        ' below.
        Sobyt = New PropertysSobyt(Главное_окно0Кнопки6.MyObj, e, Nothing, "Клик")
        ' The first piece before the apostrophe is the command, and UCase on both sides makes the
        ' match case-insensitive. For example, "MSG'Title-Hello" matches here.
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' The argument is split again on "-": the second piece is passed first, with an "ок"
            ' button and the "информационное" kind, and the first piece is passed last.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
            ' The first character of the argument is removed before it is joined to autorun.exe's
            ' parent with "/". For example, "'/docs/a.pdf" gives the parent, then "/docs/a.pdf".
            peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
            ' Slashes are turned back into backslashes so the joined path uses Windows separators
            ' before Run.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' The argument names a registry key, and the value read from it replaces the text and
            ' becomes the program to run.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
            End
        End If

        ' A "1" in the close list ends the process after any command, so Zavershit below runs only
        ' when the program keeps going.
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then End
        Sobyt.Zavershit()


    End Sub

End Module
