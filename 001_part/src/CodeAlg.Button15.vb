' Handles a click on one main-window button by looking up that button's entry in the
' button-attribute list, using the button's Index, and acting on the command keyword the entry
' holds. The keyword is compared case-insensitively and selects one of five actions: show a
' message, run a file next to autorun.exe, open an http address through explorer, run a value read
' from the registry, or end the program. Every step reads or writes shared helper objects fetched
' by unique name through RunProj.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic
Imports System
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Diagnostics.Process

Partial Module CodeAlg

    Public Sub Главное_окно0Кнопки15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки15.Click
        ' While RunProj.isINITIALIZATED is True the click is ignored before any event object is
        ' built.
        If RunProj.isINITIALIZATED = True Then Exit Sub
        ' Sobyt wraps the button object, the event args and the event name "Клик". Its
        ' MyObj.obj.Props.Index selects this button's entry in both per-button lists used below.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки15.MyObj, e, Nothing, "Клик")
        ' Each branch splits the attribute on apostrophes and treats field 1 as the keyword and
        ' field 2 as its argument. The exit test alone compares the whole attribute rather than
        ' field 1.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then
            ' The argument is split again on "-". Its part 2 is passed first and its part 1 last,
            ' with "ок" and "информационное" between them.
            RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage( _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                    RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                        RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), _
                "ок", "информационное", _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                    RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                        RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))

        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then
            ' Builds a path from Getparent("\autorun.exe"), a "/" and the argument after
            ' Remove(arg, 1, 1). The result is stored in Главное окно.Значение so the next two
            ' steps can read it.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = _
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove( _
                    RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                        RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
            ' Replaceone is called to turn "/" into "\" in the stored path before it is run.
            RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")
            ' Runs the built path with an empty argument string.
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")

        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)

        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then
            ' Главное значение.Text serves as scratch here: it first holds the argument and then,
            ' on the next line, the value Key returns for that argument.
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = _
                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                    RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = _
                RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
            ' Runs whatever the registry lookup returned, with an empty argument string.
            RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")

        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then
            End
        End If
        ' When this button's close-after-run flag is "1", End quits right after the command. In
        ' that case Sobyt.Zavershit below is never reached.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then
            End
        End If
        ' Also reached when the attribute matches no keyword, so no action runs in that case.
        Sobyt.Zavershit()


    End Sub

End Module
