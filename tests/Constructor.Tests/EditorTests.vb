''' <summary>The button editor (Редактор кнопок): opening, editing and saving a button.</summary>
Public Class EditorTests
    ''' <summary>Draws button 1, selects it and opens the editor through the right-click menu.</summary>
    Private Shared Sub OtkrytRedaktor()
        ' The frame (100,50)-(190,90) gives button 1 at 101,51 with size 88x38. The first item of
        ' the right-click menu then opens the editor for the selected button.
        Start.Prepare()
        Narisovat(100, 50, 190, 90)
        Vybrat(1)
        Klik("Главное окно.ПКМ для кнопок Пункт1")
    End Sub

    ''' <summary>
    ''' Pole returns a control's Props late-bound, so each property access is resolved at run time.
    ''' </summary>
    Private Shared Function Pole(name As String) As Object
        Return RunProj.GetObjFromUniqName("Редактор кнопок." & name).Props
    End Function

    <Fact>
    Public Sub OpensWithTheButtonsValues()
        VDomene(Sub()
                    OtkrytRedaktor()
                    ' The editor opens with the drawn button's own values: default text, the
                    ' frame's 88x38, the обычный cursor, and action 4 with the empty panel shown
                    ' and ВПВД "Нет".
                    Assert.True(Obj(Of runF)("Редактор кнопок.Редактор кнопок").Visible)
                    Assert.Equal("Кнопка", Pole("Текст кнопки").Text)
                    Assert.Equal("88", Pole("Ширина").Text)
                    Assert.Equal("38", Pole("Высота").Text)
                    Assert.Equal("обычный", Pole("Курсор кнопки").Text)
                    Assert.Equal(4, Pole("Список действий").Selectedindex)
                    Assert.Equal("Нет", Pole("ВПВД").Checked)
                    Assert.True(Obj(Of runP)("Редактор кнопок.Пустая панель").Visible)
                    Assert.False(Obj(Of runP)("Редактор кнопок.Панель открытия файлов").Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub FieldsChangeThePreviewAndDropSeparators()
        VDomene(Sub()
                    OtkrytRedaktor()
                    Dim preview = Obj(Of runB)("Редактор кнопок.Тестовая кнопка")
                    Pole("Текст кнопки").Text = "a/b'c"
                    Assert.Equal("abc", Pole("Текст кнопки").Text)
                    Assert.Equal("abc", preview.Text)
                    Pole("Ширина").Text = "120"
                    ' An empty height gives a preview height of 0 rather than an error.
                    Pole("Высота").Text = ""
                    Assert.Equal(New Size(120, 0), preview.Size)
                    ' KeyPress is raised directly: a letter comes back Handled, so it is refused,
                    ' while a digit passes through to the size fields.
                    Dim letter As New KeyPressEventArgs("x"c)
                    Podnyat(Obj(Of runT)("Редактор кнопок.Ширина"), "OnKeyPress", letter)
                    Assert.True(letter.Handled)
                    Dim digit As New KeyPressEventArgs("7"c)
                    Podnyat(Obj(Of runT)("Редактор кнопок.Высота"), "OnKeyPress", digit)
                    Assert.False(digit.Handled)
                End Sub)
    End Sub

    <Fact>
    Public Sub FontColourAndCursorGoToThePreview()
        VDomene(Sub()
                    OtkrytRedaktor()
                    Dim preview = Obj(Of runB)("Редактор кнопок.Тестовая кнопка")
                    ' The font is placed in the dialog before the click, so confirming it hands
                    ' exactly this family, size and style to the preview.
                    Obj(Of runFD)("Редактор кнопок.Окно шрифта").Dialog.Font = New Font("DejaVu Serif", 14, FontStyle.Bold)
                    OtvetitDialogu(Sub() Klik("Редактор кнопок.Параметры шрифта кнопки"), DialogResult.OK)
                    Assert.Equal("DejaVu Serif", preview.Font.FontFamily.Name)
                    Assert.Equal(14, preview.Font.Size)
                    Assert.True(preview.Font.Bold)
                    ' The same colour dialog is answered twice. Only the OK answer changes the
                    ' fore colour, so after the cancelled Blue it stays Red.
                    Obj(Of runCD)("Редактор кнопок.Окно цвета1").Dialog.Color = Color.Red
                    OtvetitDialogu(Sub() Klik("Редактор кнопок.Надпись15"), DialogResult.OK)
                    Assert.Equal(Color.Red.ToArgb(), preview.ForeColor.ToArgb())
                    Obj(Of runCD)("Редактор кнопок.Окно цвета1").Dialog.Color = Color.Blue
                    OtvetitDialogu(Sub() Klik("Редактор кнопок.Надпись15"), DialogResult.Cancel)
                    Assert.Equal(Color.Red.ToArgb(), preview.ForeColor.ToArgb())
                    ' Cursor index 1 maps to the hand cursor on the preview.
                    Pole("Курсор кнопки").Selectedindex = 1
                    Assert.Equal(Cursors.Hand, preview.Cursor)
                End Sub)
    End Sub

    <Fact>
    Public Sub ActionListShowsThePanelOfTheAction()
        VDomene(Sub()
                    OtkrytRedaktor()
                    ' Action 0 swaps the empty panel for the file panel and enables ВПВД, whose
                    ' Enabled is read as the string "Да".
                    Pole("Список действий").Selectedindex = 0
                    Assert.True(Obj(Of runP)("Редактор кнопок.Панель открытия файлов").Visible)
                    Assert.False(Obj(Of runP)("Редактор кнопок.Пустая панель").Visible)
                    Assert.Equal("Да", Pole("ВПВД").Enabled)
                    ' Turning the registry flag on relabels the field "Путь к параметру:" and
                    ' empties it. Turning it off restores the default "\setup.exe".
                    Pole("Использование реестра").Checked = "Да"
                    Assert.Equal("Путь к параметру:", Obj(Of runLb)("Редактор кнопок.Надпись6").Text)
                    Assert.Equal("", Pole("Путь к файлу или папке").Text)
                    Pole("Использование реестра").Checked = "Нет"
                    Assert.Equal("\setup.exe", Pole("Путь к файлу или папке").Text)
                    Pole("Список действий").Selectedindex = 2
                    Assert.True(Obj(Of runP)("Редактор кнопок.Панель показа сообщения").Visible)
                    Assert.False(Obj(Of runP)("Редактор кнопок.Панель открытия файлов").Visible)
                    ' ВПВД is checked and then action 4 is chosen; that action resets it to "Нет"
                    ' and disables it.
                    Pole("ВПВД").Checked = "Да"
                    Pole("Список действий").Selectedindex = 4
                    Assert.Equal("Нет", Pole("ВПВД").Checked)
                    Assert.Equal("Нет", Pole("ВПВД").Enabled)
                End Sub)
    End Sub

    <Fact>
    Public Sub SaveStoresTheButtonInThePlayersOrder()
        VDomene(Sub()
                    OtkrytRedaktor()
                    ' Commas and spaces in a text are kept, unlike "/" and "'".
                    Pole("Текст кнопки").Text = "Сайт, диск"
                    Pole("Ширина").Text = "150"
                    Pole("Высота").Text = "40"
                    Pole("Список действий").Selectedindex = 1
                    Pole("Адрес").Text = "www.example.com"
                    Pole("ВПВД").Checked = "Да"
                    Klik("Редактор кнопок.Сохранить изменения в кнопке")
                    Assert.False(Obj(Of runF)("Редактор кнопок.Редактор кнопок").Visible)
                    ' Saving hides the editor and applies size and text to the button on the main
                    ' window.
                    Assert.Equal(New Size(150, 40), Knopki(1).Size)
                    Assert.Equal("Сайт, диск", Knopki(1).Text)
                    ' A fresh runL is used only to split the stored value: Items takes the quoted,
                    ' comma-separated string and Itemsitem reads entries from 0. Position, width,
                    ' height and text are 0–3, open_options is 7 and close_after_start is 10.
                    Dim list As New runL
                    list.Props.Items = Znachenie("Главное окно.Значение кнопки[1]")
                    Assert.Equal({"position=101-51", "width=150", "height=40", "text=Сайт, диск"},
                                 Enumerable.Range(0, 4).Select(Function(i) CStr(list.Props.Itemsitem(i))))
                    Assert.Equal("open_options=go'www.example.com", list.Props.Itemsitem(7))
                    Assert.Equal("close_after_start=1", list.Props.Itemsitem(10))
                    Vybrat(1)
                    Klik("Главное окно.Надпись4")
                    ' The same button is edited again. A message action stores "msg'" then title,
                    ' "-" and text, so the title's comma survives inside one entry.
                    Pole("Список действий").Selectedindex = 2
                    Pole("Заголовок сообщения").Text = "О диске, 1"
                    Pole("Текст сообщения").Text = "Версия 1"
                    Klik("Редактор кнопок.Сохранить изменения в кнопке")
                    Assert.Contains("""open_options=msg'О диске, 1-Версия 1""", Znachenie("Главное окно.Значение кнопки[1]"))
                End Sub)
    End Sub

    <Fact>
    Public Sub CancelHidesWithoutSaving()
        VDomene(Sub()
                    OtkrytRedaktor()
                    ' Отмена hides the editor and leaves both the stored value and the button's
                    ' text as they were.
                    Dim before = Znachenie("Главное окно.Значение кнопки[1]")
                    Pole("Текст кнопки").Text = "Другой"
                    Klik("Редактор кнопок.Отмена")
                    Assert.False(Obj(Of runF)("Редактор кнопок.Редактор кнопок").Visible)
                    Assert.Equal(before, Znachenie("Главное окно.Значение кнопки[1]"))
                    Assert.Equal("Кнопка", Knopki(1).Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub AFileButtonOpenedAfterARegistryButtonStaysAFileButton()
        VDomene(Sub()
                    OtkrytRedaktor()
                    ' Button 1 is saved as a file and button 2 with the registry flag. Reopening
                    ' button 1 must show the flag off and its own path, and saving it again must
                    ' still write open'.
                    Pole("Список действий").Selectedindex = 0
                    Pole("Путь к файлу или папке").Text = "\setup\setup.exe"
                    Klik("Редактор кнопок.Сохранить изменения в кнопке")
                    Narisovat(100, 150, 190, 190)
                    Vybrat(2)
                    Klik("Главное окно.Надпись4")
                    Pole("Список действий").Selectedindex = 0
                    Pole("Использование реестра").Checked = "Да"
                    Pole("Путь к файлу или папке").Text = "HKEY_CURRENT_USER\Software\Demo\Path"
                    Klik("Редактор кнопок.Сохранить изменения в кнопке")
                    Assert.Contains("""open_options=regedit'HKEY_CURRENT_USER\Software\Demo\Path""", Znachenie("Главное окно.Значение кнопки[2]"))
                    Vybrat(1)
                    Klik("Главное окно.Надпись4")
                    Assert.Equal("Нет", Pole("Использование реестра").Checked)
                    Assert.Equal("\setup\setup.exe", Pole("Путь к файлу или папке").Text)
                    Klik("Редактор кнопок.Сохранить изменения в кнопке")
                    Assert.Contains("""open_options=open'\setup\setup.exe""", Znachenie("Главное окно.Значение кнопки[1]"))
                End Sub)
    End Sub
End Class
