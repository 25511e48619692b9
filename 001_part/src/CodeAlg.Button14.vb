' Handles clicks on a main-window button by reading that button's entry from the "Атрибуты кнопок"
' list and acting on it. The entry is split on an apostrophe, piece 1 selecting one of four
' commands (msg, open, go, regedit) and piece 2 supplying its argument, while an entry of exactly
' "exit" ends the program. The "Значение" and "Главное значение" objects serve as scratch storage
' between steps and are overwritten on every such click. A parallel "Закрытие после запуска у
' кнопок" list, read at the same index, decides whether the program ends after the action.
Option Strict Off
Option Explicit On

Partial Module CodeAlg
#Region "Код формы - Главное окно"
    Public Sub Главное_окно0Кнопки14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки14.Click
        ' Clicks are ignored while RunProj.isINITIALIZATED is True.
        If (RunProj.isINITIALIZATED = True) Then Exit Sub

        ' Sobyt.MyObj.obj.Props.Index gives the row this button reads in both attribute lists.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки14.MyObj, e, Nothing, "Клик")
        ' Both sides go through UCase, so the command word matches in any letter case, e.g.
        ' "MSG'…" selects this branch.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' Piece 2 is split again on "-": the second dash piece goes as the first argument and
            ' the first dash piece as the last, so "msg'A-B" passes B first and A last.
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
            ' The path is built from Getparent of "\autorun.exe", then "/", then piece 2 after
            ' Remove with arguments 1, 1.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
            ' The "/" joined in above is passed to Replaceone to become "\" before the path is
            ' run.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' The address is passed as the argument to "explorer" rather than run directly.
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            ' Piece 2 is used as a registry key name and replaced by what Key returns, which is
            ' then run.
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
            End
        End If
        ' This runs after any branch, including msg, so a "1" at the same index ends the program
        ' right after the action.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If
        ' Reached only when neither End has fired.
        Sobyt.Zavershit()
    End Sub
#End Region
End Module
