' Handles a click on button 4 of the main window by reading that button's entry from the main
' window's button-attribute list and acting on it. The entry's first field before an apostrophe
' picks msg, open, go or regedit, compared case-insensitively, and its second field supplies the
' argument. After the command, the same index in the close-after-launch list decides whether the
' program ends. Both lists are read at the clicked object's Index, so their entries must stay
' aligned.
Imports System.Collections.Generic

Partial Module CodeAlg
#Region "Код алгоритмов"

    Public Sub Главное_окно0Кнопки4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Кнопки4.Click    'Код алгоритма Клик    События[Кнопка4]     Главное окно.Кнопки
        ' The whole handler is skipped while the initialization flag is True, so clicks then run
        ' no command and are not finished.
        If peremens.RunProj.isINITIALIZATED = False Then

            ' Sobyt wraps the clicked object, and its MyObj.obj.Props.Index selects the entry in
            ' both lists below.
            Dim Sobyt As New PropertysSobyt(Главное_окно0Кнопки4.MyObj, e, Nothing, "Клик")

            'Если переменного равно UCase( переменного "msg") с 2 аргументами 
            If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("msg")) Then

                ' The second apostrophe field is split again on a hyphen. Its second part becomes
                ' the first Showmessage argument and its first part the last, with ок and
                ' информационное fixed between them.
                peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 2), "ок", "информационное", peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), "-", 1))

            Else

                If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("open")) Then

                    ' The path is the parent returned for \autorun.exe, a slash, then the second
                    ' field after Remove with 1, 1. Главное окно.Значение holds it between steps.
                    peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & "/" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2), 1, 1)
                    ' Slashes become backslashes before the path is run with empty arguments.
                    peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "/", "\")

                    peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Значение").Props.Value, "")

                Else

                    If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("go")) Then

                        peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = "http://" & peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)

                        peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run("explorer", peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)

                    Else

                        If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 1)) = UCase("regedit")) Then

                            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index), "'", 2)
                            ' Whatever the registry object's Key returns for the second field is
                            ' then run with empty arguments.
                            peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)

                            peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text, "")

                        Else

                            ' Unlike the other commands, exit is matched against the whole entry,
                            ' so exit'x does not end the program.
                            If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("exit")) Then

                                End

                            End If

                        End If

                    End If

                End If

            End If

            ' This runs after every branch, including an unknown command. A value of 1 ends the
            ' program at once, which skips Zavershit below.
            If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsitem(Sobyt.MyObj.obj.Props.Index)) = UCase("1")) Then

                End

            End If

            Sobyt.Zavershit()

        End If

    End Sub
#End Region
End Module
