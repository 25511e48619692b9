' Loads one saved button into the button editor when the tenth item of the main window's button
' context menu is clicked. The handler reads the main window's preview list, treating its items as
' key=value lines at fixed positions, and copies each value into an editor field or onto the
' editor's test button. The action item is sorted by its first two characters, and that decides
' which action fields are filled. The editor is shown only after all fields are set, and the event
' object made at the start is finished last.
Partial Module CodeAlg
    Sub Главное_окно0ПКМ_для_кнопок_Пункт10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0ПКМ_для_кнопок_Пункт10.Click
        ' While RunProj.isINITIALIZATED is true the click is ignored; the return comes before
        ' Sobyt is created, so no event object is left unfinished.
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0ПКМ_для_кнопок_Пункт10.MyObj, e, Nothing, "Клик")
        ' The main window's button number goes into the editor's save-number field, tying this
        ' edit to that button.
        RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value = RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value
        ' Each field takes the value part of one list item (Split on "=", piece 2), by fixed
        ' position: 2 height, 1 width, 3 text, 8 cursor, 4 font family, 9 bold, 6 size, 5 colour,
        ' 10 flag, 7 action. Reordering the list items would load values into the wrong fields.
        RunProj.GetObjFromUniqName("Редактор кнопок.Высота").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(2), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Ширина").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(1), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Текст кнопки").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(3), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Курсор кнопки").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(8), "=", 2)
        ' Item 8 goes both to the cursor text field and to the test button, so the preview shows
        ' the stored cursor.
        RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Cursor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(8), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontfamily = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(4), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontbold = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(9), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontsize = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("6"), "=", 2)
        RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Forecolor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(5), "=", 2)
        ' Only a value equal to 1, compared after UCase on both sides, checks ВПВД; any other
        ' value, empty included, sets it to Нет.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(10), "=", 2)) = UCase("1")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Checked = "Да"
        Else
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Checked = "Нет"
        End If
        ' Item 7 holds the action. The two characters that Substring(…, 1, 2) takes from its value
        ' pick the branch, case-insensitively; for example "x=ms'Hi-There" yields "ms".
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "=", 2), 1, 2)) = UCase("op")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex = 0
            ' A file action clears the checkbox that a registry button may have left checked.
            RunProj.GetObjFromUniqName("Редактор кнопок.Использование реестра").Props.Checked = "Нет"
            ' The path is the second apostrophe-separated piece of the whole item, so
            ' "x=op'folder" gives "folder".
            RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "'", 2)
        Else
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "=", 2), 1, 2)) = UCase("re")) Then
                RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex = 0
                ' Registry actions share list index 0 with file actions and differ only by this
                ' checkbox.
                RunProj.GetObjFromUniqName("Редактор кнопок.Использование реестра").Props.Checked = "Да"
                RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "'", 2)
            Else
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "=", 2), 1, 2)) = UCase("go")) Then
                    RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex = 1
                    RunProj.GetObjFromUniqName("Редактор кнопок.Адрес").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "'", 2)
                Else
                    If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "=", 2), 1, 2)) = UCase("ms")) Then
                        RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex = 2
                        ' Title and text are cut differently. With "x=ms'Hi-There", the piece
                        ' after the apostrophe is "Hi-There" and its first dash piece gives the
                        ' title "Hi". The text is the second dash piece of the whole item,
                        ' "There". A dash inside the title would shift both values.
                        RunProj.GetObjFromUniqName("Редактор кнопок.Заголовок сообщения").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("7"), "'", 2), "-", 1)
                        RunProj.GetObjFromUniqName("Редактор кнопок.Текст сообщения").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("7"), "-", 2)
                    Else
                        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "=", 2), 1, 2)) = UCase("ex")) Then
                            ' The ex and no codes only select an entry; no extra field is read for
                            ' them.
                            RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex = 3
                        Else
                            If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(7), "=", 2), 1, 2)) = UCase("no")) Then
                                ' If no code matches, the action selection keeps whatever the
                                ' editor showed before, and no action field is written.
                                RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex = 4
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' The editor is made visible only after every field has been filled.
        RunProj.GetObjFromUniqName("Редактор кнопок.Редактор кнопок").Props.Visible = "Да"
        ' Finishes the event object opened at the start of the handler.
        Sobyt.Zavershit()
    End Sub
End Module
