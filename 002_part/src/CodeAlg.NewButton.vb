' Handles the mouse release on the main window's background picture. It finishes a button-drawing
' gesture by turning the stretch rectangle and the button editor's test settings into a new
' on-screen button. All state lives in project objects looked up by unique name. The counter
' 'Последняя созданная кнопка' chooses the slot to fill, and 'Видимые кнопки' holds a per-slot
' flag. The settings are first written as one comma-separated string, stored in the slot's
' 'Значение кнопки' entry, and then copied field by field onto the matching 'Кнопки' element. When
' the counter reads "20", the handler looks for a slot flagged 'нет', points the counter at it,
' calls itself to fill it, and then restores "20".
Imports Kennedy.ManagedHooks
Imports System.Reflection
Imports System.Runtime.InteropServices

Partial Module CodeAlg


    ''' <summary>
    ''' Runs from the control's MouseUp event, and from the slot-reuse branch below, where it calls
    ''' itself with e set to Nothing. Here e is only passed on to PropertysSobyt, so the recursive
    ''' call runs the same steps. The four resets below happen on every run that gets past the
    ''' initialisation check. The stretch rectangle and size readout are therefore hidden even when
    ''' no button is created.
    ''' </summary>
    Sub Главное_окно0Фоновый_рисунок0_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseUp


        ' While the project is still initialising, the event is ignored. This exit comes before
        ' Sobyt exists, so there is nothing for Zavershit to close.
        If RunProj.isINITIALIZATED Then Exit Sub


        ' This object is paired with Sobyt.Zavershit() at the end of the handler. Every path that
        ' passes this line reaches that call, including the recursive one with e = Nothing.
        Dim Sobyt As New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Отжатие кнопки мыши")
        '//--------------------
        'Номер кнопки
        '//--------------------


        RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value = ""

        '//--------------------
        'Кнопка Нажата
        '//--------------------


        RunProj.GetObjFromUniqName("Главное окно.Кнопка Нажата").Props.Value = ""

        '//--------------------
        'Растяжка кнопки
        '//--------------------


        RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Нет"

        '//--------------------
        'Ширина и Высота
        '//--------------------


        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Visible = "Нет"

        ' The counter is compared as text with "20", which marks the full state. For any other
        ' value n, the button goes into element n+1 of 'Значение кнопки' and 'Кнопки', while the
        ' flag in 'Видимые кнопки' is set at index n. Example: with the stretch rectangle at
        ' X=100, Y=50, Width=82, Height=32, the string starts
        ' "position=101-51,width=80,height=30,". The button then sits one pixel inside the
        ' rectangle on each side.
        If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value <> "20") Then

            '//--------------------
            'Предварительный список
            '//--------------------
            RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = _
                    "position=" & _
         ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X) + ToDouble("1") & "-" & _
         ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y) + ToDouble("1") & "," & _
         "width=" & _
         ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width) - ToDouble("2") & "," & _
         "height=" & _
         ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height) - ToDouble("2") & "," & _
         """text=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Text & """," & _
         "text_style=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontfamily & "," & _
         "text_color=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Forecolor & "," & _
         "text_size=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontsize & "," & _
         """open_options=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value & """," & _
         "cursor=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Cursor & "," & _
         "ж=" & _
         RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontbold & "," & _
         "close_after_start=0" & _
         ","
            '//--------------------
            'Значение кнопки
            '//--------------------


            RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & _
                    ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Value = _
                    RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items

            '//--------------------
            'Видимые кнопки
            '//--------------------


            RunProj.GetObjFromUniqName("Главное окно.Видимые кнопки").Props.Itemsitem(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) = "да"

            ' The item indices below match the order in which the fields were written above: 0
            ' position, 1 width, 2 height, 3 text, 4 text_style, 5 text_color, 6 text_size, 7
            ' open_options, 8 cursor, 9 ж. Index 7 is not copied onto the button. Each field is
            ' split on "=" and its second part is kept. Position is split again on "-", so
            ' "position=101-51" gives X=101 and Y=51. Afterwards the counter is incremented and
            ' its new value is appended to the creation history.
            If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & _
                    ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Value <> "") Then

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.X = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("0"), _
                                        "=", _
                                        2), _
                                "-", _
                                1)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Y = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("0"), _
                                        "=", _
                                        2), _
                                "-", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Width = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("1"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Height = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("2"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Text = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("3"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Fontfamily = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("4"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Forecolor = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("5"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Fontsize = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("6"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Cursor = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("8"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Fontbold = _
                        RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split( _
                                RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("9"), _
                                "=", _
                                2)

                '//--------------------
                'Кнопки
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & _
                        ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1") & "]").Props.Visible = "Да"

                '//--------------------
                'Последняя созданная кнопка
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) + ToDouble("1")

                '//--------------------
                'История создания кнопок
                '//--------------------


                RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsadd(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value)
            End If

            '//--------------------
            'Редактор кнопок
            '//--------------------


            RunProj.GetObjFromUniqName("Редактор кнопок.Редактор кнопок").Props.Visible = "Нет"
        Else

            ' Reached only when the counter reads "20". The search index 'НомерКнопкиДляУдаления'
            ' is set back to "0" at the end of this branch, so every later search starts again
            ' from slot 0.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value) = UCase("20")) Then

                ' Advances the search index until it lands on a slot flagged 'нет', a slot that
                ' can be filled again. The exit test below caps the scan. After the loop, the
                ' index is either the first such slot found or 19.
                Do While returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Видимые кнопки").Props.Itemsitem(RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value) <> "нет")
                    ' Pending window messages are processed on each pass, so other event handlers
                    ' can run while the search is in progress.
                    Application.DoEvents()

                    '//--------------------
                    'НомерКнопкиДляУдаления
                    '//--------------------


                    RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value) + ToDouble("1")

                    ' The index is incremented before this test. When it reaches 19 the loop stops
                    ' without checking slot 19; the test after the loop checks that slot instead.
                    If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value) = UCase("19")) Then Exit Do

                    '//---------------------------------------
                Loop


                ' If the stop index is flagged 'нет', the counter is set to it and the handler
                ' calls itself. Because the counter no longer reads "20", the recursive run takes
                ' the creation branch. Example: slot 3 flagged 'нет' sets the counter to 3. The
                ' run then fills 'Значение кнопки[4]' and 'Кнопки[4]', sets item 3 of 'Видимые
                ' кнопки' to 'да', and leaves the counter at 4.
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Видимые кнопки").Props.Itemsitem(RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value)) = UCase("нет")) Then


                    '//--------------------
                    'Последняя созданная кнопка
                    '//--------------------


                    RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value = RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value

                    '//-------------------------------------------------------
                    Главное_окно0Фоновый_рисунок0_Mouseup(Главное_окно0Фоновый_рисунок0, Nothing)

                    ' The recursive run leaves the counter at slot plus one. Putting "20" back
                    ' keeps later releases on this reuse path instead of creating buttons after
                    ' that slot.
                    RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value = "20"

                Else


                    ' Reached when the stop index is not flagged 'нет'. No button is created, and
                    ' the user is shown the 20-button limit.
                    RunProj.GetObjFromUniqName("_Полезные объекты._Показать сообщение").Props.Showmessage("Максимальное количество кнопок = 20", "ок", "информационное", "Информация")
                End If


                '//--------------------
                'НомерКнопкиДляУдаления
                '//--------------------


                RunProj.GetObjFromUniqName("Редактор кнопок.НомерКнопкиДляУдаления").Props.Value = "0"

            End If

        End If

        ' On the reuse path, the recursive run has already closed its own event object. This call
        ' closes only the outer one.
        Sobyt.Zavershit()
    End Sub

End Module
