''' <summary>
''' What an object is in the project: MyObj of every object. Its obj leads back to the object, whose
''' Props are the same as the field's.
''' </summary>
Public Class Opisanie
    Public ReadOnly obj As Object
    ''' <summary>"Окно.Объект" or "Окно.Массив[n]".</summary>
    Public UniqName As String = ""
    ''' <summary>The window the object belongs to.</summary>
    Public Okno As String = ""
    ''' <summary>n for an element of an array, 0 otherwise.</summary>
    Public Index As Integer

    Public Sub New(obj As Object)
        Me.obj = obj
    End Sub
End Class

''' <summary>
''' The event that a handler is serving, opened by the constructor and closed by Zavershit. Mouse
''' events bring the pointer position relative to the sender under MyZnak + "МЫШЬ X" / "МЫШЬ Y".
''' </summary>
Public Class PropertysSobyt
    Public ReadOnly MyObj As Opisanie
    Public ReadOnly ParamyUp As New Hashtable
    ''' <summary>The event's name in the visual language, such as "Клик".</summary>
    Public ReadOnly Imya As String

    Public Sub New(MyObj As Opisanie, e As EventArgs, Optional Dop As Object = Nothing, Optional Imya As String = "")
        Me.MyObj = MyObj
        Me.Imya = Imya
        Dim m = TryCast(e, MouseEventArgs)
        If m IsNot Nothing Then
            ' Mono measures the moves that a control holding the mouse gets once it is hidden on the
            ' window under the pointer; the pointer's place on the screen measures them on the control.
            Dim c = TryCast(MyObj.obj, Control)
            Dim p = If(c IsNot Nothing AndAlso c.Capture AndAlso Not c.Visible, c.PointToClient(Control.MousePosition), m.Location)
            ParamyUp(MyZnak & "МЫШЬ X") = p.X
            ParamyUp(MyZnak & "МЫШЬ Y") = p.Y
        End If
        RunProj.Sobytiya.Add(Me)
    End Sub

    ''' <summary>Closes the event. An event that End or a jump leaves open does no harm.</summary>
    Public Sub Zavershit()
        RunProj.Sobytiya.Remove(Me)
    End Sub
End Class
