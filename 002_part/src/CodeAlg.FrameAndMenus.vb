' Event handlers for forms of the running project, each turning a control event into property
' writes on other objects. Every handler first returns if RunProj.isINITIALIZATED is true. It then
' creates a PropertysSobyt from the sender's MyObj, the event args and an event label, and does
' its work on objects found by unique names of the form "form.object" or "form.object[index]". It
' ends with Zavershit. The "Фоновый рисунок" mouse handlers share state: MouseDown stores an
' anchor point in "Растяжка кнопки" and sets "Кнопка Нажата" to "Да", which MouseMove reads to
' decide whether to resize.
Partial Module CodeAlg

    ''' <summary>
    ''' Four ChangedValue handlers follow with the same body for controls 17 to 20; only the Handles
    ''' target differs.
    ''' </summary>
    Sub Главное_окно0Значение_кнопки17_Changedvalue(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0Значение_кнопки17.ChangedValue
        ' While the flag is true the handler exits before creating the event object, so property
        ' changes made during initialization trigger nothing.
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Значение_кнопки17.MyObj, e, Nothing, "Изменилось значение")

        ' The source name is built from the Index of the sender's object, e.g. Index 18 gives
        ' "Главное окно.Значение кнопки[18]", so the list receives the Value of whichever array
        ' element raised the event.
        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Value

        Sobyt.Zavershit()
    End Sub
    Sub Главное_окно0Значение_кнопки18_Changedvalue(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0Значение_кнопки18.ChangedValue
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Значение_кнопки18.MyObj, e, Nothing, "Изменилось значение")

        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Value

        Sobyt.Zavershit()
    End Sub
    Sub Главное_окно0Значение_кнопки19_Changedvalue(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0Значение_кнопки19.ChangedValue
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Значение_кнопки19.MyObj, e, Nothing, "Изменилось значение")

        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Value

        Sobyt.Zavershit()
    End Sub
    Sub Главное_окно0Значение_кнопки20_Changedvalue(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0Значение_кнопки20.ChangedValue
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Значение_кнопки20.MyObj, e, Nothing, "Изменилось значение")

        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Value

        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' Menu and button clicks only set a form object's Visible property, using the strings "Да" and
    ''' "Нет" rather than booleans.
    ''' </summary>
    Sub Главное_окно0МенюНастройкиОкна0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0МенюНастройкиОкна0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюНастройкиОкна0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("Настройки окна.Настройки окна").Props.Visible = "Да"

        Sobyt.Zavershit()
    End Sub
    Sub Главное_окно0О_программе0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Главное_окно0О_программе0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0О_программе0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("О программе.О программе").Props.Visible = "Да"

        Sobyt.Zavershit()
    End Sub
    Sub О_программе0Кнопка10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles О_программе0Кнопка10.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(О_программе0Кнопка10.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("О программе.О программе").Props.Visible = "Нет"

        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' On press the mouse position becomes the anchor of "Растяжка кнопки", the cursor switches to
    ''' "пересечение" and "Справа снизу" is hidden.
    ''' </summary>
    Sub Главное_окно0Фоновый_рисунок0_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseDown
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Нажатие кнопки мыши")

        ' MouseMove measures width and height from this X and Y, so they must stay fixed while the
        ' button is held.
        RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X = Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ X")
        RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y = Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ Y")
        RunProj.GetObjFromUniqName("Главное окно.Кнопка Нажата").Props.Value = "Да"
        RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Cursor = "пересечение"
        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"
        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' The coordinates are always written as "X;Y" to the text object; resizing happens only while
    ''' "Кнопка Нажата" holds "Да".
    ''' </summary>
    Sub Главное_окно0Фоновый_рисунок0_Mousemove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseMove
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Движение курсора")

        RunProj.GetObjFromUniqName("Главное окно.X И Y мыши").Props.Text = Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ X") & ";" & Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ Y")
        ' The comparison is case-insensitive because both sides pass through UCase.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Кнопка Нажата").Props.Value) = UCase("Да")) Then
            RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Да"
            ' Width is set only when the cursor is at least 22 right of the anchor: anchor X 100
            ' and mouse X 130 give width 30, while mouse X 115 (difference 15) or any point left
            ' of the anchor leaves the previous width untouched.
            If returnBoolean((ToDouble(Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ X")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X)) >= ToDouble("22")) Then RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width = ToDouble(Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ X")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X)
            ' Height follows the same rule against the anchor Y, so the two dimensions update
            ' independently of each other.
            If returnBoolean((ToDouble(Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ Y")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y)) >= ToDouble("22")) Then RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height = ToDouble(Sobyt.ParamyUp(MyZnak & _
            "МЫШЬ Y")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y)
        End If
        ' Every handler pairs the PropertysSobyt constructor with this call at its end.
        Sobyt.Zavershit()
    End Sub

End Module
