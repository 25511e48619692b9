Imports System.Globalization.CultureInfo
Imports Microsoft.Win32

Partial Module CodeAlg
#Region "подпрограммы"
    ''' <summary>
    ''' Timer tick handler that walks the button attribute list and enables or disables each button
    ''' whose attribute names "regedit", depending on whether the path it points to exists as a
    ''' file.
    ''' </summary>
    Public Sub Главное_окно0Секундомер_реестра0_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Секундомер_реестра0.Tick
        ' While the project reports itself initialised, the tick does nothing.
        If peremens.RunProj.isINITIALIZATED = True Then
        Else
            Dim Sobyt As PropertysSobyt = New PropertysSobyt(Главное_окно0Секундомер_реестра0.MyObj, e, Nothing, "Тикнул")


            ' The loop stops as soon as the counter in ПодЦикл2 equals Itemscount of the attribute
            ' list, so the item at that index is never examined. Values are compared as stored,
            ' with no numeric conversion.
            While peremens.returnBoolean(peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value <> peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemscount)
                ' Lets the UI process pending messages between items, since the whole walk runs
                ' inside one tick.
                Application.DoEvents()
                ' Splits the current attribute item on apostrophes and compares field 1 with
                ' "regedit" case-insensitively.
                If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value), "'", 1)) = UCase("regedit")) Then
                    peremens.RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value), "'", 2)
                    ' If the text in field 2 exists as a registry key, it is replaced by that
                    ' key's value before the file check.
                    If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Existkey(peremens.RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value)) = UCase("Да")) Then
                        peremens.RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value = peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(peremens.RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value)
                    End If
                    ' A missing file sets the button numbered by the counter to disabled ("Нет");
                    ' otherwise it is enabled.
                    If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Existfile(peremens.RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value)) = UCase("Нет")) Then
                        peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value & "]").Props.Enabled = "Нет"
                    Else
                        peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value & "]").Props.Enabled = "Да"
                    End If
                End If
                ' The counter is converted to Double, so string or numeric storage both advance it
                ' by one.
                peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value) + peremens.ToDouble("1")
            End While
            ' Resets the counter so the next tick scans again from 1.
            peremens.RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value = "1"
            Sobyt.Zavershit()
        End If
    End Sub

#End Region
#Region "ФУНКЦИИ"
#End Region


End Module
Public Structure MySplitStruct

    Dim splity() As String
    Dim texty() As String
    Dim indexy() As Integer
    'задает пустую переменнуюю

    Public Sub New(ByVal splits() As String, ByVal texts() As String)
        ' Leaves indexy as Nothing.
        With Me
            .splity = splits
            .texty = texts
        End With
    End Sub
    'перегрузка для Indexof
    Public Sub New(ByVal nennuzhnaya_peremennaya As Boolean, ByVal ParamArray texts() As String)
        With Me
            .texty = texts
            ReDim .indexy(0)
            .indexy(0) = 0
        End With
    End Sub
    'перегрузка для Remove
    Public Sub New(ByVal splits() As String, ByVal texts() As String, ByVal indexs() As Integer)
        With Me
            .splity = splits
            .texty = texts
            .indexy = indexs
        End With
    End Sub
    'перегрузка для split
    Public Sub New(ByVal texts As String)
        With Me
            ReDim .splity(0)
            ' Integer 0 is implicitly converted to a string in a String array.
            .splity(0) = 0
            ReDim .texty(0)
            .texty(0) = texts
            ReDim .indexy(0)
            .indexy(0) = 0
        End With
    End Sub
End Structure
