' Event handlers for a settings window and an interval dialog. Each one does nothing while
' RunProj.isINITIALIZATED is true; otherwise it opens a PropertysSobyt on entry and calls
' Zavershit before it returns. Handlers reach other controls through RunProj.GetObjFromUniqName
' using "window.control" names, and they set flags with the strings "Да" and "Нет" rather than
' Booleans. Together they keep the texture file name free of slashes and apostrophes, enable the
' texture controls from a checkbox, pick a background colour, build a slide list from a picture
' dialog, and show the stored interval as seconds.
Option Strict Off
Option Explicit On

Partial Module CodeAlg

    Private Sub Настройки_окна0Имя_текстуры_кнопки0_Textchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Имя_текстуры_кнопки0.TextChanged
        ' While isINITIALIZATED is true the handler returns before any PropertysSobyt exists, so
        ' Zavershit is never reached without a matching constructor call; every handler here uses
        ' the same guard.
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено

        Dim Sobyt As New PropertysSobyt(Настройки_окна0Имя_текстуры_кнопки0.MyObj, e, Nothing, "Изменение текста")

        ' Both characters are stripped through the shared "_Полезные объекты._Текст" helper, one
        ' Replaceall per character, so "a/b'c.png" ends as "abc.png".
        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "/", "")

        Sobyt.MyObj.obj.Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceall(Sobyt.MyObj.obj.Props.Text, "'", "")
        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0ОбзорТекстураКнопки0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0ОбзорТекстураКнопки0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0ОбзорТекстураКнопки0.MyObj, e, Nothing, "Клик")

        ' Showdialog opens the texture file dialog; its result is read back from Wascancel and
        ' Filename afterwards rather than returned.
        RunProj.GetObjFromUniqName("Настройки окна.Текстура кнопок").Props.Showdialog()

        ' UCase on both sides makes the comparison with "нет" ignore case, so the file name is
        ' copied only when the dialog reports it was not cancelled.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Текстура кнопок").Props.Wascancel) = UCase("нет")) Then

            RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Text = RunProj.GetObjFromUniqName("Настройки окна.Текстура кнопок").Props.Filename
        End If


        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0Использовать_текстуру0_Checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Использовать_текстуру0.CheckedChanged
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Использовать_текстуру0.MyObj, e, Nothing, "Изменение отметки")

        ' Checked is compared as text with "Да". Any other value, including an empty one, takes
        ' the Else branch and disables both controls.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Использовать текстуру").Props.Checked) = UCase("Да")) Then

            ' The name box and the browse button are always switched together, so neither can be
            ' used without the other.
            RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Enabled = "Да"

            RunProj.GetObjFromUniqName("Настройки окна.ОбзорТекстураКнопки").Props.Enabled = "Да"
        Else

            RunProj.GetObjFromUniqName("Настройки окна.Имя текстуры кнопки").Props.Enabled = "Нет"

            RunProj.GetObjFromUniqName("Настройки окна.ОбзорТекстураКнопки").Props.Enabled = "Нет"
        End If


        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0Изменить_цвет_фона0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Изменить_цвет_фона0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Изменить_цвет_фона0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("Настройки окна.Фоновый цвет").Props.Showdialog()
        ' As with the texture dialog, the preview square is updated only when the colour dialog
        ' was not cancelled; on cancel it keeps its previous colour.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Фоновый цвет").Props.Wascancel) = UCase("Нет")) Then

            RunProj.GetObjFromUniqName("Настройки окна.Квадратик фона").Props.Backcolor = RunProj.GetObjFromUniqName("Настройки окна.Фоновый цвет").Props.Dialogcolor
        End If


        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0Добавить_слайд0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Добавить_слайд0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Добавить_слайд0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("Настройки окна.Фоновый рисунок").Props.Showdialog()
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Настройки окна.Фоновый рисунок").Props.Wascancel) = UCase("Нет")) Then

            ' Any empty item is removed before the chosen file is added, so a blank entry does not
            ' remain beside real file names.
            RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsremove("")

            RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsadd(RunProj.GetObjFromUniqName("Настройки окна.Фоновый рисунок").Props.Filename)
        End If


        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0Удалить_слайд0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Удалить_слайд0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Удалить_слайд0.MyObj, e, Nothing, "Клик")

        ' With an empty list nothing is removed. Otherwise the item equal to Selecteditem is
        ' removed by value.
        If returnBoolean((RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemscount) <> 0) Then

            RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsremove(RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Selecteditem)
        End If


        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0Список_слайдов0_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Список_слайдов0.Created
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Список_слайдов0.MyObj, e, Nothing, "Создание")

        ' When the list is created it drops an empty item, the same cleanup that runs before each
        ' addition.
        RunProj.GetObjFromUniqName("Настройки окна.Список слайдов").Props.Itemsremove("")

        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Настройки_окна0Настройки_интервала0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Настройки_окна0Настройки_интервала0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Настройки_окна0Настройки_интервала0.MyObj, e, Nothing, "Клик")

        ' This is the reverse of the conversion in Интервал0Кнопка10_Click, so a stored 2500
        ' appears as 2.5 in the seconds box.
        RunProj.GetObjFromUniqName("Интервал.Количество секунд").Props.Text = ToDouble(RunProj.GetObjFromUniqName("Интервал.Память интервала").Props.Value) / ToDouble("1000")

        ' The interval window opens only after the seconds box has been filled, so it never shows
        ' a stale value.
        RunProj.GetObjFromUniqName("Интервал.Интервал").Props.Visible = "Да"
        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

    Private Sub Интервал0Кнопка10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Интервал0Кнопка10.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        'РазработчикДобавлено
        Dim Sobyt As New PropertysSobyt(Интервал0Кнопка10.MyObj, e, Nothing, "Клик")

        ' The seconds typed are kept in milliseconds, so 2.5 is stored as 2500; Save writes them into
        ' the slide setting.
        RunProj.GetObjFromUniqName("Интервал.Память интервала").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Интервал.Количество секунд").Props.Text) * ToDouble("1000")
        ' The window is hidden only after the new value has been stored, so reopening it through
        ' Настройки_интервала shows the figure just entered.
        RunProj.GetObjFromUniqName("Интервал.Интервал").Props.Visible = "Нет"
        Sobyt.Zavershit()

        'КонецРазработчикДобавлено
    End Sub

End Module
