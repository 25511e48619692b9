Imports System.Text

''' <summary>
''' Props of a visual object: the members of the visual language, in its own values. Yes and no are
''' the words "Да" and "Нет", numbers are text or numbers, colours are HTML colour names.
''' </summary>
Public Class SvoystvaElementa
    Protected ReadOnly C As Control
    Protected ReadOnly D As Opisanie

    Public Sub New(c As Control, d As Opisanie)
        Me.C = c
        Me.D = d
    End Sub

    Public Overridable Property X As Object
        Get
            Return C.Left
        End Get
        Set(v As Object)
            C.Left = ToInt(v)
        End Set
    End Property

    Public Overridable Property Y As Object
        Get
            Return C.Top
        End Get
        Set(v As Object)
            C.Top = ToInt(v)
        End Set
    End Property

    Public Overridable Property Width As Object
        Get
            Return C.Width
        End Get
        Set(v As Object)
            C.Width = ToInt(v)
        End Set
    End Property

    Public Overridable Property Height As Object
        Get
            Return C.Height
        End Get
        Set(v As Object)
            C.Height = ToInt(v)
        End Set
    End Property

    Public Overridable Property Text As Object
        Get
            Return C.Text
        End Get
        Set(v As Object)
            C.Text = VText(v)
        End Set
    End Property

    Public Overridable Property Visible As Object
        Get
            Return YesNo(C.Visible)
        End Get
        Set(v As Object)
            C.Visible = DaOrNet(v)
        End Set
    End Property

    Public Property Enabled As Object
        Get
            Return YesNo(C.Enabled)
        End Get
        Set(v As Object)
            C.Enabled = DaOrNet(v)
        End Set
    End Property

    ''' <summary>"обычный", "рука", "растянивание везде" (size all) or "пересечение" (cross).</summary>
    Public Property Cursor As Object
        Get
            For Each k In Kursory
                If k.Value Is C.Cursor Then Return k.Key
            Next
            Return "обычный"
        End Get
        Set(v As Object)
            Dim k As System.Windows.Forms.Cursor = Nothing
            C.Cursor = If(Kursory.TryGetValue(Trim(VText(v)), k), k, Cursors.Default)
        End Set
    End Property

    Public Property Backcolor As Object
        Get
            Return ColorTranslator.ToHtml(C.BackColor)
        End Get
        Set(v As Object)
            C.BackColor = Cvet(v, C.BackColor)
        End Set
    End Property

    Public Property Forecolor As Object
        Get
            Return ColorTranslator.ToHtml(C.ForeColor)
        End Get
        Set(v As Object)
            C.ForeColor = Cvet(v, C.ForeColor)
        End Set
    End Property

    Public Property Fontfamily As Object
        Get
            Return C.Font.FontFamily.Name
        End Get
        Set(v As Object)
            If VText(v) <> "" Then C.Font = New Font(VText(v), C.Font.Size, C.Font.Style)
        End Set
    End Property

    Public Property Fontsize As Object
        Get
            Return VText(C.Font.Size)
        End Get
        Set(v As Object)
            If ToDouble(v) > 0 Then C.Font = New Font(C.Font.FontFamily, CSng(ToDouble(v)), C.Font.Style)
        End Set
    End Property

    Public Property Fontbold As Object
        Get
            Return YesNo(C.Font.Bold)
        End Get
        Set(v As Object)
            C.Font = New Font(C.Font, If(DaOrNet(v), FontStyle.Bold, FontStyle.Regular))
        End Set
    End Property

    ''' <summary>The element number of an array element, 0 for any other object.</summary>
    Public ReadOnly Property Index As Integer
        Get
            Return D.Index
        End Get
    End Property

    ''' <summary>Design only: a DockStyle name, such as Fill.</summary>
    Public WriteOnly Property Dock As Object
        Set(v As Object)
            C.Dock = CType([Enum].Parse(GetType(DockStyle), VText(v)), DockStyle)
        End Set
    End Property

    ''' <summary>Design only: AnchorStyles names, such as "Top, Bottom, Left, Right".</summary>
    Public WriteOnly Property Anchor As Object
        Set(v As Object)
            C.Anchor = CType([Enum].Parse(GetType(AnchorStyles), VText(v)), AnchorStyles)
        End Set
    End Property
End Class

