''' <summary>The jobs of the constructor's main window, through its own start and handlers.</summary>
Public Class MainWindowTests
    <Fact>
    Public Sub StartsWithTheWindowValueAndStoresTheSurfaceSizeOnResize()
        VDomene(Sub()
                    Start.Prepare()
                    Dim okno = Obj(Of runF)("Главное окно.Главное окно")
                    Assert.True(okno.Visible)
                    ' Row 0, column 1 of Таблица параметров окна holds the surface size, 600x400
                    ' at start.
                    Assert.Equal("600x400", Tablica("Таблица параметров окна", 0))
                    Assert.Equal(18, Obj(Of runTl)("Главное окно.Таблица параметров кнопки").Rows(6).Height)
                    ' Growing the window by 40x20 grows the stored size by the same amounts, both
                    ' in the table and at the head of the window value.
                    okno.Width += 40
                    okno.Height += 20
                    Assert.Equal("640x420", Tablica("Таблица параметров окна", 0))
                    Assert.StartsWith("""640x420"", ""slidefon=no""", Znachenie("Главное окно.Значение окна"))
                End Sub)
    End Sub

    <Fact>
    Public Sub DrawingAFrameCreatesTheNextButtonWithThePreviewsLook()
        VDomene(Sub()
                    Start.Prepare()
                    ' The editor's preview button is the template whose look, here its text, every
                    ' newly drawn button takes.
                    Obj(Of runB)("Редактор кнопок.Тестовая кнопка").Text = "Кнопка, 1"
                    Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
                    ' During the drag, X И Y мыши shows the pointer, Растяжка кнопки is shown as
                    ' the frame, and Ширина и Высота shows the inner size: 190-100-2 = 88 and
                    ' 90-50-2 = 38.
                    Mysh(fon, "OnMouseDown", 100, 50)
                    Mysh(fon, "OnMouseMove", 190, 90)
                    Assert.Equal("190;90", Obj(Of runLb)("Главное окно.X И Y мыши").Text)
                    Assert.True(Obj(Of runP)("Главное окно.Растяжка кнопки").Visible)
                    Assert.Equal("88;38", Obj(Of runLb)("Главное окно.Ширина и Высота").Text)
                    Mysh(fon, "OnMouseUp", 190, 90)
                    Dim b = Knopki(1)
                    Assert.True(b.Visible)
                    ' The button lies one pixel inside each edge of the frame: left 100+1, top
                    ' 50+1, size 88x38.
                    Assert.Equal(New Rectangle(101, 51, 88, 38), b.Bounds)
                    Assert.Equal("Кнопка, 1", b.Text)
                    Assert.StartsWith("""position=101-51"", ""width=88"", ""height=38""", Znachenie("Главное окно.Значение кнопки[1]"))
                    ' A new button's value ends with the defaults open_options=no, cursor обычный,
                    ' ж=Нет, close_after_start=0 and a last empty entry.
                    Assert.EndsWith("""open_options=no"", ""cursor=обычный"", ""ж=Нет"", ""close_after_start=0"", """"", Znachenie("Главное окно.Значение кнопки[1]"))
                    Assert.False(Knopki(2).Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub TwentyButtonsAreTheMostAndADeletedSlotIsReused()
        VDomene(Sub()
                    Start.Prepare()
                    ' Twenty stacked 30x8 frames fill every slot.
                    For i = 1 To 20
                        Narisovat(10, 10 * i, 40, 10 * i + 8)
                    Next
                    Assert.True(Knopki(20).Visible)
                    ' A 21st frame gives no button; it opens a message box stating the limit of
                    ' 20.
                    Dim seen = Soobshenie(Sub() Narisovat(300, 10, 340, 40))
                    Assert.Contains("Максимальное количество кнопок = 20", seen)
                    ' Deleting button 4 frees its slot, so the next frame reuses slot 4, at left
                    ' 300+1.
                    Vybrat(4)
                    Klik("Главное окно.Удалить кнопку")
                    Narisovat(300, 10, 340, 40)
                    Assert.True(Knopki(4).Visible)
                    Assert.Equal(301, Knopki(4).Left)
                End Sub)
    End Sub

    <Fact>
    Public Sub ClickingAButtonSelectsIt()
        VDomene(Sub()
                    Start.Prepare()
                    Narisovat(100, 50, 190, 90)
                    Narisovat(100, 150, 190, 190)
                    ' Vybrat presses and releases at (3,3) without moving, which only selects the
                    ' button.
                    Vybrat(2)
                    Assert.Equal("2", Znachenie("Главное окно.Номер кнопки"))
                    ' Selection frames the button one pixel outside its bounds (100,150,90,40) and
                    ' puts the Справа снизу handle at the frame's bottom-right corner, 190,190.
                    Assert.Equal(New Rectangle(100, 150, 90, 40), Obj(Of runP)("Главное окно.Растяжка кнопки").Bounds)
                    Assert.True(Obj(Of runP)("Главное окно.Растяжка кнопки").Visible)
                    Assert.Equal(New Point(190, 190), Obj(Of runPb)("Главное окно.Справа снизу").Location)
                    Assert.True(Obj(Of runPb)("Главное окно.Справа снизу").Visible)
                    ' The table shows the button's own position and size, 101-151 and 88x38.
                    Assert.Equal("101-151", Tablica("Таблица параметров кнопки", 0))
                    Assert.Equal("88x38", Tablica("Таблица параметров кнопки", 1))
                    Assert.True(Obj(Of runLb)("Главное окно.Изменить параметры кнопки").Enabled)
                    Assert.True(Obj(Of runLb)("Главное окно.Удалить кнопку").Enabled)
                    Assert.True(Obj(Of runMMs)("Главное окно.МенюФайл Пункт2").Enabled)
                    ' Selecting also enables the edit and delete commands and gives the button the
                    ' ПКМ для кнопок context menu.
                    Assert.Same(Obj(Of runCM)("Главное окно.ПКМ для кнопок").CnMn, Knopki(2).ContextMenuStrip)
                End Sub)
    End Sub

    <Fact>
    Public Sub DraggingAButtonMovesItAndStoresItsPosition()
        VDomene(Sub()
                    Start.Prepare()
                    Narisovat(100, 50, 190, 90)
                    Dim b = Knopki(1)
                    ' Pressing at (5,5) and moving to (25,15) shifts the button by (20,10): from
                    ' 101,51 to 121,61.
                    Mysh(b, "OnMouseDown", 5, 5)
                    Mysh(b, "OnMouseMove", 25, 15)
                    Assert.Equal(New Point(121, 61), b.Location)
                    ' After the release, moves no longer drag, and the new position is stored.
                    Mysh(b, "OnMouseUp", 5, 5)
                    Mysh(b, "OnMouseMove", 45, 45)
                    Assert.Equal(New Point(121, 61), b.Location)
                    Assert.StartsWith("""position=121-61""", Znachenie("Главное окно.Значение кнопки[1]"))
                    ' A press followed by OnMouseEnter leaves the next move without effect.
                    Mysh(b, "OnMouseDown", 5, 5)
                    Podnyat(b, "OnMouseEnter", EventArgs.Empty)
                    Mysh(b, "OnMouseMove", 25, 15)
                    Assert.Equal(New Point(121, 61), b.Location)
                End Sub)
    End Sub

    <Fact>
    Public Sub DraggingTheHandleResizesTheSelectedButton()
        VDomene(Sub()
                    Dim size As Size, table As String = "", value As String = ""
                    ' Start.Main runs with its message loop so that the real pointer, driven by
                    ' xdotool through Ukazatel, reaches the handle. Zavershaetsya also checks that
                    ' closing the window ends Main.
                    Assert.True(Zavershaetsya(AddressOf Start.Main,
                                              Sub()
                                                  Narisovat(100, 50, 190, 90)
                                                  Vybrat(1)
                                                  Dim handle = Obj(Of runPb)("Главное окно.Справа снизу")
                                                  ' Dragging the handle by (30,20) grows the button
                                                  ' from 88x38 to 118x58.
                                                  Dim p = handle.PointToScreen(New Point(2, 2))
                                                  Ukazatel($"mousemove {p.X} {p.Y} mousedown 1 sleep 0.3 mousemove {p.X + 30} {p.Y + 20} sleep 0.3 mouseup 1")
                                                  ' These values are read here, before the second drag
                                                  ' changes them, and asserted once Main has returned.
                                                  size = Knopki(1).Size
                                                  table = Tablica("Таблица параметров кнопки", 1)
                                                  value = Znachenie("Главное окно.Значение кнопки[1]")
                                                  ' Released over the button, near its left and top edges.
                                                  p = handle.PointToScreen(New Point(2, 2))
                                                  ' The second drag releases above and left of the
                                                  ' handle, at (5,5) inside the button; afterwards the
                                                  ' frame is expected to be 20x20.
                                                  Dim q = Knopki(1).PointToScreen(New Point(5, 5))
                                                  Ukazatel($"mousemove {p.X} {p.Y} mousedown 1 sleep 0.3 mousemove {q.X} {q.Y} sleep 0.3 mouseup 1")
                                                  ' Closing the main window ends the message loop, so
                                                  ' Zavershaetsya returns True.
                                                  Obj(Of runF)("Главное окно.Главное окно").Close()
                                              End Sub))
                    Assert.Equal(New Size(118, 58), size)
                    Assert.Contains("""width=118"", ""height=58""", value)
                    Assert.Equal("118x58", table)
                    Assert.Equal(New Size(20, 20), Obj(Of runP)("Главное окно.Растяжка кнопки").Size)
                End Sub)
    End Sub

    <Fact>
    Public Sub DeletingHidesTheSelectedButton()
        VDomene(Sub()
                    Start.Prepare()
                    Narisovat(100, 50, 190, 90)
                    Narisovat(100, 150, 190, 190)
                    Vybrat(1)
                    ' Item 2 of the right-click menu deletes: the selection number is emptied, the
                    ' creation history keeps only "2", slot 1 is marked "нет" and the delete label
                    ' is disabled.
                    Klik("Главное окно.ПКМ для кнопок Пункт2")
                    Assert.False(Knopki(1).Visible)
                    Assert.Equal("", Znachenie("Главное окно.Номер кнопки"))
                    Assert.Equal("""2""", Obj(Of runL)("Главное окно.История создания кнопок").Props.Items)
                    Assert.Equal("нет", Obj(Of runL)("Главное окно.Видимые кнопки").Props.Itemsitem(0))
                    Assert.False(Obj(Of runLb)("Главное окно.Удалить кнопку").Enabled)
                    Vybrat(2)
                    ' Item 2 of the File menu deletes the selected button too.
                    Klik("Главное окно.МенюФайл Пункт2")
                    Assert.False(Knopki(2).Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub EditLabelOpensTheEditorForTheSelectedButton()
        VDomene(Sub()
                    Start.Prepare()
                    Narisovat(100, 50, 190, 90)
                    Vybrat(1)
                    Klik("Главное окно.Надпись4")
                    Assert.True(Obj(Of runF)("Редактор кнопок.Редактор кнопок").Visible)
                    ' Надпись4 opens the editor with the selected button's number stored for the
                    ' save and its width loaded.
                    Assert.Equal("1", Znachenie("Редактор кнопок.Номер кнопки для сохранения"))
                    Assert.Equal("88", Obj(Of runT)("Редактор кнопок.Ширина").Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub NewProjectClearsAndHidesAllTwentyButtons()
        VDomene(Sub()
                    Start.Prepare()
                    For i = 1 To 20
                        Narisovat(10, 10 * i, 40, 10 * i + 8)
                    Next
                    ' File item 3 hides and empties every slot and resets the last created button
                    ' to "0", so the next frame goes to slot 1 again.
                    Klik("Главное окно.МенюФайл Пункт3")
                    Assert.False(Knopki(20).Visible)
                    Assert.Equal("", Znachenie("Главное окно.Значение кнопки[20]"))
                    Assert.Equal("0", Znachenie("Главное окно.Последняя созданная кнопка"))
                    Narisovat(100, 50, 190, 90)
                    Assert.True(Knopki(1).Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub AlignGivesEveryButtonTheEarliestOnesXOrY()
        VDomene(Sub()
                    Start.Prepare()
                    Narisovat(100, 50, 190, 90)
                    Narisovat(250, 150, 340, 190)
                    Narisovat(30, 250, 120, 290)
                    ' Alignment takes button 1's value, the earliest created, not the leftmost:
                    ' all lefts become 101 though button 3 sat at 31. The second item sets all
                    ' tops to 51 in the same way.
                    Klik("Главное окно.МенюФайл Пункт6 Пункт2 Пункт1")
                    Assert.Equal({101, 101, 101}, {Knopki(1).Left, Knopki(2).Left, Knopki(3).Left})
                    Klik("Главное окно.МенюФайл Пункт6 Пункт2 Пункт2")
                    Assert.Equal({51, 51, 51}, {Knopki(1).Top, Knopki(2).Top, Knopki(3).Top})
                End Sub)
    End Sub

    <Fact>
    Public Sub AboutWindowOpensAndItsButtonClosesIt()
        VDomene(Sub()
                    Start.Prepare()
                    ' О программе shows the about window, and its Кнопка1 hides it again.
                    Klik("Главное окно.О программе")
                    Assert.True(Obj(Of runF)("О программе.О программе").Visible)
                    Klik("О программе.Кнопка1")
                    Assert.False(Obj(Of runF)("О программе.О программе").Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowEndsTheProgramEvenWithOtherWindowsOpened()
        VDomene(Sub()
                    ' The about window is opened and hidden before the main window closes; the
                    ' program must still end.
                    Assert.True(Zavershaetsya(AddressOf Start.Main,
                                              Sub()
                                                  Klik("Главное окно.О программе")
                                                  Klik("О программе.Кнопка1")
                                                  Obj(Of runF)("Главное окно.Главное окно").Close()
                                              End Sub))
                End Sub)
    End Sub

    <Fact>
    Public Sub ExitInTheFileMenuEndsTheProgram()
        ' App.exe runs as a process of its own and is clicked with the real pointer at points
        ' relative to its window, first (38,14) and then (73,126). It must end within five
        ' seconds.
        Assert.True(ZavershaetsyaVProcesse("App.exe", "Конструктор автозапуска",
                                           "mousemove --window %W 38 14 click 1", "mousemove --window %W 73 126 click 1"))
    End Sub
End Class
