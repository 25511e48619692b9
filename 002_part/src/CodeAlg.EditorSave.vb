Imports System.Drawing
Imports System.Runtime.InteropServices

Partial Module CodeAlg
    ''' <summary>
    ''' Turns the editor's action fields and its preview button into one comma-joined string of
    ''' key=value entries. It stores that string as the chosen main-window button's value, hides the
    ''' editor, and then copies the visible properties back onto that button.
    ''' </summary>
    Public Sub Редактор_кнопок0Сохранить_изменения_в_кнопке0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Редактор_кнопок0Сохранить_изменения_в_кнопке0.Click
        ' Nothing runs while RunProj.isINITIALIZATED is true, so Sobyt is never created in that
        ' case.
        If RunProj.isINITIALIZATED Then Return
        ' Past the guard there is no early return, so every path reaches Sobyt.Zavershit at the
        ' end.
        Dim Sobyt As New PropertysSobyt(Редактор_кнопок0Сохранить_изменения_в_кнопке0.MyObj, e, Nothing, "Клик")

        ' The selected index is compared as text, so "0" to "4" pick the action. Any other index
        ' leaves Алгоритм действия as it was, and that earlier value gets saved.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex) = UCase("0")) Then
            ' Within action 0, the registry checkbox picks the prefix: "Да" in any case gives
            ' "regedit'", and any other value gives "open'".
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Использование реестра").Props.Checked) = UCase("Да")) Then
                ' The action kind and its argument are separated by an apostrophe, as in
                ' "open'C:\dir".
                RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value = "regedit'" & RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text
            Else
                ' With the default path set by the mode toggle, this stores "open'\setup.exe".
                RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value = "open'" & RunProj.GetObjFromUniqName("Редактор кнопок.Путь к файлу или папке").Props.Text
            End If
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex) = UCase("1")) Then
            ' The address text is appended exactly as typed, so "go'" followed by an empty address
            ' is stored if the field is blank.
            RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value = "go'" & RunProj.GetObjFromUniqName("Редактор кнопок.Адрес").Props.Text
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex) = UCase("2")) Then
            ' The title and text are joined with "-", giving "msg'Title-Text".
            RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value = "msg'" & RunProj.GetObjFromUniqName("Редактор кнопок.Заголовок сообщения").Props.Text & "-" & RunProj.GetObjFromUniqName("Редактор кнопок.Текст сообщения").Props.Text
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex) = UCase("3")) Then
            ' "exit" and "no" take no argument, so they carry no apostrophe separator.
            RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value = "exit"
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.Список действий").Props.Selectedindex) = UCase("4")) Then
            RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value = "no"
        End If

        ' The entry order sets the indices read back below: 0 position, 1 width, 2 height, 3 text,
        ' 4 text_style, 5 text_color, 6 text_size, 7 open_options, 8 cursor, 9 ж. Position uses
        ' the main-window button's X and Y joined by "-", so X 10 and Y 20 give "position=10-20".
        ' The text and open_options entries are wrapped in double quotes, key included.
        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = "position=" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.X & "-" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Y & "," & "width=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Width & "," & _
        "height=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Height & "," & """text=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Text & """," & "text_style=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontfamily & "," & "text_color=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Forecolor & "," & _
        "text_size=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontsize & "," & """open_options=" & RunProj.GetObjFromUniqName("Редактор кнопок.Алгоритм действия").Props.Value & """," & "cursor=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Cursor & "," & "ж=" & RunProj.GetObjFromUniqName("Редактор кнопок.Тестовая кнопка").Props.Fontbold & ","
        ' The ВПВД checkbox counts as set only when its text is "Да", ignoring case.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Редактор кнопок.ВПВД").Props.Checked) = UCase("Да")) Then
            ' Set after the list is built, as entry 10 following ж at 9.
            RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(10) = "close_after_start=1"
        Else
            ' Any other checkbox value, including empty, writes 0.
            RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem(10) = "close_after_start=0"
        End If
        ' The whole list becomes the stored value of the button chosen by Номер кнопки для
        ' сохранения, before the editor is hidden and the button redrawn.
        RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Value = RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items
        ' The editor is hidden the same way the Cancel handler does it, but only after the value
        ' has been stored.
        RunProj.GetObjFromUniqName("Редактор кнопок.Редактор кнопок").Props.Visible = "Нет"
        ' Each property is read back from the list by index and split on "=". Position (0) and
        ' open_options (7) are skipped, because position came from this button and the action
        ' lives only in the stored value.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Width = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("1"), "=", 2)
        ' Indices here are passed as text ("1"), while the close_after_start entry above was
        ' written with the number 10. Each reads the part of the entry after "=", so "width=120"
        ' gives 120.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Height = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("2"), "=", 2)
        ' Entry 3 is the quoted text entry, so the button text comes from the same string that was
        ' just stored.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("3"), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Fontfamily = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("4"), "=", 2)
        ' Entry 5 holds the colour copied from the preview button, which the colour dialog handler
        ' sets only when the dialog was not cancelled.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Forecolor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("5"), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Fontsize = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("6"), "=", 2)
        ' Index 8 follows the skipped open_options at 7, so the cursor is either "рука" or
        ' "обычный", as set by the cursor selector.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Cursor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("8"), "=", 2)
        ' Entry 9 is the ж entry that carries the preview button's Fontbold value.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Редактор кнопок.Номер кнопки для сохранения").Props.Value & "]").Props.Fontbold = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("9"), "=", 2)
        ' Runs after all property copies, so the event is completed only once the main-window
        ' button shows the saved values.
        Sobyt.Zavershit()
    End Sub
End Module
