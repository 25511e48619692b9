' Drag-moves the main window by its background picture. MouseDown stores the press point in
' "Главное окно.координатаX" and "Главное окно.координатаY" and sets "Главное окно.Перемещение" to
' "Нажата". MouseMove shifts the window while that flag holds, and MouseUp and MouseEnter clear
' it. Each handler wraps its work in a PropertysSobyt and calls Zavershit on it at the end.
Partial Module CodeAlg

    Public Sub Главное_окно0Фоновый_рисунок0_Mousedown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseDown
        ' Whenever isINITIALIZATED is set, the handler returns before creating the event object,
        ' so no flag, coordinate or cursor changes.
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt = New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Нажатие кнопки мыши")

        ' A drag starts only when item 9 of the window settings, split on "=", yields neither "1"
        ' nor "2".
        If Not returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(9), "=", 2)) = UCase("1")) Then

            If Not returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(9), "=", 2)) = UCase("2")) Then

                RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = "Нажата"
                ' The press point is stored once and not updated while moving, so MouseMove
                ' measures every offset from it.
                RunProj.GetObjFromUniqName("Главное окно.координатаX").Props.Value = Sobyt.ParamyUp.Item(MyZnak + "МЫШЬ X")
                RunProj.GetObjFromUniqName("Главное окно.координатаY").Props.Value = Sobyt.ParamyUp.Item(MyZnak + "МЫШЬ Y")
                RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Cursor = "растянивание везде"

            End If
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Фоновый_рисунок0_Mouseup(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseUp
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt = New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Отжатие кнопки мыши")

        ' Release reads settings item 9, the border, as MouseDown does. When that value is "1" or
        ' "2", no drag was started, so the cursor and drag flag stay as they are.
        If Not returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(9), "=", 2)) = UCase("1")) Then

            If Not returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(9), "=", 2)) = UCase("2")) Then
                RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Cursor = "обычный"
                RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = ""
            End If
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Фоновый_рисунок0_Mousemove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseMove
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt = New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Движение курсора")

        ' Only the flag value "Нажата" lets movement through; the empty string set by MouseUp or
        ' MouseEnter stops it.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value) = UCase("Нажата")) Then
            ' The new X is the old X plus the current mouse X minus the stored press X. For
            ' example, a press at 10, the mouse now at 15 and the window at 200 move the window to
            ' 205. Y follows the same rule on the next line.
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.X = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.X) + (ToDouble(Sobyt.ParamyUp.Item(MyZnak + "МЫШЬ X")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.координатаX").Props.Value))
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Y = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Y) + (ToDouble(Sobyt.ParamyUp.Item(MyZnak + "МЫШЬ Y")) - ToDouble(RunProj.GetObjFromUniqName("Главное окно.координатаY").Props.Value))

        End If

        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Фоновый_рисунок0_Mouseenter(sender As Object, e As System.EventArgs) Handles Главное_окно0Фоновый_рисунок0.MouseEnter
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt = New PropertysSobyt(Главное_окно0Фоновый_рисунок0.MyObj, e, Nothing, "Наведение курсора")

        ' Entering the picture clears the drag flag, so MouseMove moves nothing until a new press.
        RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = ""

        Sobyt.Zavershit()
    End Sub

End Module