''' <summary>Props of a window. Width and Height are the size of its inside.</summary>
Public Class SvoystvaOkna
    Inherits SvoystvaElementa
    Private ReadOnly F As runF
    Private Prozrachnost As Double = 100
    Public MainForm As Object = "Нет"
    Public ForbidClose As Object = "Нет"

    Public Sub New(f As runF, d As Opisanie)
        MyBase.New(f, d)
        Me.F = f
    End Sub

    Public Overrides Property Width As Object
        Get
            Return F.ClientSize.Width
        End Get
        Set(v As Object)
            F.ClientSize = New Size(ToInt(v), F.ClientSize.Height)
        End Set
    End Property

    Public Overrides Property Height As Object
        Get
            Return F.ClientSize.Height
        End Get
        Set(v As Object)
            F.ClientSize = New Size(F.ClientSize.Width, ToInt(v))
        End Set
    End Property

    Public Overrides Property X As Object
        Get
            Return F.Left
        End Get
        Set(v As Object)
            F.StartPosition = FormStartPosition.Manual
            F.Left = ToInt(v)
        End Set
    End Property

    Public Overrides Property Y As Object
        Get
            Return F.Top
        End Get
        Set(v As Object)
            F.StartPosition = FormStartPosition.Manual
            F.Top = ToInt(v)
        End Set
    End Property

    ''' <summary>"Да" shows the window, not modally; while the design is applied it is shown after Created.</summary>
    Public Overrides Property Visible As Object
        Get
            Return YesNo(F.Visible)
        End Get
        Set(v As Object)
            If RunProj.isINITIALIZATED Then
                F.PokazatPosle = DaOrNet(v)
            ElseIf DaOrNet(v) Then
                F.Show()
            Else
                F.Hide()
            End If
        End Set
    End Property

    ''' <summary>0 to 100; reads back what was set, also past 100, and is applied within 0 to 100.</summary>
    Public Property Opacity As Object
        Get
            Return Prozrachnost
        End Get
        Set(v As Object)
            Prozrachnost = ToDouble(v)
            F.Opacity = Math.Max(0, Math.Min(100, Prozrachnost)) / 100
        End Set
    End Property

    Public Property TopMost As Object
        Get
            Return YesNo(F.TopMost)
        End Get
        Set(v As Object)
            F.TopMost = DaOrNet(v)
        End Set
    End Property

    ''' <summary>"фиксированное окно", "фиксированное окно инструментов", anything else no border.</summary>
    Public WriteOnly Property Formborderstyle As Object
        Set(v As Object)
            Select Case LCase(Trim(VText(v)))
                Case "фиксированное окно" : F.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
                Case "фиксированное окно инструментов" : F.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                Case Else : F.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            End Select
        End Set
    End Property
End Class

''' <summary>Props of a button.</summary>
Public Class SvoystvaKnopki
    Inherits SvoystvaElementa
    Private ReadOnly B As ButtonBase

    Public Sub New(b As ButtonBase, d As Opisanie)
        MyBase.New(b, d)
        Me.B = b
    End Sub

    ''' <summary>"поднимающийся" (popup), "плоский" (flat) or "обычный" (standard).</summary>
    Public Property Flatstyle As Object
        Get
            Select Case B.FlatStyle
                Case System.Windows.Forms.FlatStyle.Popup : Return "поднимающийся"
                Case System.Windows.Forms.FlatStyle.Flat : Return "плоский"
            End Select
            Return "обычный"
        End Get
        Set(v As Object)
            Select Case LCase(Trim(VText(v)))
                Case "поднимающийся" : B.FlatStyle = System.Windows.Forms.FlatStyle.Popup
                Case "плоский" : B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                Case Else : B.FlatStyle = System.Windows.Forms.FlatStyle.Standard
            End Select
        End Set
    End Property

    ''' <summary>A picture file, or "Никакой" for none.</summary>
    Public WriteOnly Property Backgroundimage As Object
        Set(v As Object)
            B.BackgroundImage = Kartinka(v)
        End Set
    End Property
End Class

''' <summary>Props of a picture.</summary>
Public Class SvoystvaKartinki
    Inherits SvoystvaElementa
    Private ReadOnly P As PictureBox

    Public Sub New(p As PictureBox, d As Opisanie)
        MyBase.New(p, d)
        Me.P = p
    End Sub

    ''' <summary>A picture file, or "Никакой" or "" for none.</summary>
    Public WriteOnly Property Image As Object
        Set(v As Object)
            P.Image = Kartinka(v)
        End Set
    End Property
End Class

''' <summary>
''' Props shared by a list and a drop-down list: the items as one list string or one by one,
''' counted from 0, and the selection.
''' </summary>
Public Class SvoystvaNabora
    Inherits SvoystvaElementa
    Private ReadOnly L As ListControl
    Protected ReadOnly Spisok As IList

    Public Sub New(l As ListControl, items As IList, d As Opisanie)
        MyBase.New(l, d)
        Me.L = l
        Spisok = items
    End Sub

    ''' <summary>Every item in double quotes, joined by ", "; setting replaces the list.</summary>
    Public Property Items As Object
        Get
            Return SobratSpisok(Spisok.Cast(Of Object).Select(Function(i) CStr(i)))
        End Get
        Set(v As Object)
            Spisok.Clear()
            For Each i In RazobratSpisok(VText(v))
                Spisok.Add(i)
            Next
        End Set
    End Property

    ''' <summary>The item at a position; "" past the end. Setting at the end appends.</summary>
    Public Property Itemsitem(i As Object) As Object
        Get
            Dim n As Integer = ToInt(i)
            If n >= 0 AndAlso n < Spisok.Count Then Return CStr(Spisok(n))
            Return ""
        End Get
        Set(v As Object)
            Dim n As Integer = ToInt(i)
            If n >= 0 AndAlso n < Spisok.Count Then
                Spisok(n) = VText(v)
            ElseIf n = Spisok.Count Then
                Spisok.Add(VText(v))
            End If
        End Set
    End Property

    ''' <summary>-1 with no selection; a position outside the list changes nothing.</summary>
    Public Property Selectedindex As Object
        Get
            Return L.SelectedIndex
        End Get
        Set(v As Object)
            Dim n As Integer = ToInt(v)
            If n >= -1 AndAlso n < Spisok.Count Then L.SelectedIndex = n
        End Set
    End Property

    Public ReadOnly Property Selecteditem As Object
        Get
            If L.SelectedIndex < 0 Then Return ""
            Return CStr(Spisok(L.SelectedIndex))
        End Get
    End Property
