''' <summary>Window settings (Настройки окна) and the slide interval (Интервал).</summary>
Public Class SettingsTests
    ''' <summary>
    ''' Pole gives the Props of a control on the settings form, looked up by its unique name under
    ''' "Настройки окна.". Tests therefore set fields through the same property layer the program
    ''' reads, not through the bare control.
    ''' </summary>
    Private Shared Function Pole(name As String) As Object
        Return RunProj.GetObjFromUniqName("Настройки окна." & name).Props
    End Function

    ''' <summary>Item n of the stored window value.</summary>
    Private Shared Function Punkt(n As Integer) As String
        Dim list As New runL
        ' The stored window value is handed to a fresh runL so that its list parsing splits the
        ' value. The zero-based item order matches Okno in the player helpers: 0 size, 1 slidefon,
        ' 2 fonebutton, 3 audio, 4 color, 5 effect, 6 name, 7 fone, 8 mainwindow, 9 style.
        list.Props.Items = Znachenie("Главное окно.Значение окна")
        Return CStr(list.Props.Itemsitem(n))
    End Function

    ''' <summary>A picture file in the test folder; the dialogs give paths in the programs' form.</summary>
    Private Shared Function Risunok(name As String, width As Integer) As String
        ' Only the width varies and the height stays 10, so a test can tell which picture is shown
        ' from Image.Width alone. Using disposes the bitmap once it is saved.
        Using b As New Bitmap(width, 10)
            b.Save(Path.Combine(Papka, name), Imaging.ImageFormat.Png)
        End Using
        ' The returned path keeps the system's separators, so callers compare it with "/" replaced
        ' by "\", the form the program shows.
        Return Path.Combine(Papka, name)
    End Function

    Private Shared Sub Vybrat(dialog As String, file As String, button As String)
        ' FileName is preset before the click, and OtvetitDialogu answers the dialog with OK. The
        ' button's handler then reads this name as if a person had chosen it. Setting it after the
        ' click would be too late.
        Obj(Of runOD)("Настройки окна." & dialog).Dialog.FileName = file
        OtvetitDialogu(Sub() Klik("Настройки окна." & button), DialogResult.OK)
    End Sub

    <Fact>
    Public Sub CaptionAndColourAreSavedIntoTheWindowValue()
        VDomene(Sub()
                    Start.Prepare()
                    Klik("Главное окно.МенюНастройкиОкна")
                    Assert.True(Obj(Of runF)("Настройки окна.Настройки окна").Visible)
                    Pole("ТекстПрограммы").Text = "Мой/диск'"
                    Assert.Equal("Мойдиск", Pole("ТекстПрограммы").Text)
                    Obj(Of runCD)("Настройки окна.Фоновый цвет").Dialog.Color = Color.Green
                    OtvetitDialogu(Sub() Klik("Настройки окна.Изменить цвет фона"), DialogResult.OK)
                    Assert.Equal(Color.Green.ToArgb(), Obj(Of runPb)("Настройки окна.Квадратик фона").BackColor.ToArgb())
                    Klik("Настройки окна.Сохранить изменения")
                    Assert.False(Obj(Of runF)("Настройки окна.Настройки окна").Visible)
                    Assert.Equal("name=Мойдиск", Punkt(6))
                    Assert.Equal("color=Green", Punkt(4))
                    Assert.Equal("Мойдиск", Obj(Of runLb)("Главное окно.Название проекта").Text)
                    Assert.Equal(Color.Green.ToArgb(), Obj(Of runPb)("Главное окно.Фоновый рисунок").BackColor.ToArgb())
                    Assert.Equal("Мойдиск", Tablica("Таблица параметров окна", 1))
                End Sub)
    End Sub

    <Fact>
    Public Sub CancelAndTheCloseBoxHideWithoutSaving()
        VDomene(Sub()
                    Start.Prepare()
                    Dim before = Znachenie("Главное окно.Значение окна")
                    Klik("Главное окно.МенюНастройкиОкна")
                    Pole("ТекстПрограммы").Text = "Другое"
                    Klik("Настройки окна.Отмена")
                    Assert.False(Obj(Of runF)("Настройки окна.Настройки окна").Visible)
                    Klik("Главное окно.МенюНастройкиОкна")
                    Obj(Of runF)("Настройки окна.Настройки окна").Close()
                    Assert.False(Obj(Of runF)("Настройки окна.Настройки окна").Visible)
                    Assert.Equal(before, Znachenie("Главное окно.Значение окна"))
                End Sub)
    End Sub

    <Fact>
    Public Sub BackgroundTypeShowsItsRowsAndSetsTheHeight()
        VDomene(Sub()
                    Start.Prepare()
                    Klik("Главное окно.МенюНастройкиОкна")
                    Dim okno = Obj(Of runF)("Настройки окна.Настройки окна")
                    ' Each background type resizes the form to show its own rows. The client
                    ' heights are 351 for index 0, 364 for the picture row (13 more) and 487 for
                    ' the slide list (136 more). Only the rows of the chosen type stay visible.
                    Pole("Тип фона").Selectedindex = 1
                    Assert.Equal(364, okno.ClientSize.Height)
                    Assert.True(Obj(Of runT)("Настройки окна.Имя фонового рисунка").Visible)
                    Assert.False(Obj(Of runL)("Настройки окна.Список слайдов").Visible)
                    Pole("Тип фона").Selectedindex = 2
                    Assert.Equal(487, okno.ClientSize.Height)
                    Assert.True(Obj(Of runL)("Настройки окна.Список слайдов").Visible)
                    Assert.False(Obj(Of runT)("Настройки окна.Имя фонового рисунка").Visible)
                    Pole("Тип фона").Selectedindex = 0
                    Assert.Equal(351, okno.ClientSize.Height)
                    Assert.False(Obj(Of runL)("Настройки окна.Список слайдов").Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub PictureBackgroundIsShownAndSavedByItsName()
        VDomene(Sub()
                    Dim pic = Risunok("fon.png", 40)
                    Start.Prepare()
                    Klik("Главное окно.МенюНастройкиОкна")
                    Pole("Тип фона").Selectedindex = 1
                    Vybrat("Фоновый рисунок", pic, "ОбзорФоновыйРисунок")
                    Assert.Equal(pic.Replace("/", "\"), Pole("Имя фонового рисунка").Text)
                    Klik("Настройки окна.Сохранить изменения")
                    Assert.Equal("fone=fon.png", Punkt(7))
                    Assert.Equal("slidefon=no", Punkt(1))
                    Assert.Equal(40, Obj(Of runPb)("Главное окно.Фоновый рисунок").Image.Width)
                    Assert.Equal("fon.png", Tablica("Таблица параметров окна", 4))
                    Assert.Equal("fon.png", Znachenie("Настройки окна.Последний фон"))
                End Sub)
    End Sub

    <Fact>
    Public Sub SlidesWithTheirIntervalAreSavedAndPreviewed()
        VDomene(Sub()
                    Dim a = Risunok("a.png", 11)
                    Dim b = Risunok("b.png", 22)
                    Dim c = Risunok("c.png", 33)
                    Start.Prepare()
                    Klik("Главное окно.МенюНастройкиОкна")
                    Pole("Тип фона").Selectedindex = 2
                    Vybrat("Фоновый рисунок", a, "Добавить слайд")
                    Vybrat("Фоновый рисунок", b, "Добавить слайд")
                    Vybrat("Фоновый рисунок", c, "Добавить слайд")
                    Pole("Список слайдов").Selectedindex = 2
                    Klik("Настройки окна.Удалить слайд")
                    Assert.Equal(2, Pole("Список слайдов").Itemscount)
                    Klik("Настройки окна.Настройки интервала")
                    Assert.True(Obj(Of runF)("Интервал.Интервал").Visible)
                    Assert.Equal("3", Obj(Of runT)("Интервал.Количество секунд").Text)
                    Obj(Of runT)("Интервал.Количество секунд").Text = "2.5"
                    Klik("Интервал.Кнопка1")
                    Assert.False(Obj(Of runF)("Интервал.Интервал").Visible)
                    Assert.Equal("2500", Znachenie("Интервал.Память интервала"))
                    Klik("Настройки окна.Сохранить изменения")
                    Assert.Equal("slidefon=yes<!>2500", Punkt(1))
                    Assert.Equal("fone=a.png<!>b.png", Punkt(7))
                    Assert.Equal("2 слайд(ов)", Tablica("Таблица параметров окна", 4))
                    Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
                    ' The preview starts on the first slide. The test checks only the end states:
                    ' the 22-wide picture after two clicks right, and the 11-wide one after two
                    ' clicks left.
                    Assert.Equal(11, fon.Image.Width)
                    Assert.True(Obj(Of runB)("Главное окно.Слайд вправо").Visible)
                    Klik("Главное окно.Слайд вправо")
                    Klik("Главное окно.Слайд вправо")
                    Assert.Equal(22, fon.Image.Width)
                    Klik("Главное окно.Слайд влево")
                    Klik("Главное окно.Слайд влево")
                    Assert.Equal(11, fon.Image.Width)
                End Sub)
    End Sub

    <Fact>
    Public Sub MusicAndTextureAreSavedWhenChosen()
        VDomene(Sub()
                    Dim tex = Risunok("tex.png", 16)
                    File.WriteAllText(Path.Combine(Papka, "t.mp3"), "music")
                    Start.Prepare()
                    ' A button is drawn first because the texture check uses Knopki(1).
                    Narisovat(100, 50, 190, 90)
                    Klik("Главное окно.МенюНастройкиОкна")
                    ' Enabled and Checked hold the words "Да"/"Нет" rather than booleans. The
                    ' track field stays disabled until media use is checked.
                    Assert.Equal("Нет", Pole("Имя фонового трека").Enabled)
                    Pole("Использовать медиа").Checked = "Да"
                    Assert.Equal("Да", Pole("Имя фонового трека").Enabled)
                    Assert.Equal("Да", Pole("ОбзорФоновыйТрек").Enabled)
                    Vybrat("Фоновый трек", Path.Combine(Papka, "t.mp3"), "ОбзорФоновыйТрек")
                    Pole("Использовать текстуру").Checked = "Да"
                    Assert.Equal("Да", Pole("ОбзорТекстураКнопки").Enabled)
                    Vybrat("Текстура кнопок", tex, "ОбзорТекстураКнопки")
                    Klik("Настройки окна.Сохранить изменения")
                    ' The track is stored as "\t.mp3", a path with a leading backslash inside the
                    ' program's folder (see the path rules in RuntimeRulesTests). The table's
                    ' column 9 shows the bare file name.
                    Assert.Equal("audio=\t.mp3", Punkt(3))
                    Assert.Equal("t.mp3", Tablica("Таблица параметров окна", 9))
                    Assert.Equal("fonebutton=tex.png", Punkt(2))
                    Assert.Equal(16, Knopki(1).BackgroundImage.Width)
                    ' In the constructor a textured button gets FlatStyle.Flat, while the player's
                    ' texture test expects Popup.
                    Assert.Equal(FlatStyle.Flat, Knopki(1).FlatStyle)
                End Sub)
    End Sub

    <Fact>
    Public Sub EffectStyleAndTopmostAreSaved()
        VDomene(Sub()
                    Start.Prepare()
                    Klik("Главное окно.МенюНастройкиОкна")
                    Pole("СписокЭффектов").Text = "с прозрачностью"
                    Pole("Список стилей окна").Selectedindex = 2
                    Pole("Поверх всех окон").Checked = "Нет"
                    Klik("Настройки окна.Сохранить изменения")
                    Assert.Equal("effect=tranc", Punkt(5))
                    Assert.Equal("style=1", Punkt(9))
                    Assert.Equal("mainwindow=no", Punkt(8))
                    Assert.Equal("нет", Tablica("Таблица параметров окна", 6))
                    Klik("Главное окно.МенюНастройкиОкна")
                    Pole("Список стилей окна").Selectedindex = 1
                    Klik("Настройки окна.Сохранить изменения")
                    Assert.Equal("style=2", Punkt(9))
                    Assert.Equal("mainwindow=no", Punkt(8))
                End Sub)
    End Sub
End Class
