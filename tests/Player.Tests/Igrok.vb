''' <summary>
''' Test helpers: each test runs the player afresh in an application domain of its own, with an
''' autorun.dll of the constructor's format written beside autorun.exe.
''' </summary>
Module Igrok

    ''' <summary>A list string of the constructor's format.</summary>
    Function Spisok(ParamArray items As String()) As String
        Return String.Join(", ", items.Select(Function(i) """" & i & """"))
    End Function

    Function Okno(Optional slidefon As String = "no", Optional fonebutton As String = "no", Optional audio As String = "no",
                  Optional effect As String = "no", Optional fone As String = "", Optional mainwindow As String = "no",
                  Optional style As String = "no", Optional name As String = "Тестовый диск") As String
        Return Spisok("640x480", "slidefon=" & slidefon, "fonebutton=" & fonebutton, "audio=" & audio, "color=#336699",
                      "effect=" & effect, "name=" & name, "fone=" & fone, "mainwindow=" & mainwindow, "style=" & style)
    End Function

    Function Knopka(x As Integer, action As String, Optional close As String = "0") As String
        Return Spisok("position=" & x & "-400", "width=170", "height=32", "text=Кнопка " & x, "text_style=DejaVu Serif",
                      "text_color=#FF0000", "text_size=12", "open_options=" & action, "cursor=рука", "ж=Да",
                      "close_after_start=" & close)
    End Function

    ''' <summary>Writes autorun.dll and starts the player through its own start, without the message loop.</summary>
    Sub Zapustit(okno As String, ParamArray knopki As String())
        File.WriteAllText(Path.Combine(Papka, "autorun.dll"), okno & "<razryv>" & String.Join("/", knopki))
        Start.Prepare()
    End Sub

    Function Knopki(n As Integer) As runB
        Return Obj(Of runB)("Главное окно.Кнопки[" & n & "]")
    End Function

    Function GlavnoeOkno() As runF
        Return Obj(Of runF)("Главное окно.Главное окно")
    End Function

    ''' <summary>A small picture file of the given width in the program's folder.</summary>
    Sub Risunok(name As String, width As Integer)
        Using b As New Bitmap(width, 10)
            b.Save(Path.Combine(Papka, name), Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Starts autorun.exe as a program of its own on the display, clicks the point of its window with
    ''' the pointer and tells whether the program ended within five seconds.
    ''' </summary>
    Function KlikVProcesse(x As Integer, y As Integer) As Boolean
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Papka, "autorun.exe") & """") With {.UseShellExecute = False})
        Try
            Dim search = Process.Start(New ProcessStartInfo("timeout", "10 xdotool search --sync --onlyvisible --name ""^Proba$""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim window As String = search.StandardOutput.ReadLine()
            search.WaitForExit()
            Threading.Thread.Sleep(500)
            Process.Start("xdotool", "mousemove --window " & window & " " & x & " " & y & " click 1").WaitForExit()
            Return p.WaitForExit(5000)
        Finally
            If Not p.HasExited Then p.Kill()
        End Try
    End Function
End Module
