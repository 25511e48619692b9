' Dispatches clicks on the main window's tenth button control by reading an attribute string for
' the clicked button from the "Атрибуты кнопок" list, located through the button's Index. The
' first apostrophe-separated field picks the command and the second holds its argument. Depending
' on the command, the handler shows a message, runs a file relative to the folder of autorun.exe,
' opens a web address, or runs a program read from the registry. A per-button flag in a parallel
' list can then end the application.
Partial Module CodeAlg

	Public Sub Главное_окно0Кнопки10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0Кнопки10.Click
	' Clicks are ignored while RunProj.isINITIALIZATED is set.
	If RunProj.isINITIALIZATED Then Exit Sub


	' Sobyt wraps this click as a "Клик" event and is finished by Zavershit at the end, which the
	' End statements skip.
	Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки10.MyObj, e, Nothing, "Клик")

' UCase on both sides makes the command match case-insensitive, so "MSG'..." also selects this
' branch.
If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 1)) = UCase("msg")) Then
' The argument is split at a hyphen, and the two parts go to Showmessage in reverse order. For
' "msg'Hi-Note", "Note" is passed first and "Hi" last.
RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage( _
RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 2), "-", 2), _
"ок", "информационное", _
RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 2), "-", 1))
ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 1)) = UCase("open")) Then
' Remove drops the argument's first character before it is appended after "/" to the parent folder
' of autorun.exe.
RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove( _
RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 2), 1, 1)
RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
' The run step reads the path back from the "Значение" property, so both assignments above must
' come first.
RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")
ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 1)) = UCase("go")) Then
RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 2)
RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 1)) = UCase("regedit")) Then
RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
, "'", 2)
' The argument names a registry key, and the value read from it replaces the text as the program
' to run.
RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")
ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
) = UCase("exit")) Then
End
End If
' This check runs after every branch. When this button's entry in the close-after-launch list is
' "1", the application ends.
If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index) _
) = UCase("1")) Then
End
End If
Sobyt.Zavershit()
    End Sub


End Module
