''' <summary>The value rules of the run-time library that both programs' jobs rest on.</summary>
Public Class RuntimeRulesTests
    <Fact>
    Public Sub ListStringKeepsQuotedCommasAndATrailingEmptyItem()
        ' A new list starts with one blank item, so setting Items replaces that item rather than
        ' adding to it.
        Dim list As New runL
        list.Props.Items = "position=1-2,text=a,"
        Assert.Equal(3, list.Props.Itemscount)
        Assert.Equal("", list.Props.Itemsitem(2))
        list.Props.Items = """msg'A-B, C"", ""x"""
        Assert.Equal("msg'A-B, C", list.Props.Itemsitem(0))
        Assert.Equal("""msg'A-B, C"", ""x""", list.Props.Items)
        ' An empty list string still leaves one blank item, and an index past the end reads as "".
        list.Props.Items = ""
        Assert.Equal(1, list.Props.Itemscount)
        Assert.Equal("", list.Props.Itemsitem(5))
        ' Writing to the index just past the last item appends, so the count goes from 1 to 2.
        list.Props.Itemsitem(1) = "appended"
        Assert.Equal(2, list.Props.Itemscount)
        list.Props.Itemsremove("missing")
        list.Props.Itemsremove("")
        Assert.Equal("""appended""", list.Props.Items)
    End Sub

    <Fact>
    Public Sub TextHelpersCountFromOneAndGiveEmptyOutOfRange()
        Dim t As New PoleznieFunkcii
        ' The item number is counted from one, and it may come as text or as a number.
        Assert.Equal("b", t.Split("a<!>b", "<!>", "2"))
        Assert.Equal("", t.Split("a-b", "-", 3))
        Assert.Equal("whole", t.Split("whole", "'", 1))
        Assert.Equal(3, t.Splitcount("a/b/c", "/"))
        Assert.Equal("op", t.Substring("open'x", 1, 2))
        Assert.Equal("etup.exe", t.Remove("setup.exe", 1, 1))
        Assert.Equal("abc", t.Remove("abc", 9, 4))
        Assert.Equal("\a/b", t.Replaceone("/a/b", "/", "\"))
        Assert.Equal("ab", t.Replaceall("a/b/", "/", ""))
        Assert.Equal("t.mp3", t.Getfilename("\m\t.mp3"))
    End Sub

    <Fact>
    Public Sub NumbersAndYesNoWords()
        Assert.Equal(2.5, ToDouble("2.5"))
        ' Text that does not parse gives 0 rather than an error.
        Assert.Equal(0.0, ToDouble(""))
        ' "True" is not the yes word, so it passes only through returnBoolean's own
        ' case-insensitive check.
        Assert.True(returnBoolean("True"))
        Assert.False(returnBoolean("False"))
        Assert.True(DaOrNet("да"))
        Assert.False(DaOrNet("Нет"))
        Dim m As New runM
        ' The sum is the Double 6.0; the Value setter prints it through VText with the invariant
        ' culture, which gives "6".
        m.Props.Value = ToDouble("5") + ToDouble("1")
        Assert.Equal("6", m.Props.Value)
    End Sub

    <Fact>
    Public Sub PathsStartingWithBackslashLieInTheProgramsFolder()
        Dim f As New PoleznieFunkcii
        File.WriteAllText(Path.Combine(Papka, "inside.txt"), "x")
        Assert.Equal("Да", f.Existfile("\inside.txt"))
        Assert.Equal("Нет", f.Existfile("\missing.txt"))
        ' An absolute path written with backslashes must still be found.
        Assert.Equal("Да", f.Existfile(Path.Combine(Papka, "inside.txt").Replace("/", "\")))
        Assert.Equal("", f.Openfile("\missing.txt", "по умолчанию"))
        Assert.Equal("Нет", f.Existkey("HKEY_CURRENT_USER\Software\AutorunTest\Nothing here"))
        Assert.Equal("", f.Key("no hive"))
    End Sub
End Class
