Imports System.Reflection
Imports System.Text

''' <summary>
''' The running project. Its start binds the objects of the program's Module CodeAlg to their unique
''' names, applies the program's design to them, raises Created and runs the message loop.
''' </summary>
Public Class Proekt
    ''' <summary>True only while the start applies the design; every handler returns at once then.</summary>
    Public isINITIALIZATED As Boolean
    ''' <summary>Set by the main window's Disposed handler so that other windows let themselves close.</summary>
    Public isCLOSING As Boolean
    ''' <summary>The folder of the running program, as this system writes it.</summary>
    Public Papka As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
    ''' <summary>The events whose PropertysSobyt is open, the latest last.</summary>
    Public ReadOnly Sobytiya As New List(Of PropertysSobyt)
    Private ReadOnly Obekty As New Dictionary(Of String, Object)
    Private ReadOnly Poryadok As New List(Of Object)
    Private GlavnoeOkno As runF

    ''' <summary>The object registered under "Окно.Объект" or "Окно.Массив[n]", or Nothing.</summary>
    Public Function GetObjFromUniqName(name As String) As Object
        Dim o As Object = Nothing
        Obekty.TryGetValue(name, o)
        Return o
    End Function

    ''' <summary>
    ''' Everything the start does before the message loop: the objects of the module are bound to the
    ''' names that the design lists, the design is applied, Created is raised and the windows that
    ''' the design marks visible are shown.
    ''' </summary>
    Public Sub Start(modul As Type, design As Stream)
        Papka = Path.GetDirectoryName(modul.Assembly.Location)
        isINITIALIZATED = True
        Dim text As String
        Using r As New StreamReader(design, Encoding.UTF8)
            text = r.ReadToEnd()
        End Using
        Dim current As Object = Nothing
        For Each raw As String In text.Split(ControlChars.Lf)
            Dim line As String = raw.Trim()
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                current = Register(modul, line.Substring(1, line.Length - 2))
            Else
                Dim eq As Integer = line.IndexOf("="c)
                Apply(current, line.Substring(0, eq).Trim(), line.Substring(eq + 1).Trim())
            End If
        Next
        isINITIALIZATED = False
        For Each o In Poryadok
            If TypeOf o Is ISozdanie Then DirectCast(o, ISozdanie).PodnyatSozdanie()
        Next
        For Each o In Poryadok
            Dim f = TryCast(o, runF)
            If f IsNot Nothing AndAlso f.PokazatPosle Then f.Show()
            If f IsNot Nothing AndAlso DaOrNet(f.Props.MainForm) Then GlavnoeOkno = f
        Next
    End Sub

    ''' <summary>The message loop; it ends with Application.Exit or when the main window closes.</summary>
    Public Sub Run()
        Application.Run(New ApplicationContext(GlavnoeOkno))
    End Sub

    ''' <summary>
    ''' Binds the object of the unique name: "Окно.Объект" is the field Окно0Объект0 and
    ''' "Окно.Массив[n]" the field Окно0Массивn, with spaces as underscores.
    ''' </summary>
    Private Function Register(modul As Type, name As String) As Object
        Dim dot As Integer = name.IndexOf("."c)
        Dim okno As String = name.Substring(0, dot)
        Dim obj As String = name.Substring(dot + 1)
        Dim index As Integer = 0
        Dim field As String
        If obj.EndsWith("]") Then
            Dim br As Integer = obj.IndexOf("["c)
            index = CInt(obj.Substring(br + 1, obj.Length - br - 2))
            field = okno & "0" & obj.Substring(0, br) & index
        Else
            field = okno & "0" & obj & "0"
        End If
        field = field.Replace(" "c, "_"c)
        Const flags As BindingFlags = BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim value As Object
        Dim p As PropertyInfo = modul.GetProperty(field, flags)
        If p IsNot Nothing Then
            value = p.GetValue(Nothing, Nothing)
        Else
            value = modul.GetField(field, flags).GetValue(Nothing)
        End If
        Dim d As Opisanie = DirectCast(CallByName(value, "MyObj", CallType.Get), Opisanie)
        d.UniqName = name
        d.Okno = okno
        d.Index = index
        Obekty(name) = value
        Poryadok.Add(value)
        Dim c = TryCast(value, Control)
        If c IsNot Nothing AndAlso Not TypeOf c Is Form Then
            Dim w = TryCast(GetObjFromUniqName(okno & "." & okno), Control)
            w.Controls.Add(c)
            c.BringToFront()
        End If
        Return value
    End Function

    ''' <summary>
    ''' One line of the design: "Parent" moves the object into another object of its window; any
    ''' other key is set through the object's Props, with "Key(a, b)" giving arguments.
    ''' </summary>
    Private Sub Apply(o As Object, key As String, value As String)
        If key = "Parent" Then
            Dim d As Opisanie = DirectCast(CallByName(o, "MyObj", CallType.Get), Opisanie)
            Dim parent As Object = GetObjFromUniqName(d.Okno & "." & value)
            If TypeOf o Is ToolStripItem Then
                Dim item = DirectCast(o, ToolStripItem)
                If TypeOf parent Is ToolStripMenuItem Then
                    DirectCast(parent, ToolStripMenuItem).DropDownItems.Add(item)
                ElseIf TypeOf parent Is runCM Then
                    DirectCast(parent, runCM).CnMn.Items.Add(item)
                Else
                    DirectCast(parent, ToolStrip).Items.Add(item)
                End If
            Else
                DirectCast(parent, Control).Controls.Add(DirectCast(o, Control))
                DirectCast(o, Control).BringToFront()
            End If
            Return
        End If
        Dim props As Object = CallByName(o, "Props", CallType.Get)
        Dim args As New List(Of Object)
        Dim br As Integer = key.IndexOf("("c)
        If br > 0 Then
            For Each a In key.Substring(br + 1, key.Length - br - 2).Split(","c)
                args.Add(a.Trim())
            Next
            key = key.Substring(0, br)
        End If
        args.Add(value)
        CallByName(props, key, CallType.Let, args.ToArray())
    End Sub
End Class

''' <summary>An object whose Created event the start raises.</summary>
Friend Interface ISozdanie
    Sub PodnyatSozdanie()
End Interface
