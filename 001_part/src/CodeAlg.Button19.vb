' Handles a click on button 19 of the main window by reading that button's entry from the main
' window's button-attribute list, picking a command from it and acting on it. The entry is split
' at apostrophes: piece 1 names the command (msg, open, go or regedit, compared
' case-insensitively) and piece 2 is its argument. An entry equal to exit on its own ends the
' program. After the command, an entry of 1 in the close-after-launch list also ends the program;
' otherwise the event object is finished.
Partial Module CodeAlg
Sub Главное_окно0Кнопки19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки19.Click
' Clicks while the project reports it is initialising are ignored, since all handling lives in the
' Else branch.
If RunProj.isINITIALIZATED Then
Else
  Dim Sobyt as New PropertysSobyt (Главное_окно0Кнопки19.MyObj, e,Nothing ,"Клик")
  ' The button's Index picks the entry, so the attribute list must hold one entry per button
  ' position.
  If returnBoolean (UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 1)) = UCase ("msg")) Then
    ' Piece 2 is split again at hyphens. Its hyphen piece 2 goes in as the first argument and
    ' hyphen piece 1 as the last, with fixed ok and informational arguments between them.
    RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 2) ,"-", 2), "ок", "информационное", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 2) ,"-", 1))
    
  ElseIf returnBoolean (UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 1)) = UCase ("open")) Then
    ' Builds a path from the parent returned for \autorun.exe, a slash, and piece 2 after
    ' Remove(…, 1, 1) is applied to it.
    RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent ("\autorun.exe") & _
    "/" & _
    RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 2), 1, 1)
    
    ' Replaceone swaps / for \ in the built path before it is run.
    RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value ,"/", "\")
    
    RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value ,"")
    
  ElseIf returnBoolean (UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 1)) = UCase ("go")) Then
    RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 2)
    
    RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
    
  ElseIf returnBoolean (UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 1)) = UCase ("regedit")) Then
    RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) ,"'", 2)
    
    ' Piece 2 is treated as a registry key; the value read from it replaces the text and is run as
    ' a command.
    RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
    
    RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text ,"")
    
  ElseIf returnBoolean (UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase ("exit")) Then
    End 
    
  End If
  ' Checked after every command except exit, so a 1 at this button's index closes the program
  ' right after launching.
  If returnBoolean (UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase ("1")) Then
    End 
    
  End If
  ' Reached only when neither End statement ran.
  Sobyt.Zavershit  ()
End If

End Sub
End Module
