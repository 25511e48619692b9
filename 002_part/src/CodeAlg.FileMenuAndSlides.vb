' Event handlers for a main window's file menu, its button-creation history and a slide scroller.
' Every handler exits at once when RunProj.isINITIALIZATED is true; otherwise it does its work
' between constructing a PropertysSobyt with an event name and calling Zavershit on it. All shared
' state lives in named objects fetched through RunProj.GetObjFromUniqName, whose properties hold
' text such as "Да"/"Нет" or numbers. The reset item clears and hides buttons through a stored
' counter and empties lists, two menu items forward to the right-click menu handlers, and the
' slide arrows move the scroller's selection, whose change sets the background image.
Partial Module CodeAlg

    Public Sub Главное_окно0История_создания_кнопок0_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0История_создания_кнопок0.Created
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0История_создания_кнопок0.MyObj, e, Nothing, "Создание")

        ' Itemsremove is called with an empty string here. The reset handler makes the same call
        ' right after emptying this list, so creation and reset treat the list alike.
        RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsremove("")

        Sobyt.Zavershit()
    End Sub

    ''' <summary>
    ''' Menu items 1 and 2 are enabled on each hover, not once. This lets them follow the current
    ''' "Номер кнопки" value, which the reset handler clears.
    ''' </summary>
    Public Sub Главное_окно0МенюФайл_Пункт60_Mouseenter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0МенюФайл_Пункт60.MouseEnter
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт60.MyObj, e, Nothing, "Наведение курсора")

        ' The test is on the text value. "" disables both items, and any other text, including
        ' "0", enables them.
        If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value <> "") Then
            RunProj.GetObjFromUniqName("Главное окно.МенюФайл Пункт1").Props.Enabled = "Да"
            RunProj.GetObjFromUniqName("Главное окно.МенюФайл Пункт2").Props.Enabled = "Да"
        Else
            RunProj.GetObjFromUniqName("Главное окно.МенюФайл Пункт1").Props.Enabled = "Нет"
            RunProj.GetObjFromUniqName("Главное окно.МенюФайл Пункт2").Props.Enabled = "Нет"
        End If

        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0МенюФайл_Пункт30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0МенюФайл_Пункт30.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт30.MyObj, e, Nothing, "Клик")

        ' Runs from the stored counter and stops only when its text equals "21", so the counter
        ' has to land on exactly "21". Starting from "1", it clears and hides buttons 1 to 20.
        While returnBoolean(RunProj.GetObjFromUniqName("Главное окно.ЦиклУдаленияНомерКнопки").Props.Value <> "21")
            ' DoEvents lets pending window messages run between iterations, so the window keeps
            ' responding while the twenty buttons are processed.
            Application.DoEvents()

            ' The counter text is spliced into the object names. A counter of "5" addresses
            ' "Значение кнопки[5]" here and "Кнопки[5]" on the next line.
            RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Главное окно.ЦиклУдаленияНомерКнопки").Props.Value & "]").Props.Value = ""
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.ЦиклУдаленияНомерКнопки").Props.Value & "]").Props.Visible = "Нет"
            RunProj.GetObjFromUniqName("Главное окно.ЦиклУдаленияНомерКнопки").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Главное окно.ЦиклУдаленияНомерКнопки").Props.Value) + ToDouble("1")
        End While

        RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = ""
        RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Items = ""
        RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsremove("")

        ' Together with the cleared lists, this zero returns the creation state to its starting
        ' values.
        RunProj.GetObjFromUniqName("Главное окно.Последняя созданная кнопка").Props.Value = "0"
        ' The loop leaves the counter at "21", so it goes back to "1" here. Otherwise the next
        ' reset would skip the loop entirely.
        RunProj.GetObjFromUniqName("Главное окно.ЦиклУдаленияНомерКнопки").Props.Value = "1"
        ' Emptying this value means the next hover over "МенюФайл Пункт6" disables menu items 1
        ' and 2.
        RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value = ""

        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"

        RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Visible = "Нет"
        RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Нет"
        ' The visibility list is rebuilt as quoted "нет" entries joined by ", ". This matches the
        ' buttons the loop above has just hidden.
        RunProj.GetObjFromUniqName("Главное окно.Видимые кнопки").Props.Items = Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34) & ", " & Chr(34) & "нет" & Chr(34)
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0МенюФайл_Пункт20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0МенюФайл_Пункт20.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт20.MyObj, e, Nothing, "Клик")

        ' The sender passed is the right-click menu's Пункт2 object, and e is Nothing, so that
        ' handler runs as if its own item had been clicked.
        Call Главное_окно0ПКМ_для_кнопок_Пункт20_Click(Главное_окно0ПКМ_для_кнопок_Пункт20, Nothing)
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0МенюФайл_Пункт10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0МенюФайл_Пункт10.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0МенюФайл_Пункт10.MyObj, e, Nothing, "Клик")

        ' This item forwards the same way, to the right-click menu's Пункт1 handler.
        Call Главное_окно0ПКМ_для_кнопок_Пункт10_Click(Главное_окно0ПКМ_для_кнопок_Пункт10, Nothing)
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Слайд_влево0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Слайд_влево0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Слайд_влево0.MyObj, e, Nothing, "Клик")

        ' Index "0" is the first slide, so stepping left stops there. For example, index 3 becomes
        ' 2, and 0 stays 0.
        If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selectedindex <> "0") Then
            RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selectedindex = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selectedindex) - ToDouble("1")
        End If

        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Слайд_вправо0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Слайд_вправо0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Слайд_вправо0.MyObj, e, Nothing, "Клик")

        ' The last valid index is Itemscount minus 1. With 5 items, index 4 stays put, while index
        ' 2 becomes 3.
        If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selectedindex <> ToDouble(RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Itemscount) - ToDouble("1")) Then
            RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selectedindex = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selectedindex) + ToDouble("1")
        End If

        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Слайды_прокрутки0_Selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Слайды_прокрутки0.SelectedIndexChanged
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Слайды_прокрутки0.MyObj, e, Nothing, "Изменение выбранной записи")

        ' An empty selected item leaves the current background image unchanged. Otherwise the
        ' selected item's text is assigned directly as the image.
        If returnBoolean(RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selecteditem <> "") Then
            RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Selecteditem
        End If
        Sobyt.Zavershit()
    End Sub

    Public Sub Главное_окно0Слайды_прокрутки0_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Слайды_прокрутки0.Created
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Слайды_прокрутки0.MyObj, e, Nothing, "Создание")

        ' As with the history list, Itemsremove is called with an empty string when the scroller
        ' is created.
        RunProj.GetObjFromUniqName("Главное окно.Слайды прокрутки").Props.Itemsremove("")

        Sobyt.Zavershit()
    End Sub

End Module
