' Handles a click on Главное_окно0Без_промедлений0 by applying the entries of "Главное
' окно.Предварительный список" to the button picked by "Номер кнопки" and showing them in column 1
' of "Таблица параметров кнопки". Entries are read by fixed keys ("0" to "10"), and each one goes
' through the "_Текст" Split helper with "=" and 2. The button's X and Y are stored in "XY" first,
' because the later steps read that value back.
Option Strict Off
Option Explicit On
Partial Module CodeAlg
    Public Sub Главное_окно0Без_промедлений0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Главное_окно0Без_промедлений0.Click
        ' Returns before Sobyt is created while RunProj.isINITIALIZATED is true, so nothing is
        ' changed and Zavershit is not called on that path.
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Без_промедлений0.MyObj, e, , "Клик")

        ' The target object name is built from the current "Номер кнопки" value, so a value of 3
        ' resolves "Главное окно.Кнопки[3]". The same lookup is repeated on the lines below.
        RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Cursor = _
RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("8"), "=", 2)

        ' Joins X and Y with a dash, so X=10 and Y=20 store "10-20".
        RunProj.GetObjFromUniqName("Главное окно.XY").Props.Value = RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.X & "-" & RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Y
        ' Must run after XY is set: the item "0" text inside that button's "Значение кнопки" is
        ' replaced with "position=10-20".
        RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Replaceone(RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Value, RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("0"), "position=" & RunProj.GetObjFromUniqName("Главное окно.XY").Props.Value)
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(0, 1) = RunProj.GetObjFromUniqName("Главное окно.XY").Props.Value
        ' Joins the split results of items "1" and "2" with "x".
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(1, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("1"), "=", 2) & "x" & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("2"), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(2, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("3"), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(3, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("4"), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(4, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("7"), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(5, 1) = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("8"), "=", 2)
        ' UCase on both sides makes the check ignore case; only a split result of "1" writes "да",
        ' and anything else writes "нет".
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Itemsitem("10"), "=", 2)) = UCase("1")) Then
            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(6, 1) = "да"
        Else
            RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Itemvalue(6, 1) = "нет"
        End If
        ' Called last to close the Sobyt created at the start of the handler.
        Sobyt.Zavershit()
    End Sub

End Module
