Partial Module CodeAlg

    ''' <summary>
    ''' Saves the settings dialog into the main window. The stored setting string in "Значение окна"
    ''' is loaded into the "Значения окошка" list, and the list slots are rewritten from the dialog
    ''' fields. Column 1 of the parameter table, the buttons and the background are updated along
    ''' the way. The list is then joined back into "Значение окна". "Настройки окна.Цикл" is a
    ''' counter shared with other handlers and is used by the button loops and the slide loop.
    ''' </summary>
    Sub Настройки_окна0Сохранить_изменения0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Настройки_окна0Сохранить_изменения0.Click




        ' No settings are written while this flag is True.
        If RunProj.isINITIALIZATED = True Then Exit Sub
        ' The event object is created only after the initialization guard, so an early exit leaves
        ' nothing to finish.
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Сохранить_изменения0.MyObj, e, Nothing, "Клик")

        ' The interval window is hidden first, on every save, including saves that later jump to
        ' mm1.
        RunProj.GetObjFromUniqName("Интервал.Интервал").Props.Visible = "Нет"


        ' Every Itemsitem write below edits this list and not the stored string. The string
        ' changes only when the list is copied back near the end.
        RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Items = RunProj.GetObjFromUniqName("Главное окно.Значение окна").Props.Value


        ' The indices do not map in order. Index 1 writes style=2 and index 2 writes style=1. Any
        ' other index leaves slot 9 as it was loaded.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Список стилей окна").Props.Selectedindex) = UCase("0")) Then
            ' Selectedindex goes through UCase and is compared as text, so index 0 matches the
            ' string "0".
            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(9) = "style=no"
        Else


            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Список стилей окна").Props.Selectedindex) = UCase("1")) Then
                RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(9) = "style=2"
            Else

                If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Список стилей окна").Props.Selectedindex) = UCase("2")) Then
                    RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(9) = "style=1"
                End If

            End If
        End If


        ' Any checkbox value other than "Да", in any case, takes the plain-button branch below.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Использовать текстуру").Props.Checked) = UCase("Да")) Then

            ' A texture is applied only when a texture file name has been entered.
            If returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Text <> "") Then

                ' "Цикл" must be 0 here. It is raised before use, so buttons 1 to 20 are styled,
                ' not 0 to 19.
                Do While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) < ToDouble("20"))
                    ' Keeps the window responsive while the loop runs.
                    Application.DoEvents()
                    RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) + ToDouble("1")


                    ' The button name is built from the counter, so the loop reaches Кнопки[1]
                    ' through Кнопки[20]. Each of these gets the flat style and the texture image.
                    RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value & "]").Props.Flatstyle = "плоский"
                    RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value & "]").Props.Backgroundimage = RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Text
                Loop

                ' Последняя текстура has to be set before the slot 2 line, because that line reads
                ' the file name from it.
                RunProj.GetObjFromUniqName("Настройки окна.Последняя текстура").Props.Value = RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Text
                ' Row 7 of the table describes the button texture.
                RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(7, 1) = RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Text
                ' The list gets only the file name of the texture, while table row 7 keeps the
                ' full text.
                RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(2) = "fonebutton=" & RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getfilename(RunProj.GetObjFromUniqName("Настройки окна.Последняя текстура").Props.Value)
            Else
                ' With texture checked but no texture name, the jump to mm1 skips the rest, so the
                ' dialog stays open and Zavershit is not called.
                GoTo mm1
            End If
        Else
            ' This is the same 1-to-20 walk as in the texture branch and also expects Цикл to be 0
            ' on entry. Here each button returns to the normal style with no background image.
            Do While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) < ToDouble("20"))
                Application.DoEvents()
                RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) + ToDouble("1")


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value & "]").Props.Flatstyle = "обычный"
                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value & "]").Props.Backgroundimage = "Никакой"
            Loop
            ' Without a texture, table row 7, slot 2 and the last-texture value all get their "no"
            ' forms.
            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(7, 1) = "нет"
            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(2) = "fonebutton=no"
            RunProj.GetObjFromUniqName("Настройки окна.Последняя текстура").Props.Value = "no"

        End If

        ' Resets the shared counter so the slide loop below and the next save both start from 0.
        RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = "0"


        ' Row 8 shows the style as the list's visible text, not its index.
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(8, 1) = RunProj.GetObjFromUniqName("Настройки окна.Список стилей окна").Props.Text

        ' With media off and a track name still filled in, slot 3 and table row 9 keep their
        ' previous values.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Использовать медиа").Props.Checked) = UCase("Нет")) Then

            ' Comparing UCase of the text with UCase("") is only an empty-string check.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text) = UCase("")) Then


                RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(3) = "audio=no"

                RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(9, 1) = "нет"
            End If


        Else

            ' Split at piece number Splitcount gives the last path segment, with a "\" put in
            ' front. For example, C:\m\t.mp3 gives "audio=\t.mp3".
            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(3) = "audio=" & "\" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text, "\", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text, "\"))

            ' Taking the piece after "=" and removing its first character drops that "\", so the
            ' row gets "t.mp3".
            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(9, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Remove(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(3), "=", 2), 1, 1)

            RunProj.GetObjFromUniqName("Настройки окна.Последний трек").Props.Value = ""
        End If



        ' The colour slot stores whatever text the swatch's Backcolor property gives.
        RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(4) = "color=" & RunProj.GetObjFromUniqName("Настройки окна.Квадратик фона").Props.Backcolor


        ' Text is compared case-insensitively. An effect other than these two leaves slot 5
        ' unchanged.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.СписокЭффектов").Props.Text) = UCase("нет")) Then

            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(5) = "effect=no"


        Else

            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.СписокЭффектов").Props.Text) = UCase("с прозрачностью")) Then


                RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(5) = "effect=tranc"


            End If
        End If

        ' Slot 6 takes the program title text unchanged.
        RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(6) = "name=" & RunProj.GetObjFromUniqName("Настройки окна.ТекстПрограммы").Props.Text
        ' Row 2 gets the background type text. The slide branch later overwrites it with
        ' "слайдфон".
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(2, 1) = RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Text


        ' A type index other than 0, 1 or 2 changes no background setting.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Selectedindex) = UCase("0")) Then
            ' Index 0 means no background. The image is removed, slot 7 is left as a bare "fone=",
            ' slides are turned off and both slide arrows are hidden.
            RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = "Никакой"


            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(7) = "fone="

            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(4, 1) = "нет"
            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(1) = "slidefon=no"
            RunProj.GetObjFromUniqName("Настройки окна.Последний фон").Props.Value = ""
            RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value = ""
            RunProj.GetObjFromUniqName("Главное окно.Слайд влево").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Главное окно.Слайд вправо").Props.Visible = "Нет"

        Else

            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Selectedindex) = UCase("1")) Then


                ' An empty picture name writes "fone=" but leaves the picture and table row 4 as
                ' they were.
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text) = UCase("")) Then
                    RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(7) = "fone="

                Else
                    ' Only the last path segment is stored, without a leading "\". For example,
                    ' C:\p\a.jpg gives "fone=a.jpg".
                    RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(7) = "fone=" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text, "\", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text, "\"))

                    ' Row 4 gets the file name taken from the text after "=" in slot 7.
                    RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(4, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getfilename(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(7), "=", 2))

                    ' The main window shows the picture from its full path, not the shortened
                    ' name.
                    RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text
                End If

                ' Choosing a single picture always turns slides off and hides the arrows, even
                ' when the picture name is empty.
                RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(1) = "slidefon=no"
                RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value = ""
                RunProj.GetObjFromUniqName("Главное окно.Слайд влево").Props.Visible = "Нет"
                RunProj.GetObjFromUniqName("Главное окно.Слайд вправо").Props.Visible = "Нет"
            Else

                If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Тип фона").Props.Selectedindex) = UCase("2")) Then


                    ' A non-empty Items text is the check that at least one slide exists.
                    If returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Items <> "") Then

                        ' The counter is raised after use, so items 0 to Itemscount-1 are read.
                        Do While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) < ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemscount))
                            Application.DoEvents()

                            ' The first pass, with the counter at "0", assigns the values instead
                            ' of appending, so earlier text in both values is replaced. Later
                            ' passes add a "<!>" separator. For example, slides C:\s\a.jpg and
                            ' C:\s\b.jpg give Слайды "C:\s\a.jpg<!>C:\s\b.jpg" and Последние
                            ' слайды "a.jpg<!>b.jpg".
                            If returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value <> "0") Then


                                ' Слайды collects the full paths, while Последние слайды below
                                ' collects only the file names.
                                RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value = RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value & "<!>" & RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsitem(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value)

                                RunProj.GetObjFromUniqName("Настройки окна.Последние слайды").Props.Value = RunProj.GetObjFromUniqName("Настройки окна.Последние слайды").Props.Value & "<!>" & RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getfilename(RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsitem(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value))

                            Else

                                RunProj.GetObjFromUniqName("Настройки окна.Слайды").Props.Value = RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsitem(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value)

                                RunProj.GetObjFromUniqName("Настройки окна.Последние слайды").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getfilename(RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsitem(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value))
                            End If
                            RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value) + ToDouble("1")
                        Loop

                        ' The first slide becomes the visible background.
                        RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsitem(0)
                        ' The loop leaves Цикл at Itemscount, so it is set back to 0 here. The
                        ' reset after the button loops has already run by this point.
                        RunProj.GetObjFromUniqName("Настройки окна.Цикл").Props.Value = "0"
                        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(2, 1) = "слайдфон"
                        ' Slot 7 gets the joined file names, for example "fone=a.jpg<!>b.jpg".
                        RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(7) = "fone=" & RunProj.GetObjFromUniqName("Настройки окна.Последние слайды").Props.Value
                        ' The interval is stored after the "<!>" separator, next to the yes flag.
                        RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(1) = "slidefon=yes<!>" & RunProj.GetObjFromUniqName("Интервал.Память интервала").Props.Value
                        ' The piece count of the joined names gives the table text. Two slides
                        ' give "2 слайд(ов)".
                        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(4, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Настройки окна.Последние слайды").Props.Value, "<!>") & " " & "слайд(ов)"

                        RunProj.GetObjFromUniqName("Настройки окна.Последний фон").Props.Value = ""
                        ' The main window's scroll list gets the same full paths as the settings
                        ' list.
                        RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Items = RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Items

                        ' The slide arrows are shown only when a slide background was saved.
                        RunProj.GetObjFromUniqName("Главное окно.Слайд влево").Props.Visible = "Да"
                        RunProj.GetObjFromUniqName("Главное окно.Слайд вправо").Props.Visible = "Да"

                    Else
                        ' An empty slide list jumps to mm1, so nothing is saved and the dialog
                        ' stays open.
                        GoTo mm1
                    End If

                End If
            End If
        End If

        ' The project title on the main window follows the program text field.
        RunProj.GetObjFromUniqName("Главное окно.Название проекта").Props.Text = RunProj.GetObjFromUniqName("Настройки окна.ТекстПрограммы").Props.Text

        ' The background colour is applied whatever background type was chosen.
        RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Backcolor = RunProj.GetObjFromUniqName("Настройки окна.Квадратик фона").Props.Backcolor


        ' The topmost choice is written to both table row 6 and slot 8, so the two always agree.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Поверх всех окон").Props.Checked) = UCase("Да")) Then

            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(6, 1) = "да"
            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(8) = "mainwindow=yes"

        Else
            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(6, 1) = "нет"
            RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(8) = "mainwindow=no"
        End If

        ' This copy-back must stay after every Itemsitem write above, the topmost choice in slot 8
        ' included, or those edits are lost.
        ' Slot map: 1 slidefon, 2 fonebutton, 3 audio, 4 color, 5 effect, 6 name, 7 fone, 8
        ' mainwindow, 9 style.
        RunProj.GetObjFromUniqName("Главное окно.Значение окна").Props.Value = RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Items

        ' Column 1 of the table rows: 1 name, 2 background type, 3 colour, 4 background, 5 effect,
        ' 6 topmost, 7 texture, 8 style, 9 track.
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(1, 1) = RunProj.GetObjFromUniqName("Настройки окна.ТекстПрограммы").Props.Text


        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(3, 1) = RunProj.GetObjFromUniqName("Настройки окна.Квадратик фона").Props.Backcolor

        ' Row 5 takes the selected effect item, while slot 5 above was chosen by matching the
        ' list's text.
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(5, 1) = RunProj.GetObjFromUniqName("Настройки окна.СписокЭффектов").Props.Selecteditem

        ' The last background and track are saved as bare file names whatever background type or
        ' media setting was chosen.
        If returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text <> "") Then

            ' Only the part after the last "\" is kept. For example, C:\p\a.jpg gives "a.jpg".
            RunProj.GetObjFromUniqName("Настройки окна.Последний фон").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text, "\", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового рисунка").Props.Text, "\"))

        Else
            RunProj.GetObjFromUniqName("Настройки окна.Последний фон").Props.Value = ""
        End If


        If returnBoolean(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text <> "") Then
            ' Same as for the picture: only the track's file name after the last "\" is kept, or
            ' an empty value when no track is named.
            RunProj.GetObjFromUniqName("Настройки окна.Последний трек").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text, "\", RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Настройки окна.Имя фонового трека").Props.Text, "\"))


        Else
            RunProj.GetObjFromUniqName("Настройки окна.Последний трек").Props.Value = ""
        End If

        ' The dialog is hidden only on this path. Every jump to mm1 skips it.
        RunProj.GetObjFromUniqName("Настройки окна.Настройки окна").Props.Visible = "Нет"


        ' Zavershit is reached only when no jump to mm1 has happened.
        Sobyt.Zavershit()

mm1:
    End Sub

End Module
