' Handles a click on the third button of the main window by looking up that button's attribute
' string by its index in the "Атрибуты кнопок" list and acting on it. The part before the first
' apostrophe selects the action (msg, open, go, regedit); the part after it is the argument. A
' whole attribute of "exit" ends the program. Commands are matched case-insensitively through
' UCase, and the button's entry in the close-after-launch list decides whether the program then
' ends.
Partial Module CodeAlg

    Sub Главное_окно0Кнопки3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки3.Click

        ' While RunProj reports itself as initializing, clicks are ignored so no action runs.
        If RunProj.isINITIALIZATED Then
            Exit Sub
        End If

        ' The event wrapper gives access to the clicked button's Index, which every lookup below
        ' uses to read its attribute and close flag.
        Dim Sobyt = New PropertysSobyt(Главное_окно0Кнопки3.MyObj, e, Nothing, "Клик")

        'Если текущая кнопка, то делаем..
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then

            ' The argument is split again on "-"; for "msg'A-B" the call becomes Showmessage("B",
            ' "ок", "информационное", "A").
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))


        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then

            ' The path is built from the parent that Getparent returns for "\autorun.exe", then
            ' "/", then the argument passed through Remove with 1, 1.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = _
             RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)

            ' Replaceone swaps "/" for "\" so the joined path uses one separator style before it
            ' is run.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = _
            RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")

            '-----------------
            '--- RUN - EXE ---
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")

        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then

            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)

            ' The address is handed to explorer as its argument rather than run directly.
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)

        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then

            ' The argument names a registry key; the next step replaces it with what Key returns,
            ' and that result is run.
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = _
            RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)

            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = _
            RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)

            '-----------------
            '--- RUN - EXE ---
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")

            'ВЫХОД ИЗ ПРОГРАММЫ
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then

            End

        End If

        'Закрытие данного продукта
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If


        ' The End branches terminate the process first, so Zavershit runs only when the program
        ' keeps going.
        Sobyt.Zavershit()

    End Sub

End Module