End Class

''' <summary>Props of a list.</summary>
Public Class SvoystvaSpiska
    Inherits SvoystvaNabora

    Public Sub New(l As ListBox, d As Opisanie)
        MyBase.New(l, l.Items, d)
    End Sub

    Public ReadOnly Property Itemscount As Integer
        Get
            Return Spisok.Count
        End Get
    End Property

    Public Sub Itemsadd(t As Object)
        Spisok.Add(VText(t))
    End Sub

    ''' <summary>Removes the first item with this text, if there is one.</summary>
    Public Sub Itemsremove(t As Object)
        Dim n As Integer = Spisok.IndexOf(VText(t))
        If n >= 0 Then Spisok.RemoveAt(n)
    End Sub
End Class

''' <summary>Props of a drop-down list.</summary>
Public Class SvoystvaVybora
    Inherits SvoystvaNabora

    Public Sub New(v As ComboBox, d As Opisanie)
        MyBase.New(v, v.Items, d)
    End Sub

    ''' <summary>Setting the text selects the item of that text, in any letter case.</summary>
    Public Overrides Property Text As Object
        Get
            Return C.Text
        End Get
        Set(t As Object)
            For n As Integer = 0 To Spisok.Count - 1
                If String.Equals(CStr(Spisok(n)), VText(t), StringComparison.OrdinalIgnoreCase) Then Selectedindex = n
            Next
        End Set
    End Property
End Class

''' <summary>Props of a check box.</summary>
Public Class SvoystvaFlazhka
    Inherits SvoystvaElementa
    Private ReadOnly F As CheckBox

    Public Sub New(f As CheckBox, d As Opisanie)
        MyBase.New(f, d)
        Me.F = f
    End Sub

    Public Property Checked As Object
        Get
            Return YesNo(F.Checked)
        End Get
        Set(v As Object)
            F.Checked = DaOrNet(v)
        End Set
    End Property
End Class

''' <summary>Props of a text box.</summary>
Public Class SvoystvaTeksta
    Inherits SvoystvaElementa
    Private ReadOnly T As runT

    Public Sub New(t As runT, d As Opisanie)
        MyBase.New(t, d)
        Me.T = t
    End Sub

    ''' <summary>Design: the only characters that TextBoxAllow lets the user type here.</summary>
    Public WriteOnly Property Allowedchars As Object
        Set(v As Object)
            T.Allowedchars = VText(v)
        End Set
    End Property
End Class

''' <summary>Props of a rich text box.</summary>
Public Class SvoystvaDokumenta
    Inherits SvoystvaElementa
    Public InternetLink As Object = "Нет"

    Public Sub New(r As RichTextBox, d As Opisanie)
        MyBase.New(r, d)
    End Sub

    ''' <summary>Opens the address in the browser of the system.</summary>
    Public Sub GoInternetLink(url As Object)
        Zapustit(VText(url), "")
    End Sub
End Class

''' <summary>Props of a table: rows count from 0, column 1 holds the values.</summary>
Public Class SvoystvaTablicy
    Inherits SvoystvaElementa
    Private ReadOnly G As DataGridView

    Public Sub New(g As DataGridView, d As Opisanie)
        MyBase.New(g, d)
        Me.G = g
    End Sub

    ''' <summary>One height per row, as a list string; the table gets as many rows.</summary>
    Public Property Heightofrows As Object
        Get
            Return SobratSpisok(G.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Height)))
        End Get
        Set(v As Object)
            Dim h As List(Of String) = RazobratSpisok(VText(v))
            While G.Rows.Count < h.Count
                G.Rows.Add()
            End While
            For n As Integer = 0 To h.Count - 1
                G.Rows(n).Height = ToInt(h(n))
            Next
        End Set
    End Property

    ''' <summary>The text of a cell; the row "Все" sets the column in every row.</summary>
    Public Property Itemvalue(row As Object, col As Object) As Object
        Get
            Dim r As Integer = ToInt(row), k As Integer = ToInt(col)
            If r < 0 OrElse r >= G.Rows.Count OrElse k < 0 OrElse k >= G.Columns.Count Then Return ""
            Return VText(G.Rows(r).Cells(k).Value)
        End Get
        Set(v As Object)
            Dim k As Integer = ToInt(col), one As Integer = ToInt(row)
            Dim all As Boolean = LCase(Trim(VText(row))) = "все"
            For r As Integer = 0 To G.Rows.Count - 1
                If all OrElse r = one Then G.Rows(r).Cells(k).Value = VText(v)
            Next
        End Set
    End Property
