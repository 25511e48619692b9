' The objects of the visual language. Each is created by an As New field of the program's Module
' CodeAlg; MyObj says what it is in the project, Props holds its members in the language's values.

''' <summary>A window.</summary>
Public Class runF
    Inherits Form
    Implements ISozdanie
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaOkna(Me, MyObj)
    ''' <summary>Set while the design is applied: the start shows the window after Created.</summary>
    Friend PokazatPosle As Boolean
    ''' <summary>Raised once by the start, after the design is applied.</summary>
    Public Shadows Event Created(sender As Object, e As EventArgs)

    ''' <summary>How many FormClosing handlers of windows are running now.</summary>
    Private Shared Zakryvayutsya As Integer

    Private Sub PodnyatSozdanie() Implements ISozdanie.PodnyatSozdanie
        RaiseEvent Created(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The handlers call Application.Exit from FormClosing. Called again from there, Exit does nothing
    ''' on .NET; Mono would raise FormClosing again without end, so a window closed by such a nested
    ''' Exit closes without raising it.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If Zakryvayutsya > 0 AndAlso e.CloseReason = CloseReason.ApplicationExitCall Then Return
        Zakryvayutsya += 1
        Try
            MyBase.OnFormClosing(e)
        Finally
            Zakryvayutsya -= 1
        End Try
    End Sub
End Class

''' <summary>A button.</summary>
Public Class runB
    Inherits Button
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaKnopki(Me, MyObj)

    ''' <summary>Mono lets the pointer enter a button while another control holds the mouse; Windows does not.</summary>
    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        If MouseButtons = MouseButtons.None Then MyBase.OnMouseEnter(e)
    End Sub
End Class

''' <summary>A label; it keeps its size to its text.</summary>
Public Class runLb
    Inherits Label
    Implements ISozdanie
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaElementa(Me, MyObj)
    Public Shadows Event Created(sender As Object, e As EventArgs)

    Public Sub New()
        AutoSize = True
    End Sub

    Private Sub PodnyatSozdanie() Implements ISozdanie.PodnyatSozdanie
        RaiseEvent Created(Me, EventArgs.Empty)
    End Sub
End Class

''' <summary>A text box.</summary>
Public Class runT
    Inherits TextBox
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaTeksta(Me, MyObj)
    ''' <summary>The characters TextBoxAllow lets through; "" lets every character through.</summary>
    Public Allowedchars As String = ""
End Class

''' <summary>A rich text box.</summary>
Public Class runRT
    Inherits RichTextBox
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaDokumenta(Me, MyObj)
End Class

''' <summary>A drop-down list to choose from.</summary>
Public Class runC
    Inherits ComboBox
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaVybora(Me, MyObj)

    Public Sub New()
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
End Class

''' <summary>A check box.</summary>
Public Class runCB
    Inherits CheckBox
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaFlazhka(Me, MyObj)
End Class

''' <summary>A list; a new one holds one blank item.</summary>
Public Class runL
    Inherits ListBox
    Implements ISozdanie
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaSpiska(Me, MyObj)
    Public Shadows Event Created(sender As Object, e As EventArgs)

    Public Sub New()
        Items.Add("")
    End Sub

    Private Sub PodnyatSozdanie() Implements ISozdanie.PodnyatSozdanie
        RaiseEvent Created(Me, EventArgs.Empty)
    End Sub
End Class

''' <summary>A picture.</summary>
Public Class runPb
    Inherits PictureBox
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaKartinki(Me, MyObj)
End Class

''' <summary>A panel.</summary>
Public Class runP
    Inherits Panel
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaElementa(Me, MyObj)
End Class

''' <summary>A progress bar.</summary>
Public Class runPrB
    Inherits ProgressBar
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaElementa(Me, MyObj)
End Class

''' <summary>A table of two columns: captions and values.</summary>
Public Class runTl
    Inherits DataGridView
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaTablicy(Me, MyObj)

    Public Sub New()
        ColumnCount = 2
        AllowUserToAddRows = False
        RowHeadersVisible = False
        ' Mono draws no text in the first row when the column headers are hidden, so they stay,
        ' 4 pixels high.
        ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ColumnHeadersHeight = 4
        Me.ReadOnly = True
        AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
    End Sub
End Class

''' <summary>The main menu of a window.</summary>
Public Class runMM
    Inherits MenuStrip
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaElementa(Me, MyObj)
End Class

''' <summary>A menu item, in a main menu, another item or a right-click menu.</summary>
Public Class runMMs
    Inherits ToolStripMenuItem
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaPunkta(Me)
End Class

''' <summary>A right-click menu; CnMn is the menu itself, made with the object.</summary>
Public Class runCM
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaMenu(Me)
    Public ReadOnly CnMn As New ContextMenuStrip
End Class

''' <summary>Props of a right-click menu.</summary>
Public Class SvoystvaMenu
    Private ReadOnly M As runCM
    Private Vladelec As String = ""

    Public Sub New(m As runCM)
        Me.M = m
    End Sub

    ''' <summary>The object of the same window, such as "Кнопки[3]", that the menu belongs to now.</summary>
    Public Property Ownerobject As Object
        Get
            Return Vladelec
        End Get
        Set(v As Object)
            Dim old = TryCast(RunProj.GetObjFromUniqName(M.MyObj.Okno & "." & Vladelec), Control)
            If old IsNot Nothing Then old.ContextMenuStrip = Nothing
            Vladelec = VText(v)
            Dim c = TryCast(RunProj.GetObjFromUniqName(M.MyObj.Okno & "." & Vladelec), Control)
            If c IsNot Nothing Then c.ContextMenuStrip = M.CnMn
        End Set
    End Property
End Class

''' <summary>A variable: text that raises ChangedValue whenever it is set.</summary>
Public Class runM
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaPeremennoy(Me)
    Public Event ChangedValue(sender As Object, e As EventArgs)
    Friend Znachenie As String = ""

    Friend Sub Izmenit(v As String)
        Znachenie = v
        RaiseEvent ChangedValue(Me, EventArgs.Empty)
    End Sub
End Class

''' <summary>Props of a variable.</summary>
Public Class SvoystvaPeremennoy
    Private ReadOnly M As runM

    Public Sub New(m As runM)
        Me.M = m
    End Sub

    Public Property Value As Object
        Get
            Return M.Znachenie
        End Get
        Set(v As Object)
            M.Izmenit(VText(v))
        End Set
    End Property

    Public ReadOnly Property Index As Integer
        Get
            Return M.MyObj.Index
        End Get
    End Property
End Class

''' <summary>A timer, ticking on the window thread.</summary>
Public Class runTm
    Inherits Timer
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaTaymera(Me)
End Class

''' <summary>Props of a timer.</summary>
Public Class SvoystvaTaymera
    Private ReadOnly T As runTm
    ''' <summary>Counted by the program's own Tick handlers, not here.</summary>
    Public IntervalCount As Object = 0

    Public Sub New(t As runTm)
        Me.T = t
    End Sub

    ''' <summary>Milliseconds; nothing that is not above 0 is taken.</summary>
    Public Property Interval As Object
        Get
            Return T.Interval
        End Get
        Set(v As Object)
            If ToInt(v) > 0 Then T.Interval = ToInt(v)
        End Set
    End Property

    Public Property Enabled As Object
        Get
            Return YesNo(T.Enabled)
        End Get
        Set(v As Object)
            T.Enabled = DaOrNet(v)
        End Set
    End Property

    Public Sub Start()
        T.Start()
    End Sub

    Public Sub [Stop]()
        T.Stop()
    End Sub
End Class

''' <summary>
''' A player of sound files. Sound is a device: the opened file is handed to the system's player
''' program, ffplay, which plays it without a window.
''' </summary>
Public Class runA
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Props As Object = New SvoystvaPleera()
End Class

''' <summary>Props of a sound player.</summary>
Public Class SvoystvaPleera
    Private Fail As String = ""

    Public Sub Openmovie(p As Object)
        Fail = OSPath(VText(p))
    End Sub

    Public Sub Playmovie()
        Try
            Process.Start(New ProcessStartInfo("ffplay", "-nodisp -autoexit -loglevel quiet """ & Fail & """") With {.UseShellExecute = False})
        Catch ex As Exception
        End Try
    End Sub
End Class
