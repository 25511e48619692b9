' Handles a click on one button of the main window by reading that button's entry from a shared
' attribute list and acting on it. The list is indexed by the button's Props.Index. The entry's
' text before the first apostrophe selects a command: show a message, open a file, go to a web
' address, or run a path from the registry. The text after the apostrophe is its argument. A
' separate per-button flag can then end the program.
Imports System.Windows.Forms
Imports System
Imports Microsoft.Win32

Partial Module CodeAlg

    ''' <summary>
    ''' Every branch looks up the same attribute item, so the button's Props.Index must be a valid
    ''' position in both "Атрибуты кнопок" and "Закрытие после запуска у кнопок".
    ''' </summary>
    Public Sub Главное_окно0Кнопки20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки20.Click
        ' Clicks that arrive while RunProj.isINITIALIZATED is True are ignored, so no command
        ' runs.
        If RunProj.isINITIALIZATED = True Then
            Exit Sub
        End If

        ' Sobyt wraps the button object and event args for the "Клик" event, and it is finished by
        ' Zavershit at the end.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки20.MyObj, e, Nothing, "Клик")

        ' Command names are matched through UCase on both sides, so "MSG", "Msg" and "msg" all
        ' take this branch.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' For an entry such as "msg'A-B", the argument "A-B" is split on the dash, and piece 2
            ' ("B") is passed first while piece 1 ("A") is passed last.
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное",
            RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
            ' Piece 2 of the entry goes through Remove(…, 1, 1) and is then appended to
            ' Getparent("\autorun.exe") after a forward slash.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
            '    Значение.Value = <Текст>.Replaceone(Значение.Value, "/", "\");/
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
            ' Replaceone runs before this call to turn the "/" into "\" so that a Windows path is
            ' passed to Run.
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            '    Главное значение.Text = "http://" + <Текст>.Split(Атрибуты кнопок.Itemsitem[obj.Props.Index], "'", 2);/
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            '    Система.Run("explorer",Главное значение.Text);/
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            ' In the regedit branch, piece 2 is not used as a path itself; it is the name handed
            ' to Реестр.Key, and the key's result is what gets run.
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            '    Главное значение.Text = Реестр.Key(Главное значение.Text);/
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            ' "Главное значение" is reused here as scratch storage for the resolved path.
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
        Else
            ' Unlike the other commands, exit is compared against the whole entry, so "exit'x"
            ' does not match.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
                '    Закончить выполнение программы.EndApp();/
                End
            End If
        End If

        '/Если Главное окно.Закрытие после запуска у кнопок.Itemsitem[obj.Props.Index] ЭТО UCase("1") Тогда
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            '    Закончить выполнение программы.EndApp();/
            End
        End If

        '/Функция->Завершить;/
        Sobyt.Zavershit()

    End Sub

End Module
