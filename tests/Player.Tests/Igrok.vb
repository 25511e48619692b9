Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: each test runs the player afresh in an application domain of its own, with an
''' autorun.dll of the constructor's format written beside autorun.exe.
''' </summary>
Module Igrok
    ''' <summary>The folder of autorun.exe, which is the test folder.</summary>
    Public ReadOnly Papka As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>Runs the body in a new application domain, where Module CodeAlg starts afresh.</summary>
    Sub VDomene(body As CrossAppDomainDelegate)
        Dim d = AppDomain.CreateDomain("player", Nothing, New AppDomainSetup With {.ApplicationBase = Papka})
        Try
            d.DoCallBack(AddressOf New Telo With {.Body = body}.Run)
        Finally
            AppDomain.Unload(d)
        End Try
    End Sub

    ''' <summary>Carries a failure out of the domain: the assertions' own exceptions cannot cross it.</summary>
    <Serializable>
    Class Telo
        Public Body As CrossAppDomainDelegate

        Sub Run()
            Try
                Body()
            Catch ex As Exception
                Throw New Exception(ex.ToString())
            End Try
        End Sub
    End Class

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

    Function Obj(Of T)(name As String) As T
        Return DirectCast(RunProj.GetObjFromUniqName(name), T)
    End Function

    Function Knopki(n As Integer) As runB
        Return Obj(Of runB)("Главное окно.Кнопки[" & n & "]")
    End Function

    Function GlavnoeOkno() As runF
        Return Obj(Of runF)("Главное окно.Главное окно")
    End Function

    ''' <summary>Raises a protected On… event method, as the window system would.</summary>
    Sub Podnyat(o As Object, method As String, e As EventArgs)
        o.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o, {e})
    End Sub

    Sub Mysh(c As Control, method As String, x As Integer, y As Integer)
        Podnyat(c, method, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>A small picture file of the given width in the program's folder.</summary>
    Sub Risunok(name As String, width As Integer)
        Using b As New Bitmap(width, 10)
            b.Save(Path.Combine(Papka, name), Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Clicks the button while a timer watches for the modal message box it opens; the box's
    ''' caption and texts are returned and the box is closed.
    ''' </summary>
    Function SoobshenieOtKlika(b As Button) As String()
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        t.Stop()
                        seen.Add(f.Text)
                        For Each fi In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                            If fi.FieldType Is GetType(String) Then seen.Add(CStr(fi.GetValue(f)))
                            If fi.FieldType Is GetType(Icon) AndAlso fi.GetValue(f) Is SystemIcons.Information Then seen.Add("Information")
                        Next
                        f.Close()
                    End If
                Next
            End Sub
        t.Start()
        b.PerformClick()
        t.Stop()
        Return seen.ToArray()
    End Function

    ''' <summary>Waits up to five seconds for a line in a file that a stand-in or a started program writes.</summary>
    Function ZhdatStroku(file As String, text As String) As Boolean
        For i = 1 To 100
            If IO.File.Exists(file) AndAlso IO.File.ReadAllText(file).Contains(text) Then Return True
            Threading.Thread.Sleep(50)
        Next
        Return False
    End Function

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
