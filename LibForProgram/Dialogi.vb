''' <summary>Props shared by the dialogs: Showdialog, then Wascancel is "Да" or "Нет".</summary>
Public Class SvoystvaDialoga
    Private ReadOnly Dialog As CommonDialog
    ''' <summary>
    ''' Starts True, so Wascancel reads "Да" until Showdialog has returned OK at least once.
    ''' </summary>
    Private Otmena As Boolean = True

    Public Sub New(d As CommonDialog)
        Dialog = d
    End Sub

    Public Sub Showdialog()
        ' Showdialog blocks until the dialog closes, and any result but OK counts as cancelled,
        ' closing the window included.
        Otmena = Dialog.ShowDialog() <> DialogResult.OK
    End Sub

    Public ReadOnly Property Wascancel As Object
        Get
            Return YesNo(Otmena)
        End Get
    End Property
End Class

''' <summary>A folder dialog.</summary>
Public Class runPD
    ''' <summary>
    ''' Register reads MyObj by name and fills in its UniqName, Okno and Index.
    ''' </summary>
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Dialog As New FolderBrowserDialog
    ''' <summary>
    ''' Apply sets the design's keys on Props by name; Dialog is declared above it, so it already
    ''' exists when Props is built around that same dialog.
    ''' </summary>
    Public ReadOnly Props As Object = New SvoystvaPapki(Dialog)
End Class

Public Class SvoystvaPapki
    Inherits SvoystvaDialoga
    Private ReadOnly P As FolderBrowserDialog

    Public Sub New(p As FolderBrowserDialog)
        MyBase.New(p)
        Me.P = p
    End Sub

    ''' <summary>The chosen folder, in the programs' form, without a trailing separator.</summary>
    Public ReadOnly Property Selectedpath As Object
        Get
            ' Trimming keeps folder paths uniform; for example, a selected "C:\Data\" comes back
            ' as "C:\Data" before WinPath converts it.
            Return WinPath(P.SelectedPath.TrimEnd(Path.DirectorySeparatorChar))
        End Get
    End Property
End Class

''' <summary>A dialog that opens a file.</summary>
Public Class runOD
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Dialog As New OpenFileDialog
    Public ReadOnly Props As Object = New SvoystvaOtkrytiya(Dialog)
End Class

Public Class SvoystvaOtkrytiya
    Inherits SvoystvaDialoga
    Private ReadOnly O As OpenFileDialog

    Public Sub New(o As OpenFileDialog)
        MyBase.New(o)
        Me.O = o
    End Sub

    ''' <summary>The full path of the chosen file, in the programs' form.</summary>
    Public ReadOnly Property Filename As Object
        Get
            Return WinPath(O.FileName)
        End Get
    End Property

    ''' <summary>Design: the kinds of file offered, as "Name|*.a;*.b".</summary>
    Public WriteOnly Property Filter As Object
        Set(v As Object)
            ' The value must pair names and patterns with "|", as in "Текст|*.txt", or
            ' OpenFileDialog throws ArgumentException.
            O.Filter = VText(v)
        End Set
    End Property
End Class

''' <summary>A colour dialog.</summary>
Public Class runCD
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Dialog As New ColorDialog
    Public ReadOnly Props As Object = New SvoystvaCveta(Dialog)
End Class

Public Class SvoystvaCveta
    Inherits SvoystvaDialoga
    Private ReadOnly C As ColorDialog

    Public Sub New(c As ColorDialog)
        MyBase.New(c)
        Me.C = c
    End Sub

    Public ReadOnly Property Dialogcolor As Object
        Get
            ' A known colour comes back by name, such as "Red"; any other comes back as "#RRGGBB".
            Return ColorTranslator.ToHtml(C.Color)
        End Get
    End Property
End Class

''' <summary>A font dialog.</summary>
Public Class runFD
    Public ReadOnly MyObj As New Opisanie(Me)
    Public ReadOnly Dialog As New FontDialog
    Public ReadOnly Props As Object = New SvoystvaShrifta(Dialog)
End Class

Public Class SvoystvaShrifta
    Inherits SvoystvaDialoga
    Private ReadOnly F As FontDialog

    Public Sub New(f As FontDialog)
        MyBase.New(f)
        Me.F = f
    End Sub

    Public ReadOnly Property Fontfamily As Object
        Get
            ' The dialog's own Font is read, so before a choice this is the dialog's starting
            ' font.
            Return F.Font.FontFamily.Name
        End Get
    End Property

    Public ReadOnly Property Fontsize As Object
        Get
            ' The size is in the font's units, usually points, turned into the visual language's
            ' text by VText.
            Return VText(F.Font.Size)
        End Get
    End Property

    Public ReadOnly Property Fontbold As Object
        Get
            Return YesNo(F.Font.Bold)
        End Get
    End Property
End Class
