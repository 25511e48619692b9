' Handles clicks on one main-window button by looking up that button's entry in the "Атрибуты
' кнопок" list by its Index and acting on it. The entry is split on an apostrophe: the first part
' picks the action (msg, open, go, regedit) and the second part is its argument. A whole entry of
' "exit" ends the program. After the action, a matching entry of "1" in the close-after-launch
' list ends the program too. Otherwise the event object is completed.
Imports Kennedy.ManagedHooks

Partial Module CodeAlg
    Public Sub Главное_окно0Кнопки11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки11.Click
        ' Clicks are ignored while RunProj.isINITIALIZATED is true.
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки11.MyObj, e, Nothing, "Клик")
        ' Commands are compared with both sides upper-cased, so "MSG" and "msg" both match.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' The argument is split again on "-". For "msg'Title-Body" the first argument passed
            ' is "Body" and the last is "Title".
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
            ' The path is built as the Getparent result of "\autorun.exe", then "/", then the
            ' argument after Remove(…, 1, 1).
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
            ' Replaces "/" with "\" in the path built above before it is run.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' The argument is treated as a registry key, and the value read from it, not the key
            ' name, is what gets run.
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
            End
        End If

        ' Uses the same Index as the attributes list, so both lists must stay aligned. An entry of
        ' "1" ends the program after any action.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then End

        ' Reached only when neither End above ran.
        Sobyt.Zavershit()
    End Sub

End Module
