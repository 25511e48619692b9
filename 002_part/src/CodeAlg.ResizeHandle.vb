Partial Module CodeAlg


    ''' <summary>
    ''' Shows the size label and sets its text to the stretch object's width and height, each minus
    ''' 2, joined by a semicolon. The label is placed 7 past the object's right and bottom edges.
    ''' For example, X=10, Y=20, Width=100 and Height=40 give the text "98;38" at 117,67.
    ''' </summary>
    Public Sub Главное_окно0Растяжка_кнопки0_Sizechanged(sender As Object, e As EventArgs) Handles Главное_окно0Растяжка_кнопки0.SizeChanged
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Растяжка_кнопки0.MyObj, e, Nothing, "Изменились размеры")
        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Visible = "Да"
        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Text = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width) - ToDouble("2") & ";" & ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height) - ToDouble("2")
        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.X = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X) + ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width) + ToDouble("7")
        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Y = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y) + ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height) + ToDouble("7")

        Sobyt.Zavershit()
    End Sub

    ''' <summary>
    ''' Forwards to the context-menu item 10 handler, passing that item as sender and Nothing as
    ''' event args.
    ''' </summary>
    Public Sub Главное_окно0Изменить_параметры_кнопки0_Click(sender As Object, e As EventArgs) Handles Главное_окно0Изменить_параметры_кнопки0.Click
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Изменить_параметры_кнопки0.MyObj, e, Nothing, "Клик")
        CodeAlg.Главное_окно0ПКМ_для_кнопок_Пункт10_Click(CodeAlg.Главное_окно0ПКМ_для_кнопок_Пункт10, Nothing)
        Sobyt.Zavershit()
    End Sub

    ''' <summary>
    ''' Forwards to the context-menu item 20 handler, passing that item as sender and Nothing as
    ''' event args.
    ''' </summary>
    Public Sub Главное_окно0Удалить_кнопку0_Click(sender As Object, e As EventArgs) Handles Главное_окно0Удалить_кнопку0.Click
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Удалить_кнопку0.MyObj, e, Nothing, "Клик")
        CodeAlg.Главное_окно0ПКМ_для_кнопок_Пункт20_Click(CodeAlg.Главное_окно0ПКМ_для_кнопок_Пункт20, Nothing)
        Sobyt.Zavershit()
    End Sub

    ''' <summary>
    ''' Clicking this label does the same as the change-parameters button: it calls the item 10
    ''' handler.
    ''' </summary>
    Public Sub Главное_окно0Надпись40_Click(sender As Object, e As EventArgs) Handles Главное_окно0Надпись40.Click
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Надпись40.MyObj, e, Nothing, "Клик")
        CodeAlg.Главное_окно0ПКМ_для_кнопок_Пункт10_Click(CodeAlg.Главное_окно0ПКМ_для_кнопок_Пункт10, Nothing)
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Справа_снизу0_Mousedown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Справа_снизу0.MouseDown
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Справа_снизу0.MyObj, e, Nothing, "Нажатие кнопки мыши")
        ' "Нажата" is the flag that MouseMove compares case-insensitively and that MouseUp clears.
        RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = "Нажата"
        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"
        ' The press point stored here is not updated during the drag, so every MouseMove offset is
        ' measured from it.
        RunProj.GetObjFromUniqName("Главное окно.координатаX").Props.Value = Sobyt.ParamyUp(MyZnak & "МЫШЬ X")
        RunProj.GetObjFromUniqName("Главное окно.координатаY").Props.Value = Sobyt.ParamyUp(MyZnak & "МЫШЬ Y")

        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Справа_снизу0_Mousemove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Справа_снизу0.MouseMove
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Справа_снизу0.MyObj, e, Nothing, "Движение курсора")

        ' Moves without a prior MouseDown on this handle leave everything unchanged.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value) = UCase("Нажата")) Then
            RunProj.GetObjFromUniqName("Главное окно.Таймер растяжки").Props.Enabled = "Да"
            ' The handle shifts by how far the cursor is from the press point. For example, with
            ' handle X 120, a press at mouse X 5 and a move reporting 9, X becomes 124.
            RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.X = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.X) + (ToDouble(Sobyt.ParamyUp(MyZnak & "МЫШЬ X")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.координатаX").Props.Value))
            RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Y = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Y) + (ToDouble(Sobyt.ParamyUp(MyZnak & "МЫШЬ Y")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.координатаY").Props.Value))
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Справа_снизу0_Mouseup(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Справа_снизу0.MouseUp
        If RunProj.isINITIALIZATED Then Exit Sub ' RunPROJ уже сделал исходное состояние !

        Dim Sobyt As New PropertysSobyt(Главное_окно0Справа_снизу0.MyObj, e, Nothing, "Отжатие кнопки мыши")
        ' Stopping the timer and clearing the flag makes later MouseMove events do nothing until
        ' the next press.
        RunProj.GetObjFromUniqName("Главное окно.Таймер растяжки").Props.Stop()
        RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = ""
        ' A release within 12 of the stretch object's left edge collapses Width to 20. With
        ' stretch X 50, a handle at X 62 or less sets Width to 20, while at 63 Width is left as
        ' is; the next line does the same for Y and Height.
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.X) <= ToDouble(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X) + 12)) Then RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width = 20
        If returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Y) <= ToDouble(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y) + 12)) Then RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height = 20

        ' Realigns the handle to the stretch object's bottom-right corner minus 1, so it sits on
        ' the edge whatever size resulted.
        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.X = ToDouble(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X) + ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width)) - ToDouble("1")
        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Y = ToDouble(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y) + ToDouble(RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height)) - ToDouble("1")

        ' Items 1 and 2 of the preliminary list are overwritten with the width and height of the
        ' button indexed by Номер кнопки, not those of the stretch object.
        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(1) = "width=" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Width
        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(2) = "height=" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Height

        ' The whole item list is stored as the value of the same indexed button.
        RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Value = RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items()

        ' Applies the change at once through the Без промедлений click handler, with Nothing as
        ' event args.
        CodeAlg.Главное_окно0Без_промедлений0_Click(Главное_окно0Без_промедлений0, Nothing)

        ' Restores the handle that MouseDown hid and hides the size label shown by SizeChanged.
        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Да"
        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Visible = "Нет"
        Sobyt.Zavershit()
    End Sub

End Module
