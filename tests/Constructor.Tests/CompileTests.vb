Imports System.Reflection

''' <summary>Compiling: the autorun folder that the player runs.</summary>
Public Class CompileTests
    Private Shared ReadOnly Folder As String = Path.Combine(Papka, "compiled")
    Private Shared ReadOnly PlayerBuild As String = Path.GetFullPath(Path.Combine(Papka, "../../../../../001_part/src/bin/Debug/net48"))

    ''' <summary>The folder dialog is answered with the folder, then File menu item 4 compiles.</summary>
    Private Shared Sub Skompilirovat(result As DialogResult)
        Obj(Of runPD)("Компиляция.Окно папок").Dialog.SelectedPath = Folder
        OtvetitDialogu(Sub() Klik("Главное окно.МенюФайл Пункт4"), result)
    End Sub

    ''' <summary>
    ''' Izmenit selects button n, opens the editor through Надпись4, and sets the text, the action
    ''' index, one optional field and the ВПВД flag. It then saves. An empty field name skips the
    ''' field, for actions that have none. Because the editor stays loaded between calls, any editor
    ''' control not set here keeps its state from the previous button.
    ''' </summary>
    Private Shared Sub Izmenit(n As Integer, text As String, action As Integer, field As String, value As String, close As String)
        Vybrat(n)
        Klik("Главное окно.Надпись4")
        ' The controls' Props are reached late-bound through Object, so names such as
        ' Selectedindex and Checked are resolved at run time and a misspelling fails only when the
        ' line runs.
        Dim p As Func(Of String, Object) = Function(name) RunProj.GetObjFromUniqName("Редактор кнопок." & name).Props
        p("Текст кнопки").Text = text
        p("Список действий").Selectedindex = action
        If field <> "" Then p(field).Text = value
        ' close is the "Да"/"Нет" string that ВПВД takes; a button saved with "Да" is expected to
        ' compile to close_after_start=1.
        p("ВПВД").Checked = close
        Klik("Редактор кнопок.Сохранить изменения в кнопке")
    End Sub

    ''' <summary>A project with buttons of every action, a picture, music and a texture.</summary>
    Private Shared Sub Proekt()
        ' The 40-pixel width is what the player test reads back from the background picture and
        ' from the first button's texture, so both files must have been copied and loaded.
        Using b As New Bitmap(40, 10)
            b.Save(Path.Combine(Papka, "fon.png"), Imaging.ImageFormat.Png)
            b.Save(Path.Combine(Papka, "tex.png"), Imaging.ImageFormat.Png)
        End Using
        ' The music file only has to exist to be copied, so plain text is enough.
        File.WriteAllText(Path.Combine(Papka, "t.mp3"), "music")
        Start.Prepare()
        Klik("Главное окно.МенюНастройкиОкна")
        Dim s As Func(Of String, Object) = Function(name) RunProj.GetObjFromUniqName("Настройки окна." & name).Props
        s("ТекстПрограммы").Text = "Demo"
        s("Тип фона").Selectedindex = 1
        ' Paths are given with backslashes; the compiled window part is then expected to name the
        ' files relative to the folder, as in "audio=\t.mp3" and "fonebutton=tex.png".
        s("Имя фонового рисунка").Text = Path.Combine(Papka, "fon.png").Replace("/", "\")
        s("Использовать медиа").Checked = "Да"
        s("Имя фонового трека").Text = Path.Combine(Papka, "t.mp3").Replace("/", "\")
        s("Использовать текстуру").Checked = "Да"
        s("Имя текстуры кнопки").Text = Path.Combine(Papka, "tex.png").Replace("/", "\")
        Klik("Настройки окна.Сохранить изменения")
        ' Six 80x40 frames in one row: frame i starts at x = 20 + 90(i-1), so the sixth spans
        ' (470,300)-(550,340) and gives a 78x38 button at 471,301.
        For i = 1 To 6
            Narisovat(20 + 90 * (i - 1), 300, 100 + 90 * (i - 1), 340)
        Next
        Izmenit(1, "File", 0, "Путь к файлу или папке", "\setup.exe", "Нет")
        Izmenit(2, "Registry", 0, "", "", "Нет")
        ' This flag is cleared after button 2 is saved, in the editor still holding button 2's
        ' values.
        RunProj.GetObjFromUniqName("Редактор кнопок.Использование реестра").Props.Checked = "Нет"
        Izmenit(3, "Site", 1, "Адрес", "www.example.com", "Да")
        Izmenit(4, "Message, info", 2, "Заголовок сообщения", "Title, 1", "Нет")
        Izmenit(5, "Exit", 3, "", "", "Нет")
        Izmenit(6, "Nothing", 4, "", "", "Нет")
        ' Button 3 is saved again with the same values; the compile must still give six buttons,
        ' with button 3 keeping its go' option.
        Izmenit(3, "Site", 1, "Адрес", "www.example.com", "Да")
        ' Dragging button 6 from (5,5) to (5,45) moves it 40 pixels down, from top 301 to 341. The
        ' save after the move stores position=471-341 with close_after_start=1.
        Dim moved = Knopki(6)
        Mysh(moved, "OnMouseDown", 5, 5)
        Mysh(moved, "OnMouseMove", 5, 45)
        Mysh(moved, "OnMouseUp", 5, 45)
        Izmenit(6, "Nothing", 4, "", "", "Да")
    End Sub

    <Fact>
    Public Sub CompileWritesTheAutorunFolder()
        ' Each test starts from an empty folder, so the Cancel check and the file reads see only
        ' this run's output.
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        VDomene(Sub()
                    Proekt()
                    ' Cancel first: nothing may be written, so the folder must still be empty
                    ' before the OK compile.
                    Skompilirovat(DialogResult.Cancel)
                    Assert.Empty(Directory.GetFiles(Folder))
                    Skompilirovat(DialogResult.OK)
                End Sub)
        Dim text = File.ReadAllText(Path.Combine(Folder, "autorun.dll"))
        ' autorun.dll is text, with the window part and the button part split by "<razryv>".
        ' Exactly two parts means the separator occurs once.
        Dim parts = text.Split({"<razryv>"}, StringSplitOptions.None)
        Assert.Equal(2, parts.Length)
        Assert.StartsWith("""600x400"", ""slidefon=no"", ""fonebutton=tex.png"", ""audio=\t.mp3""", parts(0))
        ' Buttons are separated by "/", which the editor strips from button texts, so splitting
        ' gives exactly six entries.
        Dim buttons = parts(1).Split("/"c)
        Assert.Equal(6, buttons.Length)
        Assert.Contains("""open_options=open'\setup.exe""", buttons(0))
        Assert.Contains("""open_options=go'www.example.com""", buttons(2))
        Assert.EndsWith("""close_after_start=1""", buttons(5))
        Assert.Contains("""position=471-341""", buttons(5))
        Assert.Equal("[autorun]" & vbCrLf & "open=autorun.exe", File.ReadAllText(Path.Combine(Folder, "autorun.inf")))
        ' The picture, the music and the texture are copied into the folder under their bare
        ' names.
        For Each copied In {"fon.png", "t.mp3", "tex.png"}
            Assert.True(File.Exists(Path.Combine(Folder, copied)), copied)
        Next
    End Sub

    <Fact>
    Public Sub CompilingWithoutButtonsKeepsTheSeparator()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        VDomene(Sub()
                    Start.Prepare()
                    ' Надпись7 holds the compil.dll path under the test folder. For Papka "/a/t/"
                    ' it is "\a\t" followed by "\\Compil\\compil.dll", with the doubled separators
                    ' kept.
                    Assert.Equal(Papka.TrimEnd("/"c).Replace("/", "\") & "\\Compil\\compil.dll", CStr(RunProj.GetObjFromUniqName("Распаковка.Надпись7").Props.Text))
                    Skompilirovat(DialogResult.OK)
                    ' Надпись6 gets the chosen folder with backslashes and no trailing separator.
                    Assert.Equal(Folder.Replace("/", "\").TrimEnd("\"c), CStr(RunProj.GetObjFromUniqName("Распаковка.Надпись6").Props.Text))
                    Assert.Equal("r", CStr(RunProj.GetObjFromUniqName("Распаковка.Надпись5").Props.Text))
                End Sub)
        ' With no buttons drawn, the file still ends with the separator, straight after the window
        ' part's last entry "style=no".
        Assert.EndsWith("""style=no""<razryv>", File.ReadAllText(Path.Combine(Folder, "autorun.dll")))
    End Sub

    <Fact>
    Public Sub TheCompiledFolderRunsInThePlayer()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        VDomene(Sub()
                    Proekt()
                    Skompilirovat(DialogResult.OK)
                End Sub)
        ' The player from PlayerBuild is placed beside autorun.dll so that it reads this compiled
        ' folder; the test needs that build to exist.
        File.Copy(Path.Combine(PlayerBuild, "autorun.exe"), Path.Combine(Folder, "autorun.exe"), True)
        VDomene(Sub()
                    ' The player is loaded into a fresh domain and its own Start.Prepare is
                    ' invoked by reflection, because the name Start in these tests refers to the
                    ' constructor's type.
                    Assembly.LoadFrom(Path.Combine(Folder, "autorun.exe")).GetType("Start").GetMethod("Prepare").Invoke(Nothing, Nothing)
                    Dim okno = Obj(Of runF)("Главное окно.Главное окно")
                    Assert.Equal("Demo", okno.Text)
                    Assert.Equal(New Size(600, 400), okno.ClientSize)
                    Assert.Equal(40, Obj(Of runPb)("Главное окно.Фоновый рисунок").Image.Width)
                    ' The player names its buttons Кнопки[1] to Кнопки[6] in the constructor's
                    ' slot order.
                    Dim texts = Enumerable.Range(1, 6).Select(Function(i) Obj(Of runB)("Главное окно.Кнопки[" & i & "]")).ToArray()
                    Assert.Equal({"File", "Registry", "Site", "Message, info", "Exit", "Nothing"}, texts.Select(Function(b) b.Text))
                    ' 471,341 comes from the drag in Proekt and 78x38 from the sixth frame.
                    Assert.Equal(New Rectangle(471, 341, 78, 38), texts(5).Bounds)
                    Assert.Equal(40, texts(0).BackgroundImage.Width)
                    Dim close As Object = RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props
                    ' Both lists are read from index 1 per button. Buttons 3 and 6 were saved with
                    ' ВПВД "Да", and item 5 of the attributes is button 5's exit action.
                    Assert.Equal({"0", "0", "1", "0", "0", "1"}, Enumerable.Range(1, 6).Select(Function(i) CStr(close.Itemsitem(i))))
                    Assert.Equal("exit", RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(5))
                    ' Clicking the message button opens a message box whose caption, the first
                    ' string Soobshenie collects, keeps the comma through compile and load.
                    Dim seen = Soobshenie(AddressOf texts(3).PerformClick)
                    Assert.Equal("Title, 1", seen(0))
                End Sub)
    End Sub
End Class
