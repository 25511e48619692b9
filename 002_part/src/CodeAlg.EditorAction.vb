' Handles a selection change in the button editor's action list. The selected item is compared,
' ignoring case, with the list's items at indices "0" to "4", and the first match chooses which
' single panel stays visible while the other three are hidden. The same branch also sets the
' enabled state of ВПВД. The handler is skipped while RunProj.isINITIALIZATED is true. Otherwise a
' PropertysSobyt is opened at the start and closed with Zavershit at the end.
Partial Module CodeAlg

    'Событие изменения в выпадающем списке типа операций
    Sub Редактор_кнопок0Список_действий0_Selectedindexchanged(ByVal sender As Object, ByVal e As EventArgs) Handles Редактор_кнопок0Список_действий0.SelectedIndexChanged
        ' This exit comes before Sobyt is created, so no event is opened here and none has to be
        ' closed.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' Opens the event record for this change. It is paired with Sobyt.Zavershit at the end of
        ' the method.
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Список_действий0.MyObj, e, Nothing, "Изменение выбранной записи")
        ' Each branch looks the list up again by its unique name and compares both sides after
        ' UCase, so "abc" matches "ABC". If two items have the same text, the earlier index wins.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selecteditem) = UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Itemsitem("0"))) Then

            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия ссылки").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель показа сообщения").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Пустая панель").Props.Visible = "Нет"
            ' The other panels are hidden first and the chosen one is shown last, so each branch
            ' ends with one visible panel.
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия файлов").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Enabled = "Да"
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selecteditem) = UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Itemsitem("1"))) Then

            RunProj.GetObjFromUniqName("Редактор кнопок.Панель показа сообщения").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Пустая панель").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия файлов").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия ссылки").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Enabled = "Да"
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selecteditem) = UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Itemsitem("2"))) Then

            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия ссылки").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Пустая панель").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия файлов").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель показа сообщения").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Enabled = "Да"
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selecteditem) = UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Itemsitem("3"))) Then

            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия ссылки").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель показа сообщения").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия файлов").Props.Visible = "Нет"
            ' Indices "3" and "4" show the same empty panel. They differ only in how ВПВД is
            ' treated.
            RunProj.GetObjFromUniqName("Редактор кнопок.Пустая панель").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Enabled = "Да"
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selecteditem) = UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Itemsitem("4"))) Then

            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия ссылки").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель показа сообщения").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Панель открытия файлов").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.Пустая панель").Props.Visible = "Да"
            ' The check is cleared and then the control is disabled, so it is left disabled and
            ' unchecked. The other branches enable it again but do not restore the check.
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Checked = "Нет"
            RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Enabled = "Нет"
        End If
        ' This runs even when no index matched, in which case no panel visibility is changed.
        Sobyt.Zavershit()
    End Sub
End Module
