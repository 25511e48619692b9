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
                  Optional style As String = "no") As String
        Return Spisok("640x480", "slidefon=" & slidefon, "fonebutton=" & fonebutton, "audio=" & audio, "color=#336699",
                      "effect=" & effect, "name=Тестовый диск", "fone=" & fone, "mainwindow=" & mainwindow, "style=" & style)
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
    ''' Sets HKEY_CURRENT_USER\Software\AutorunTest\Path and writes it out at once, so that the
    ''' player's domain reads the new value.
    ''' </summary>
    Sub Reestr(value As String)
        Using k = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AutorunTest")
            k.SetValue("Path", value)
            k.Flush()
        End Using
    End Sub
End Module
