' Handles a click on a main-window button by reading that button's entry in the "Атрибуты кнопок"
' list and running the command it names: show a message, launch a file relative to the autorun.exe
' folder, open a web address, launch a path read through the registry object, or end the program.
' The entry is split on an apostrophe: the piece at index 1 is the command word and the piece at
' index 2 is its argument. After the command, a second list with the same index decides whether
' the program ends at once.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Imports System.Linq



Partial Module CodeAlg
    Sub Главное_окно0Кнопки16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0Кнопки16.Click
        ' No command runs while the project is still initializing.
        If peremens.RunProj.isINITIALIZATED Then Exit Sub
        ' The event object wraps this click so that Zavershit can complete it at the end of the
        ' handler.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки16.MyObj, e, Nothing, "Клик")

        ' Each command test applies UCase to both sides, so "MSG" and "msg" match alike. The
        ' button's own Index selects its entry from the attribute list.
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' The argument is split again on "-". For an entry "msg'A-B", B is passed as the first
            ' Showmessage argument and A as the last.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))

        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then

            ' The path is built from the folder given by Getparent for "\autorun.exe", a "/", and
            ' the argument after Remove(…, 1, 1) edits it.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)

            ' The "/" joining the folder and the argument is replaced with "\" so the path uses
            ' Windows separators.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")

            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")

        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)

            ' The address is passed as an argument to explorer instead of being run as a program.
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)

        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' The argument is treated as a name for Key, and the value Key returns replaces it as
            ' the path to run.
            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")

        ElseIf peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
            End

        End If

        'закрытие после запуска у кнопок
        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then End

        ' Zavershit is reached only when neither "exit" nor the close flag has already called End.
        Sobyt.Zavershit()
    End Sub
End Module
