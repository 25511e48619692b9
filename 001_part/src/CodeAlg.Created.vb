Imports Microsoft.VisualBasic
Imports System
Imports System.IO.File
Imports System.String
Imports System.Diagnostics.Process
Imports Microsoft.Win32
Imports System.Drawing

Partial Module CodeAlg
    ''' <summary>
    ''' Runs once per window creation and does nothing once the project reports it has already
    ''' initialised.
    ''' </summary>
    Sub Главное_окно0Главное_окно0_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles Главное_окно0Главное_окно0.Created
        If RunProj.isINITIALIZATED = True Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Главное_окно0Главное_окно0.MyObj, e, Nothing, "Создание")
        ' The settings file has two sections separated by "<razryv>". The first is a list of
        ' window settings indexed 0 to 9: size, slideshow, button image, music, background colour,
        ' show mode, caption, picture, topmost flag and border. Most values are read as the text
        ' after "=".
        RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Items = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Openfile("\autorun.dll", "по умолчанию"), "<razryv>", 1)
        ' The second section is the button code, which is read by opening the same file again.
        RunProj.GetObjFromUniqName("Главное окно.Код кнопок").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Openfile("\autorun.dll", "по умолчанию"), "<razryv>", 2)
        ' Item 0 holds the size with "x" between the two numbers. The part before "x" becomes
        ' Width and the part after it becomes Height.
        RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Width = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem("0"), "x", 1), 1, RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Charslength(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem("0"), "x", 1)))
        RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Height = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Substring(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem("0"), "x", 2), 1, RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Charslength(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem("0"), "x", 2)))
        ' Each "/"-separated segment of the button code describes one button, so the number of
        ' segments sets how many buttons the loop below builds.
        RunProj.GetObjFromUniqName("Главное окно.Количество кнопок").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(RunProj.GetObjFromUniqName("Главное окно.Код кнопок").Props.Value, "/")
        ' This check is case-sensitive, so only a lowercase "no" turns music off. The file name is
        ' joined to the folder of "\autorun.exe", so it must be relative to that folder.
        If returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(3), "=", 2) <> "no") Then
            RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Getparent("\autorun.exe") & RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(3), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Прослушивание").Props.Openmovie(RunProj.GetObjFromUniqName("Главное окно.Главное значение").Props.Text)
        End If
        ' Border 1 gives a fixed window and 2 gives a fixed tool window. Anything else, including
        ' a missing value, gives no border.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(9), "=", 2)) = UCase("1")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Formborderstyle = "фиксированное окно"
        ElseIf returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(9), "=", 2)) = UCase("2")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Formborderstyle = "фиксированное окно инструментов"
        Else
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Formborderstyle = "Никакой"
        End If
        RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Backcolor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(4), "=", 2)
        ' This value is only read at the end of the handler, where "tranc" chooses a fade-in.
        RunProj.GetObjFromUniqName("Главное окно.Переменная").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(5), "=", 2)
        RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(6), "=", 2)
        ' When the slideshow is on, the picture value holds several entries joined by "<!>" and
        ' only the first is shown now. The timer interval is the part after "<!>" in item 1
        ' itself.
        If returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(1), "=", 2) <> "no") Then
            RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(7), "=", 2), "<!>", 1)
            RunProj.GetObjFromUniqName("Главное окно.Таймер слайдов").Props.Interval = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(1), "<!>", 2)
            RunProj.GetObjFromUniqName("Главное окно.Таймер слайдов").Props.Start()
        Else
            RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(7), "=", 2)
        End If
        ' When a button image is set, every button index up to 20 is restyled, not just the
        ' buttons that are built below.
        If returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(2), "=", 2) <> "no") Then
            While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Главное окно.ПодЦикл").Props.Value) <= ToDouble("20"))
                ' Processing pending messages keeps the window responsive while these loops run.
                System.Windows.Forms.Application.DoEvents()
                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.ПодЦикл").Props.Value & "]").Props.Flatstyle = "поднимающийся"
                RunProj.GetObjFromUniqName("Главное окно.ПодЦикл").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Главное окно.ПодЦикл").Props.Value) + ToDouble("1")
            End While
        End If
        ' This builds one button per segment. The button number is also its index in the
        ' "Кнопки[...]" names.
        While returnBoolean(ToDouble(RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value) <= ToDouble(RunProj.GetObjFromUniqName("Главное окно.Количество кнопок").Props.Value))
            System.Windows.Forms.Application.DoEvents()
            RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Items = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Код кнопок").Props.Value, "/", RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value)
            ' Field 0 holds the position as "X-Y". For example, "pos=120-40" gives X 120 and Y 40.
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.X = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("0"), "=", 2), "-", 1)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Y = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("0"), "=", 2), "-", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Width = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("1"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Height = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("2"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Text = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("3"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Fontfamily = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("4"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Forecolor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("5"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Fontsize = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("6"), "=", 2)
            ' The attribute and close-after-launch lists get one entry per button in build order.
            ' The registry loop below uses a list position as a button index, so this order must
            ' be kept.
            RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsadd(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("7"), "=", 2))
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Cursor = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("8"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Fontbold = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("9"), "=", 2)
            RunProj.GetObjFromUniqName("Главное окно.Закрытие после запуска у кнопок").Props.Itemsadd(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения кнопок").Props.Itemsitem("10"), "=", 2))
            If returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(2), "=", 2) <> "no") Then
                ' Setting the button image here also resets the restyling counter to 1.
                RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Backgroundimage = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(2), "=", 2)
                RunProj.GetObjFromUniqName("Главное окно.ПодЦикл").Props.Value = "1"
            End If
            RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value & "]").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value) + ToDouble("1")
        End While
        ' This loop ends only when the counter equals the number of attributes collected above.
        While returnBoolean(RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value <> RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemscount)
            System.Windows.Forms.Application.DoEvents()
            ' An attribute of the form "regedit'<key>" ties the button to a program path stored
            ' under that registry key. The prefix is matched without regard to case.
            If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value), "'", 1)) = UCase("regedit")) Then
                RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Атрибуты кнопок").Props.Itemsitem(RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value), "'", 2)
                ' If the key is missing, its text stays in place and is itself checked as a file
                ' path below.
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Existkey(RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value)) = UCase("Да")) Then
                    RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value = RunProj.GetObjFromUniqName("_Полезные объекты._Реестр").Props.Key(RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value)
                End If
                If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Файлы и папки").Props.Existfile(RunProj.GetObjFromUniqName("Главное окно.Проверка реестра").Props.Value)) = UCase("Нет")) Then
                    ' A button is disabled, not hidden, when the file it points to does not exist.
                    RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value & "]").Props.Enabled = "Нет"
                End If
            End If
            RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value = ToDouble(RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value) + ToDouble("1")
        End While
        ' The counter is left at 1 rather than at the attribute count reached above.
        RunProj.GetObjFromUniqName("Главное окно.ПодЦикл2").Props.Value = "1"
        RunProj.GetObjFromUniqName("Главное окно.Секундомер реестра").Props.Start()
        If returnBoolean(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem("3"), "=", 2) <> "no") Then
            ' Item 3 is checked a second time, so music opened above plays only after the buttons
            ' are ready.
            RunProj.GetObjFromUniqName("Главное окно.Прослушивание").Props.Playmovie()
        End If
        ' The window is topmost by default. Only "no" in item 8, in any case, turns that off.
        RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.TopMost = "Да"
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(8), "=", 2)) = UCase("no")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.TopMost = "Нет"
        End If
        ' With "tranc" the window is shown first and the timer raises its opacity. Any other value
        ' shows it fully opaque at once.
        If returnBoolean(UCase(RunProj.GetObjFromUniqName("Главное окно.Переменная").Props.Value) = UCase("tranc")) Then
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Главное окно.Таймер прозрачности").Props.Start()
        Else
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Visible = "Да"
            RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Opacity = 100
        End If
        Sobyt.Zavershit()
    End Sub
End Module
