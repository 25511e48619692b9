''' <summary>Helpers that use the constructor as a person does.</summary>
Module Konstruktor
    Function Knopki(n As Integer) As runB
        Return Obj(Of runB)("Главное окно.Кнопки[" & n & "]")
    End Function

    Function Znachenie(name As String) As String
        Return CStr(Obj(Of runM)(name).Props.Value)
    End Function

    ''' <summary>Presses on the design surface, drags a frame and releases: a new button.</summary>
    Sub Narisovat(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Dim fon = Obj(Of runPb)("Главное окно.Фоновый рисунок")
        Mysh(fon, "OnMouseDown", x1, y1)
        Mysh(fon, "OnMouseMove", x2, y2)
        Mysh(fon, "OnMouseUp", x2, y2)
    End Sub

    ''' <summary>Presses a button and releases it where it was: the button is selected.</summary>
    Sub Vybrat(n As Integer)
        Mysh(Knopki(n), "OnMouseDown", 3, 3)
        Mysh(Knopki(n), "OnMouseUp", 3, 3)
    End Sub

    ''' <summary>
    ''' Moves and presses the real pointer with xdotool while the program takes its messages, so that
    ''' the window system delivers them.
    ''' </summary>
    Sub Ukazatel(actions As String)
        Dim p = Process.Start("xdotool", actions)
        ' The events that xdotool leaves are taken for half a second after it ends.
        Dim till = Date.MaxValue
        Do
            Application.DoEvents()
            If p.HasExited AndAlso till = Date.MaxValue Then till = Date.Now.AddSeconds(0.5)
        Loop While Date.Now < till
    End Sub

    ''' <summary>Clicks a menu item, button or label of the constructor by its unique name.</summary>
    Sub Klik(name As String)
        Dim o As Object = RunProj.GetObjFromUniqName(name)
        If TypeOf o Is ToolStripItem Then
            DirectCast(o, ToolStripItem).PerformClick()
        Else
            Podnyat(o, "OnClick", EventArgs.Empty)
        End If
    End Sub

    Function Tablica(name As String, row As Integer) As String
        Return CStr(Obj(Of runTl)("Главное окно." & name).Props.Itemvalue(row, 1))
    End Function
End Module

''' <summary>Answers the modal dialogs that the constructor opens, as a person would.</summary>
Module Dialogi
    ''' <summary>Does the action while the dialog window it opens is confirmed or cancelled with its own button.</summary>
    Sub OtvetitDialogu(act As Action, result As DialogResult)
        Dim seen As Integer = 0
        SOknom(act, Function(f)
                        If TypeOf f Is runF OrElse Not f.Visible Then Return False
                        ' A second, as a person takes: Mono's file dialog hangs when it is answered while
                        ' it still makes the thumbnails of the pictures in the folder.
                        seen += 1
                        If seen < 20 Then Return False
                        Dim b = TryCast(If(result = DialogResult.OK, f.AcceptButton, f.CancelButton), Button)
                        If b Is Nothing Then f.DialogResult = result Else b.PerformClick()
                        Return True
                    End Function)
    End Sub
End Module
