' Handles a click on item 20 of the buttons' context menu by hiding the button whose number is
' stored in "Главное окно.Номер кнопки", updating the two lists that track buttons, then clearing
' that number and hiding two related elements.
Partial Module CodeAlg
#Region "Свои 'переменные' для алгоритмов"

#End Region

#Region "Ветви алгоритмов"
    Sub Главное_окно0ПКМ_для_кнопок_Пункт20_Click(sender As Object, e As System.EventArgs) Handles Главное_окно0ПКМ_для_кнопок_Пункт20.Click
        If RunProj.isINITIALIZATED Then Exit Sub 'Прерывание инициализации

        Dim Sobyt As New PropertysSobyt(Главное_окно0ПКМ_для_кнопок_Пункт20.MyObj, e, Nothing, "Клик")
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Visible = "Нет"
        RunProj.GetObjFromUniqName("Главное окно.История создания кнопок").Props.Itemsremove(RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value)
        ' The stored number is one-based while the list index is zero-based: a stored "3" sets
        ' item 2 to "нет".
        RunProj.GetObjFromUniqName("Главное окно.Видимые кнопки").Props.Itemsitem(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value) - ToDouble("1")) = "нет"
        ' This must stay after the three lines above, because each of them reads this value before
        ' it is cleared.
        RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value = ""
        RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Нет"
        RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"
        Sobyt.Zavershit()
    End Sub


#End Region

End Module
