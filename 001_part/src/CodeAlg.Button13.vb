' Handles clicks on one main-window button by reading that button's attribute string from a list
' and acting on its command word: show a message, launch a program, open a web address, launch a
' program found through a registry key, or exit. The attribute is chosen by the clicked object's
' Index, and the same Index selects a close-after-launch flag from a second list. Command words
' are compared case-insensitively, because both sides pass through UCase.
Partial Module CodeAlg

    'INSERT_INTO_ИМЯ ОБЪЕКТА_SOBITIA
    Sub Главное_окно0Кнопки13_Click(sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки13.Click 'обработка event-ов
        ' While the project reports it is still initializing, clicks are ignored and no event
        ' object is created.
        If peremens.RunProj.isINITIALIZATED = True Then Exit Sub
        ' Sobyt carries the clicked object, whose Index selects this button's entries in both
        ' per-button lists.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки13.MyObj, e, Nothing, "Клик")

        ' The attribute is split on the apostrophe: field 1 is the command and field 2 its
        ' payload, so "msg'A-B" gives command "msg" and payload "A-B".
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' The payload is split again on "-", and the order is crossed: for "A-B", "B" is the
            ' first argument to Showmessage and "A" the last.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
            'запуск программы
            peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
            ' Slashes are turned into backslashes so the joined path uses one separator style
            ' before it is run.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")

            ' The empty second argument starts the program with no arguments.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' The address is passed as an argument to explorer rather than run directly.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            'редактор реестра
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' The payload is treated as a registry key, and the value read from it replaces the
            ' text as the program to run.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            ' Only "exit" is matched against the whole attribute, without splitting; End then
            ' stops the program at once.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
            'выход
            End
        End If
        'выход из системы
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If
        ' Zavershit runs only when neither "exit" nor a close-after-launch flag of "1" has ended
        ' the program first.
        Sobyt.Zavershit()
    End Sub

End Module
