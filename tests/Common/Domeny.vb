Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers of both programs: each test runs its program afresh in an application domain of its
''' own and acts on it as the window system would.
''' </summary>
Module Domeny
    ''' <summary>The folder of the program under test, which is the test folder.</summary>
    Public ReadOnly Papka As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>Runs the body in a new application domain, where Module CodeAlg starts afresh.</summary>
    Sub VDomene(body As CrossAppDomainDelegate)
        Dim d = AppDomain.CreateDomain("program", Nothing, New AppDomainSetup With {.ApplicationBase = Papka})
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
            Finally
                ' The windows would outlive the domain on the display.
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    f.Dispose()
                Next
            End Try
        End Sub
    End Class

    Function Obj(Of T)(name As String) As T
        Return DirectCast(RunProj.GetObjFromUniqName(name), T)
    End Function

    ''' <summary>Raises a protected On… event method, as the window system would.</summary>
    Sub Podnyat(o As Object, method As String, e As EventArgs)
        o.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o, {e})
    End Sub

    Sub Mysh(c As Control, method As String, x As Integer, y As Integer)
        Podnyat(c, method, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' Does what a person does while a timer watches the open windows for the modal one it opens;
    ''' answer handles that window and tells when it has been answered.
    ''' </summary>
    Sub SOknom(act As Action, answer As Func(Of Form, Boolean))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If answer(f) Then t.Stop()
                Next
            End Sub
        t.Start()
        act()
        t.Stop()
    End Sub

    ''' <summary>The caption and texts of the message box that the action opens; the box is closed.</summary>
    Function Soobshenie(act As Action) As String()
        Dim seen As New List(Of String)
        SOknom(act, Function(f)
                        If f.GetType().Name <> "MessageBoxForm" Then Return False
                        seen.Add(f.Text)
                        For Each fi In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                            If fi.FieldType Is GetType(String) Then seen.Add(CStr(fi.GetValue(f)))
                            If fi.FieldType Is GetType(Icon) AndAlso fi.GetValue(f) Is SystemIcons.Information Then seen.Add("Information")
                        Next
                        f.Close()
                        Return True
                    End Function)
        Return seen.ToArray()
    End Function

    ''' <summary>
    ''' Runs the program's Sub Main, message loop included, while a timer does what a person does;
    ''' tells whether the program ended within ten seconds.
    ''' </summary>
    Function Zavershaetsya(main As Action, act As Action) As Boolean
        Dim ended As Boolean = True
        Dim person As New Timer With {.Interval = 300}
        AddHandler person.Tick, Sub()
                                    person.Stop()
                                    act()
                                End Sub
        Dim guard As New Timer With {.Interval = 10000}
        AddHandler guard.Tick, Sub()
                                   ended = False
                                   Application.ExitThread()
                               End Sub
        person.Start()
        guard.Start()
        main()
        guard.Stop()
        Return ended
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
    ''' Starts the program of the test folder as a process of its own, waits for its window of this
    ''' caption and does the pointer actions of xdotool there (%W is the window); tells whether the
    ''' program ended within five seconds.
    ''' </summary>
    Function ZavershaetsyaVProcesse(exe As String, caption As String, ParamArray actions As String()) As Boolean
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Papka, exe) & """") With {.UseShellExecute = False})
        Try
            ' Mono names the window with the caption's UTF-8 bytes read as Latin-1 characters.
            Dim name As String = Text.Encoding.GetEncoding(28591).GetString(Text.Encoding.UTF8.GetBytes(caption))
            Dim search = Process.Start(New ProcessStartInfo("timeout", "10 xdotool search --sync --onlyvisible --name ""^" & name & "$""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim window As String = search.StandardOutput.ReadLine()
            search.WaitForExit()
            For Each a In actions
                Threading.Thread.Sleep(500)
                Process.Start("xdotool", a.Replace("%W", window)).WaitForExit()
            Next
            Return p.WaitForExit(5000)
        Finally
            If Not p.HasExited Then
                p.Kill()
                p.WaitForExit()
            End If
        End Try
    End Function
End Module
