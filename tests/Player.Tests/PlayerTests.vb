''' <summary>The player's jobs, each through its own start and handlers, as a person uses them.</summary>
Public Class PlayerTests
    ''' <summary>
    ''' Launched commands write their command lines to this log when STUB_LOG names it. Tests delete
    ''' the log first, so ZhdatStroku can only match a line from the current run.
    ''' </summary>
    Private Shared ReadOnly Log As String = Path.Combine(Papka, "stubs.log")

    <Fact>
    Public Sub LoadsTheFileAndSizesTheWindow()
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "no"))
                    Assert.Equal(New Size(640, 480), GlavnoeOkno().ClientSize)
                    Assert.True(GlavnoeOkno().Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub SetsTheWindowLook()
        ' The picture is written before VDomene, so it already lies in the folder when the player
        ' starts and resolves "fon.png" there.
        Risunok("fon.png", 30)
        VDomene(Sub()
                    Zapustit(Okno(fone:="fon.png", mainwindow:="yes", style:="1"), Knopka(40, "no"))
                    Assert.Equal("Тестовый диск", GlavnoeOkno().Text)
                    Assert.Equal(FormBorderStyle.FixedSingle, GlavnoeOkno().FormBorderStyle)
                    Assert.True(GlavnoeOkno().TopMost)
                    Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
                    ' The colour "#336699" from Okno goes to the background picture's BackColor,
                    ' not to the form.
                    Assert.Equal(ColorTranslator.FromHtml("#336699"), fon.BackColor)
                    Assert.Equal(30, fon.Image.Width)
                End Sub)
    End Sub

    <Fact>
    Public Sub BorderAndTopmostFollowTheirItems()
        VDomene(Sub()
                    Zapustit(Okno(mainwindow:="No", style:="2"), Knopka(40, "no"))
                    Assert.Equal(FormBorderStyle.FixedToolWindow, GlavnoeOkno().FormBorderStyle)
                    Assert.False(GlavnoeOkno().TopMost)
                End Sub)
        VDomene(Sub()
                    Zapustit(Okno(style:="no"), Knopka(40, "no"))
                    Assert.Equal(FormBorderStyle.None, GlavnoeOkno().FormBorderStyle)
                End Sub)
    End Sub

    <Fact>
    Public Sub BuildsOneButtonPerRecord()
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "no"), Knopka(235, "exit"))
                    Dim b = Knopki(2)
                    Assert.True(b.Visible)
                    Assert.Equal(New Rectangle(235, 400, 170, 32), b.Bounds)
                    Assert.Equal("Кнопка 235", b.Text)
                    Assert.Equal(Color.Red.ToArgb(), b.ForeColor.ToArgb())
                    Assert.Equal(12, b.Font.Size)
                    Assert.True(b.Font.Bold)
                    Assert.Equal(Cursors.Hand, b.Cursor)
                    Assert.True(Knopki(1).Visible)
                    Assert.False(Knopki(3).Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub TextureRestylesEveryButtonAndCoversTheBuiltOnes()
        Risunok("tex.png", 16)
        VDomene(Sub()
                    Zapustit(Okno(fonebutton:="tex.png"), Knopka(40, "no"))
                    Assert.Equal(FlatStyle.Popup, Knopki(20).FlatStyle)
                    Assert.Equal(16, Knopki(1).BackgroundImage.Width)
                    Assert.Null(Knopki(2).BackgroundImage)
                End Sub)
    End Sub

    <Fact>
    Public Sub PlaysTheMusicOfTheFolder()
        File.Delete(Log)
        Environment.SetEnvironmentVariable("STUB_LOG", Log)
        VDomene(Sub() Zapustit(Okno(audio:="\t.mp3"), Knopka(40, "no")))
        Assert.True(ZhdatStroku(Log, "ffplay " & Path.Combine(Papka, "t.mp3")))
    End Sub

    <Fact>
    Public Sub SlideshowChangesSlidesAndWraps()
        Risunok("a.png", 11)
        Risunok("b.png", 22)
        VDomene(Sub()
                    Zapustit(Okno(slidefon:="yes<!>2500", fone:="a.png<!>b.png"), Knopka(40, "no"))
                    Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
                    Dim timer = Obj(Of runTm)("Главное окно.Таймер слайдов")
                    Assert.True(timer.Enabled)
                    Assert.Equal(2500, timer.Interval)
                    Assert.Equal(11, fon.Image.Width)
                    Podnyat(timer, "OnTick", EventArgs.Empty)
                    Assert.Equal(22, fon.Image.Width)
                    Podnyat(timer, "OnTick", EventArgs.Empty)
                    Assert.Equal(11, fon.Image.Width)
                End Sub)
    End Sub

    <Fact>
    Public Sub FadesInBy8UntilPast100()
        VDomene(Sub()
                    Zapustit(Okno(effect:="tranc"), Knopka(40, "no"))
                    Dim timer = Obj(Of runTm)("Главное окно.Таймер прозрачности")
                    Assert.True(GlavnoeOkno().Visible)
                    Assert.Equal(0.0, GlavnoeOkno().Props.Opacity)
                    For i = 1 To 14
                        Podnyat(timer, "OnTick", EventArgs.Empty)
                    Next
                    Assert.Equal(104.0, GlavnoeOkno().Props.Opacity)
                    Assert.False(timer.Enabled)
                    Assert.Equal(1.0, GlavnoeOkno().Opacity)
                End Sub)
        VDomene(Sub()
                    Zapustit(Okno(effect:="no"), Knopka(40, "no"))
                    Assert.Equal(100.0, GlavnoeOkno().Props.Opacity)
                End Sub)
    End Sub

    <Fact>
    Public Sub RegistryButtonIsEnabledOnlyWhileItsProgramExists()
        Dim program As String = Path.Combine(Papka, "installed.sh")
        File.Delete(program)
        Reestr(program)
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "regedit'HKEY_CURRENT_USER\Software\AutorunTest\Path"),
                             Knopka(235, "regedit'HKEY_CURRENT_USER\Software\AutorunTest\Missing"))
                    Assert.False(Knopki(1).Enabled)
                    Assert.False(Knopki(2).Enabled)
                    File.WriteAllText(Path.Combine(Papka, "installed.sh"), "")
                    Podnyat(Obj(Of runTm)("Главное окно.Секундомер реестра"), "OnTick", EventArgs.Empty)
                    Assert.True(Knopki(1).Enabled)
                    Assert.False(Knopki(2).Enabled)
                End Sub)
    End Sub

    <Fact>
    Public Sub MessageButtonShowsTheTextWithItsTitle()
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "no"), Knopka(235, "msg'О диске-Версия 1.0, для всех"))
                    Dim seen = Soobshenie(AddressOf Knopki(2).PerformClick)
                    Assert.Equal("О диске", seen(0))
                    Assert.Contains("Версия 1.0, для всех", seen)
                    Assert.Contains("Information", seen)
                End Sub)
    End Sub

    <Fact>
    Public Sub OpenRunsTheFileOfTheFolder()
        Dim marker As String = Path.Combine(Papka, "opened.txt")
        File.Delete(marker)
        ' chmod makes setup.sh runnable, so "open'" can run it directly, and the script leaves a
        ' marker. readme.txt goes through xdg-open instead, which shows in the log. Both are
        ' checked after VDomene returns.
        File.WriteAllText(Path.Combine(Papka, "setup.sh"), "#!/bin/sh" & vbLf & "echo opened > """ & marker & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(Papka, "setup.sh") & """").WaitForExit()
        File.WriteAllText(Path.Combine(Papka, "readme.txt"), "")
        File.Delete(Log)
        Environment.SetEnvironmentVariable("STUB_LOG", Log)
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "open'\setup.sh"), Knopka(235, "open'\readme.txt"))
                    Knopki(1).PerformClick()
                    Knopki(2).PerformClick()
                End Sub)
        Assert.True(ZhdatStroku(marker, "opened"))
        Assert.True(ZhdatStroku(Log, "xdg-open " & Path.Combine(Papka, "readme.txt")))
    End Sub

    <Fact>
    Public Sub GoOpensTheSiteInTheBrowser()
        File.Delete(Log)
        Environment.SetEnvironmentVariable("STUB_LOG", Log)
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "go'www.example.com"))
                    Knopki(1).PerformClick()
                End Sub)
        Assert.True(ZhdatStroku(Log, "explorer http://www.example.com"))
    End Sub

    <Fact>
    Public Sub RegeditRunsTheProgramTheRegistryNames()
        Dim marker As String = Path.Combine(Papka, "installed.txt")
        Dim program As String = Path.Combine(Papka, "installed.sh")
        File.Delete(marker)
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ran > """ & marker & """" & vbLf)
        Process.Start("chmod", "+x """ & program & """").WaitForExit()
        Reestr(program)
        VDomene(Sub()
                    Zapustit(Okno(), Knopka(40, "regedit'HKEY_CURRENT_USER\Software\AutorunTest\Path"))
                    Knopki(1).PerformClick()
                End Sub)
        Assert.True(ZhdatStroku(marker, "ran"))
    End Sub

    <Fact>
    Public Sub ExitButtonEndsTheProgram()
        File.WriteAllText(Path.Combine(Papka, "autorun.dll"), Okno() & "<razryv>" & Knopka(40, "no") & "/" & Knopka(235, "exit"))
        Assert.False(ZavershaetsyaVProcesse("autorun.exe", "Тестовый диск", "mousemove --window %W 100 415 click 1"))
        Assert.True(ZavershaetsyaVProcesse("autorun.exe", "Тестовый диск", "mousemove --window %W 300 415 click 1"))
    End Sub

    <Fact>
    Public Sub CloseFlagEndsTheProgramAfterTheAction()
        File.Delete(Log)
        Environment.SetEnvironmentVariable("STUB_LOG", Log)
        File.WriteAllText(Path.Combine(Papka, "autorun.dll"), Okno() & "<razryv>" & Knopka(40, "go'www.example.com", close:="1"))
        Assert.True(ZavershaetsyaVProcesse("autorun.exe", "Тестовый диск", "mousemove --window %W 100 415 click 1"))
        Assert.True(ZhdatStroku(Log, "explorer http://www.example.com"))
    End Sub

    <Fact>
    Public Sub DraggingTheBackgroundMovesABorderlessWindow()
        VDomene(Sub()
                    Zapustit(Okno(style:="no", mainwindow:="1"), Knopka(40, "no"))
                    Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
                    Dim start As Point = GlavnoeOkno().Location
                    Mysh(fon, "OnMouseDown", 10, 10)
                    Mysh(fon, "OnMouseMove", 25, 30)
                    Assert.Equal(New Point(start.X + 15, start.Y + 20), GlavnoeOkno().Location)
                    Mysh(fon, "OnMouseUp", 10, 10)
                    Mysh(fon, "OnMouseMove", 40, 40)
                    Assert.Equal(New Point(start.X + 15, start.Y + 20), GlavnoeOkno().Location)
                    Assert.Equal(Cursors.Default, fon.Cursor)
                End Sub)
    End Sub

    <Fact>
    Public Sub BorderedWindowIsNotDragged()
        VDomene(Sub()
                    Zapustit(Okno(style:="1"), Knopka(40, "no"))
                    Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
                    Dim start As Point = GlavnoeOkno().Location
                    Mysh(fon, "OnMouseDown", 10, 10)
                    Mysh(fon, "OnMouseMove", 25, 30)
                    Assert.Equal(start, GlavnoeOkno().Location)
                End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowEndsTheProgram()
        VDomene(Sub()
                    File.WriteAllText(Path.Combine(Papka, "autorun.dll"), Okno() & "<razryv>" & Knopka(40, "no"))
                    Assert.True(Zavershaetsya(AddressOf Start.Main, Sub() GlavnoeOkno().Close()))
                    Assert.False(GlavnoeOkno().Visible)
                End Sub)
    End Sub
End Class