End Class

''' <summary>Props of a menu item.</summary>
Public Class SvoystvaPunkta
    Private ReadOnly P As ToolStripItem

    Public Sub New(p As ToolStripItem)
        Me.P = p
    End Sub

    Public Property Text As Object
        Get
            Return P.Text
        End Get
        Set(v As Object)
            P.Text = VText(v)
        End Set
    End Property

    Public Property Enabled As Object
        Get
            Return YesNo(P.Enabled)
        End Get
        Set(v As Object)
            P.Enabled = DaOrNet(v)
        End Set
    End Property
End Class

''' <summary>The list strings, cursor words, colours and pictures that the Props share.</summary>
Friend Module Slova
    Friend ReadOnly Kursory As New Dictionary(Of String, Cursor)(StringComparer.OrdinalIgnoreCase) From {
        {"обычный", Cursors.Default}, {"рука", Cursors.Hand},
        {"растянивание везде", Cursors.SizeAll}, {"пересечение", Cursors.Cross}}

    ''' <summary>
    ''' A list string: items split at commas outside double quotes, trimmed and freed of their
    ''' quotes. A trailing comma keeps an empty last item, and "" gives one blank item.
    ''' </summary>
    Friend Function RazobratSpisok(s As String) As List(Of String)
        Dim items As New List(Of String)
        Dim cur As New StringBuilder
        Dim quoted As Boolean = False
        For Each ch As Char In s
            If ch = """"c Then quoted = Not quoted
            If ch = ","c AndAlso Not quoted Then
                items.Add(BezKavychek(cur.ToString()))
                cur.Clear()
            Else
                cur.Append(ch)
            End If
        Next
        items.Add(BezKavychek(cur.ToString()))
        Return items
    End Function

    Private Function BezKavychek(t As String) As String
        t = t.Trim()
        If t.Length >= 2 AndAlso t.StartsWith("""") AndAlso t.EndsWith("""") Then t = t.Substring(1, t.Length - 2)
        Return t
    End Function

    ''' <summary>Every item in double quotes, joined by ", "; an empty list gives "".</summary>
    Friend Function SobratSpisok(items As IEnumerable(Of String)) As String
        Return String.Join(", ", items.Select(Function(i) """" & i & """"))
    End Function

    Friend Function Cvet(v As Object, prezhniy As Color) As Color
        Try
            Dim c As Color = ColorTranslator.FromHtml(Trim(VText(v)))
            Return If(c.IsEmpty, prezhniy, c)
        Catch ex As Exception
            Return prezhniy
        End Try
    End Function

    ''' <summary>The picture of a file, or Nothing for "Никакой", "" or a file that cannot be read.</summary>
    Friend Function Kartinka(v As Object) As Image
        Dim p As String = OSPath(Trim(VText(v)))
        If Not File.Exists(p) Then Return Nothing
        Try
            Using s As New FileStream(p, FileMode.Open, FileAccess.Read)
                Using img As Image = Image.FromStream(s)
                    Return New Bitmap(img)
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Starts a program, or opens a document, folder or address, without waiting.</summary>
    Friend Sub Zapustit(target As String, args As String)
        Dim p As String = OSPath(target)
        Try
            Try
                Process.Start(New ProcessStartInfo(p, args) With {.UseShellExecute = True})
            Catch ex As ComponentModel.Win32Exception When File.Exists(p) OrElse Directory.Exists(p)
                ' Mono starts only programs: a document or a folder goes to the system's opener.
                Process.Start(New ProcessStartInfo("xdg-open", """" & p & """") With {.UseShellExecute = False})
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Module
