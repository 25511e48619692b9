Imports Microsoft.Win32

''' <summary>
''' A helper object of the window "_Полезные объекты", such as "_Текст" or "_Файлы и папки". Its
''' Props hold the functions of the helpers.
''' </summary>
Public Class PoleznieObj
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New PoleznieFunkcii()
    Public ReadOnly Imya As String

    Public Sub New(imya As String)
        Me.Imya = imya
    End Sub
End Class

''' <summary>
''' The helpers' functions. Text positions and piece numbers count from 1; out of range gives "".
''' Paths are in the programs' form: "\" separates folders and a leading "\" is the program's folder.
''' </summary>
Public Class PoleznieFunkcii
    ''' <summary>Piece n of the text cut at every sep.</summary>
    Public Function Split(text As Object, sep As Object, n As Object) As String
        Dim pieces As String() = VText(text).Split({VText(sep)}, StringSplitOptions.None)
        Dim k As Integer = ToInt(n)
        If k < 1 OrElse k > pieces.Length Then Return ""
        Return pieces(k - 1)
    End Function

    Public Function Splitcount(text As Object, sep As Object) As Integer
        Return VText(text).Split({VText(sep)}, StringSplitOptions.None).Length
    End Function

    Public Function Substring(text As Object, start As Object, length As Object) As String
        Return Mid(VText(text), Math.Max(1, ToInt(start)), Math.Max(0, ToInt(length)))
    End Function

    Public Function Charslength(text As Object) As Integer
        Return VText(text).Length
    End Function

    ''' <summary>The text without count characters from position start.</summary>
    Public Function Remove(text As Object, start As Object, count As Object) As String
        Dim t As String = VText(text)
        Dim s As Integer = Math.Max(1, ToInt(start)) - 1
        If s >= t.Length Then Return t
        Return t.Remove(s, Math.Min(Math.Max(0, ToInt(count)), t.Length - s))
    End Function

    Public Function Replaceone(text As Object, old As Object, [new] As Object) As String
        Dim t As String = VText(text)
        Dim n As Integer = If(VText(old) = "", -1, t.IndexOf(VText(old), StringComparison.Ordinal))
        If n < 0 Then Return t
        Return t.Substring(0, n) & VText([new]) & t.Substring(n + VText(old).Length)
    End Function

    Public Function Replaceall(text As Object, old As Object, [new] As Object) As String
        If VText(old) = "" Then Return VText(text)
        Return VText(text).Replace(VText(old), VText([new]))
    End Function

    ''' <summary>The whole text of a file, "" if there is none, in the system's encoding ("по умолчанию").</summary>
    Public Function Openfile(p As Object, encoding As Object) As String
        Dim f As String = OSPath(VText(p))
        If Not File.Exists(f) Then Return ""
        Return File.ReadAllText(f, System.Text.Encoding.Default)
    End Function

    Public Sub Saveinfile(p As Object, text As Object, encoding As Object)
        File.WriteAllText(OSPath(VText(p)), VText(text), System.Text.Encoding.Default)
    End Sub

    ''' <summary>The folder that holds the path, without a trailing separator.</summary>
    Public Function Getparent(p As Object) As String
        Return WinPath(Path.GetDirectoryName(OSPath(VText(p))))
    End Function

    Public Function Getfilename(p As Object) As String
        Dim t As String = VText(p)
        Return t.Substring(t.LastIndexOfAny({"\"c, "/"c}) + 1)
    End Function

    Public Function Existfile(p As Object) As String
        Return YesNo(VText(p) <> "" AndAlso File.Exists(OSPath(VText(p))))
    End Function

    ''' <summary>Copies a file over any file of the same name; a missing source copies nothing.</summary>
    Public Sub Copy(source As Object, target As Object)
        Dim s As String = OSPath(VText(source))
        If File.Exists(s) Then File.Copy(s, OSPath(VText(target)), True)
    End Sub

    ''' <summary>Whether the registry holds the entry "HKEY_…\key\…\value name".</summary>
    Public Function Existkey(p As Object) As String
        Return YesNo(ZnachenieReestra(VText(p)) IsNot Nothing)
    End Function

    ''' <summary>The data of the registry entry, "" if there is none.</summary>
    Public Function Key(p As Object) As String
        Return VText(ZnachenieReestra(VText(p)))
    End Function

    ''' <summary>Starts a program, or opens a document or folder, without waiting for it.</summary>
    Public Sub Run(target As Object, args As Object)
        Zapustit(VText(target), VText(args))
    End Sub

    ''' <summary>A modal message: buttons "ок"; icon "информационное" or "обычный".</summary>
    Public Sub Showmessage(text As Object, buttons As Object, icon As Object, caption As Object)
        Dim i As MessageBoxIcon = If(LCase(Trim(VText(icon))) = "информационное", MessageBoxIcon.Information, MessageBoxIcon.None)
        MessageBox.Show(VText(text), VText(caption), MessageBoxButtons.OK, i)
    End Sub

    Private Function ZnachenieReestra(p As String) As Object
        Dim n As Integer = p.LastIndexOf("\"c)
        If n < 0 Then Return Nothing
        Try
            Return Registry.GetValue(p.Substring(0, n), p.Substring(n + 1), Nothing)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
