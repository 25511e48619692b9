' Builds the finished program's folder when the compile button is clicked, and sets a label's path
' when the unpacking label is created. The click handler first writes each created button's
' position into that button's stored value list. It then joins the window value with the values of
' the visible buttons, saves that text as autorun.dll, copies the background, track, texture and
' slide files, and writes autorun.inf. All three loops share one counter object,
' "Компиляция.ЦиклКомпилирования", which is reset between them. The position pass must run before
' the text is assembled, because the assembled text reads the button values that pass has just
' rewritten.
Imports System.Security.Cryptography
Imports System.Reflection

Partial Module CodeAlg
    Public Sub Компиляция0Скомпилировать0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Компиляция0Скомпилировать0.Click
        ' Does nothing while RunProj.isINITIALIZATED is True; this exit comes before Sobyt is
        ' created, so there is no event to close.
        If RunProj.isINITIALIZATED = True Then Exit Sub
        ' Sobyt is closed by Zavershit at the end of the handler, and no later path leaves the
        ' handler early.
        Dim Sobyt As New PropertysSobyt(Компиляция0Скомпилировать0.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value = "0"
        ' The loop runs once for each entry in the button-creation history, and it is skipped when
        ' the history is empty.
        While peremens.returnBoolean(peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) < peremens.ToDouble(RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemscount))
            ' DoEvents keeps the window responsive, but it also lets other events run between
            ' iterations while the shared counter is part-way through.
            System.Windows.Forms.Application.DoEvents()
            ' The button's value is loaded into the scratch list so that single items can be
            ' replaced through Itemsitem.
            RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) & "]").Props.Value
            ' Item 0 is overwritten with the button's current location, so a button at X=120, Y=45
            ' stores "position=120-45".
            RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(0) = "position=" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) & "]").Props.X & "-" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) & "]").Props.Y
            ' The edited list is written back, which makes the new position part of the value that
            ' the assembly step reads later.
            RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) & "]").Props.Value = RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items
            RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value = peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) + peremens.ToDouble("1")
        End While
        ' The counter is reset because the next loop counts visible slots from zero.
        RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value = "0"
        ' When no save path is set, nothing is written or copied and the compile window stays
        ' visible.
        If (peremens.returnBoolean(RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text <> "")) Then
            ' The window value comes first, and "<razryv>" separates it from the button values
            ' that follow.
            RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text = RunProj.GetObjFromUniqName("Главное окно.Значение окна").Props.Value & "<razryv>"
            ' Exactly 20 slots are read, 0 through 19 inclusive, whatever the history count is.
            While (peremens.returnBoolean(peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) <= peremens.ToDouble("19")))
                System.Windows.Forms.Application.DoEvents()
                ' Both sides go through UCase, so "Да" and "ДА" also count as visible.
                If UCase(RunProj.GetObjFromUniqName("Главное окно.Видимые кнопки").Props.Itemsitem(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value)) = UCase("да") Then
                    ' Slot indices are zero-based but button names are one-based, so slot 3
                    ' appends the value of "Значение кнопки[4]", followed by "/".
                    RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text = RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text & RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) + peremens.ToDouble("1") & "]").Props.Value & "/"
                End If
                RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value = peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) + peremens.ToDouble("1")
            End While
            ' This cuts the "/" after the last button value, so a 50-character text ending in "/"
            ' loses position 50; with no button there is no "/" and nothing is cut.
            If peremens.returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text, RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Charslength(RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text), 1) = "/") Then RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text, peremens.ToDouble(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Charslength(RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text)), 1)
            ' The label receives the player path, the same text the Created handler below writes.
            RunProj.GetObjFromUniqName("Распаковка.Надпись7").Props.Text = peremens.Papks(LCase("папка проекта")) & "\Compil\" & "\compil.dll"
            RunProj.GetObjFromUniqName("Распаковка.Надпись6").Props.Text = RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text
            ' The assembled text is saved as autorun.dll in the output folder, using the "по
            ' умолчанию" option.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Saveinfile(RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text & "\" & "autorun.dll", RunProj.GetObjFromUniqName("Компиляция.Текстовый документ1").Props.Text, "по умолчанию")
            RunProj.GetObjFromUniqName("Распаковка.Надпись5").Props.Text = "r"

            ' The background file is copied from the path in "Имя фонового рисунка" but saved
            ' under the name kept in "Последний фон".
            If (peremens.returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Последний фон").Props.Value <> "")) Then
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Copy(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text, RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text & "\" & RunProj.GetObjFromUniqName("Настройки окна.Последний фон").Props.Value)
            End If

            ' The track follows the same pattern: the source comes from "Имя фонового трека" and
            ' the target name from "Последний трек".
            If (peremens.returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Последний трек").Props.Value <> "")) Then
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Copy(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text, RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text & "\" & RunProj.GetObjFromUniqName("Настройки окна.Последний трек").Props.Value)
            End If

            ' The texture uses "no" rather than an empty string to mean none, and it is copied
            ' under its own file name.
            If (peremens.returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Последняя текстура").Props.Value <> "no")) Then
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Copy(RunProj.GetObjFromUniqName("Настройки окна.Последняя текстура").Props.Value, RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text & "\" & RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getfilename(RunProj.GetObjFromUniqName("Настройки окна.Последняя текстура").Props.Value))
            End If

            ' The slides value is a list of paths separated by "<!>".
            If (peremens.returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value <> "")) Then
                ' For slides the counter starts at 1 and runs up to Splitcount inclusive.
                RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value = "1"
                ' The jump goes straight to the test, so the count is checked before the first
                ' copy, as in a While loop.
                GoTo lbll1
lbll:
                System.Windows.Forms.Application.DoEvents()

                ' Each slide path is copied into the output folder under its own file name.
                RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Copy(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value, "<!>", RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value), RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text & "\" & RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getfilename(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value, "<!>", RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value)))

                RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value = peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) + peremens.ToDouble("1")
lbll1:
                ' With three slides, the counter copies entries 1, 2 and 3, then fails the test at
                ' 4 and the loop ends.
                If peremens.returnBoolean((((peremens.ToDouble(RunProj.GetObjFromUniqName("Компиляция.ЦиклКомпилирования").Props.Value) <= (peremens.ToDouble(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value, "<!>"))))))) Then GoTo lbll
            End If

            ' autorun.inf points the autorun entry at autorun.exe in the same folder.
            RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Saveinfile(RunProj.GetObjFromUniqName("Компиляция.Путь сохранения готовой программы").Props.Text & "\" & "autorun.inf", "[autorun]" & ControlChars.CrLf & "open=autorun.exe", "по умолчанию")
            ' The compile window is hidden only after the whole output has been written.
            RunProj.GetObjFromUniqName("Компиляция.Компиляция").Props.Visible = "Нет"
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub Распаковка0Надпись70_Created(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Распаковка0Надпись70.Created
        If RunProj.isINITIALIZATED = True Then Exit Sub
        ' The creation event is wrapped in Sobyt in the same way as the click, and it is closed at
        ' the end.
        Dim Sobyt As New PropertysSobyt(Распаковка0Надпись70.MyObj, e, Nothing, "Создание")
        ' The label holds the path of the packed player from the start, as compiling writes it.
        RunProj.GetObjFromUniqName("Распаковка.Надпись7").Props.Text = peremens.Papks(LCase("папка проекта")) & "\Compil\" & "\compil.dll"
        Sobyt.Zavershit()
    End Sub
End Module
