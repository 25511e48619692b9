''' <summary>
''' The module members that the programs call without qualification: the running project, the
''' value conversions of the visual language and the path rules of the programs.
''' </summary>
Public Module peremens
    ''' <summary>The running project: its objects by unique name and its initialisation flag.</summary>
    Public RunProj As New Proekt
    ''' <summary>Prefix of the keys that PropertysSobyt.ParamyUp is filled with.</summary>
    Public MyZnak As String = "~"

    ''' <summary>
    ''' A condition as the code hands it over: a Boolean, a late-bound comparison result, or the text
    ''' "True"/"False" that CStr makes of one. The yes word counts as true as well.
    ''' </summary>
    Public Function returnBoolean(x As Object) As Boolean
        If TypeOf x Is Boolean Then Return CBool(x)
        Dim s As String = Trim(VText(x))
        Return DaOrNet(s) OrElse String.Equals(s, "True", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>A number from text read with the invariant culture; anything else gives 0.</summary>
    Public Function ToDouble(x As Object) As Double
        If x Is Nothing OrElse TypeOf x Is String Then
            Dim d As Double
            If Double.TryParse(Trim(CStr(x)), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
            Return 0
        End If
        Try
            Return Convert.ToDouble(x, CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>True for the yes word "Да", in any letter case.</summary>
    Public Function DaOrNet(x As Object) As Boolean
        Return String.Equals(Trim(VText(x)), "Да", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The word the runtime itself uses for a text of the language. This runtime speaks Russian only,
    ''' so the word comes back as it is, whatever the flags.
    ''' </summary>
    Public Function trans(s As String, b1 As Boolean, b2 As Boolean, b3 As Boolean, b4 As Boolean) As String
        Return s
    End Function

    ''' <summary>A named folder; "папка проекта" is the program's own folder, with a trailing separator.</summary>
    Public Function Papks(key As String) As String
        If LCase(key) = "папка проекта" Then Return WinPath(RunProj.Papka) & "\"
        Return ""
    End Function

    ''' <summary>
    ''' True drops the typed character: a text box whose design lists its allowed characters takes
    ''' those and the editing keys only.
    ''' </summary>
    Public Function TextBoxAllow(sender As Object, e As KeyPressEventArgs) As Boolean
        Dim box = TryCast(sender, runT)
        If box Is Nothing OrElse box.Allowedchars = "" OrElse Char.IsControl(e.KeyChar) Then Return False
        Return box.Allowedchars.IndexOf(e.KeyChar) < 0
    End Function

    ''' <summary>Text of a value; numbers print with the invariant culture.</summary>
    Friend Function VText(x As Object) As String
        If x Is Nothing Then Return ""
        If TypeOf x Is String Then Return CStr(x)
        Dim f = TryCast(x, IFormattable)
        If f IsNot Nothing Then Return f.ToString(Nothing, CultureInfo.InvariantCulture)
        Return CStr(x)
    End Function

    Friend Function ToInt(x As Object) As Integer
        Return CInt(Math.Round(ToDouble(x)))
    End Function

    Friend Function YesNo(b As Boolean) As String
        Return If(b, "Да", "Нет")
    End Function

    ''' <summary>
    ''' A path of this system in the Windows form the programs work with: "\" separates the folders,
    ''' so the programs can split and join paths as they were written to.
    ''' </summary>
    Friend Function WinPath(p As String) As String
        If Path.DirectorySeparatorChar = "/"c Then Return p.Replace("/"c, "\"c)
        Return p
    End Function

    ''' <summary>
    ''' A path of the programs for this system. One that starts with "\" lies inside the program's
    ''' folder, unless it names a place that exists from the root of this system (a folder chosen in a
    ''' dialog). A bare name is looked up in the program's folder first.
    ''' </summary>
    Friend Function OSPath(p As String) As String
        p = If(p, "")
        Dim s As Char = Path.DirectorySeparatorChar
        Dim a As String = p.Replace("\"c, s).Replace("/"c, s)
        If p.StartsWith("\") Then
            Dim inside As String = RunProj.Papka & a
            If s = "\"c OrElse File.Exists(inside) OrElse Directory.Exists(inside) Then Return inside
            Dim first As String = a.Split(s)(1)
            If first <> "" AndAlso Directory.Exists(s & first) Then Return a
            Return inside
        End If
        If a <> "" AndAlso Not Path.IsPathRooted(a) Then
            Dim near As String = Path.Combine(RunProj.Papka, a)
            If File.Exists(near) OrElse Directory.Exists(near) Then Return near
        End If
        Return a
    End Function
End Module

''' <summary>The shutdown flag of the running project.</summary>
Public Module peremens2
    Public proj As Proekt = RunProj
End Module
