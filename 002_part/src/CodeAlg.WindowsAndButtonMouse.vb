' Event handlers for the runtime's windows, wired with Handles to forms, text boxes, a timer, a
' link box and eleven buttons. Each window gets the same Disposed and FormClosing pair, and they
' share the peremens2.proj.isCLOSING flag so that a shutdown can pass through. The main-window
' handlers reach other objects by unique name through peremens.RunProj.GetObjFromUniqName. They do
' their work between creating a PropertysSobyt and calling its Zavershit. The button handlers form
' a press, move and release sequence that shares state through the 'Перемещение', 'координатаX'
' and 'координатаY' objects.
Partial Module CodeAlg

''' <summary>
''' Runs when the main window is disposed. The whole application is taken down only when MainForm
''' reads as yes through DaOrNet; otherwise the disposal changes nothing here.
''' </summary>
Public Sub Главное_окно0Главное_окно0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles Главное_окно0Главное_окно0.Disposed
If peremens.DaOrNet(Главное_окно0Главное_окно0.Props.MainForm) Then
' The flag is raised before Exit, so FormClosing handlers that fire during the shutdown take their
' exit branch instead of cancelling and hiding.
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
''' <summary>
''' Decides each close request for the main window in one of three ways. ForbidClose blocks the
''' close outright. A main form, or a shutdown already under way, hides the window and exits. Any
''' other window is hidden and its close is cancelled.
''' </summary>
Public Sub Главное_окно0Главное_окно0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles Главное_окно0Главное_окно0.FormClosing
' ForbidClose is checked before isCLOSING, so a window with it set cancels its close even while
' the application is shutting down.
If peremens.DaOrNet(Главное_окно0Главное_окно0.Props.ForbidClose) Then
e.Cancel = True
Else
' MainForm is matched against the translated word for 'Да' with both sides upper-cased, so the
' match ignores letter case.
If (UCase(Главное_окно0Главное_окно0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
Главное_окно0Главное_окно0.Hide()
System.Windows.Forms.Application.Exit()
Else
' Because the close is cancelled, the form stays alive and undisposed, and Hide only takes it off
' screen. It can be shown again later with its state intact, and its Disposed handler does not run
' on this path.
e.Cancel = True
Главное_окно0Главное_окно0.Hide()
End If
End If
End Sub
''' <summary>
''' Adds one to IntervalCount on each Tick, so readers of that property see how many ticks have
''' passed since it was last set.
''' </summary>
Public Sub Главное_окно0Таймер_растяжки0_TickNado(sender As Object, _
e As System.EventArgs) _
Handles Главное_окно0Таймер_растяжки0.Tick
Главное_окно0Таймер_растяжки0.Props.IntervalCount += 1
End Sub

''' <summary>
''' The same disposal rule as for the main window, applied to 'Редактор кнопок'.
''' </summary>
Public Sub Редактор_кнопок0Редактор_кнопок0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles Редактор_кнопок0Редактор_кнопок0.Disposed
If peremens.DaOrNet(Редактор_кнопок0Редактор_кнопок0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
''' <summary>
''' The same three-way close decision as the main window: ForbidClose cancels, a main form or a
''' running shutdown exits, and any other window is hidden.
''' </summary>
Public Sub Редактор_кнопок0Редактор_кнопок0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles Редактор_кнопок0Редактор_кнопок0.FormClosing
If peremens.DaOrNet(Редактор_кнопок0Редактор_кнопок0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(Редактор_кнопок0Редактор_кнопок0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
Редактор_кнопок0Редактор_кнопок0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
Редактор_кнопок0Редактор_кнопок0.Hide()
End If
End If
End Sub
''' <summary>
''' Handled is set to TextBoxAllow's result, so a True return stops WinForms from putting the typed
''' character into the box. Each text-box KeyPress handler below uses the same filter.
''' </summary>
Public Sub Редактор_кнопок0Текст_кнопки0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Текст_кнопки0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Редактор_кнопок0Высота0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Высота0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Редактор_кнопок0Путь_к_файлу_или_папке0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Путь_к_файлу_или_папке0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Редактор_кнопок0Адрес0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Адрес0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Редактор_кнопок0Заголовок_сообщения0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Заголовок_сообщения0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Редактор_кнопок0Текст_сообщения0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Текст_сообщения0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Редактор_кнопок0Ширина0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Редактор_кнопок0Ширина0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub

''' <summary>
''' The same disposal rule, applied to 'Настройки окна'.
''' </summary>
Public Sub Настройки_окна0Настройки_окна0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles Настройки_окна0Настройки_окна0.Disposed
If peremens.DaOrNet(Настройки_окна0Настройки_окна0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
''' <summary>
''' The same close decision as the other windows, for 'Настройки окна'.
''' </summary>
Public Sub Настройки_окна0Настройки_окна0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles Настройки_окна0Настройки_окна0.FormClosing
If peremens.DaOrNet(Настройки_окна0Настройки_окна0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(Настройки_окна0Настройки_окна0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
Настройки_окна0Настройки_окна0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
Настройки_окна0Настройки_окна0.Hide()
End If
End If
End Sub
''' <summary>
''' Each text box of this window passes its keys through TextBoxAllow, like the editor's boxes.
''' </summary>
Public Sub Настройки_окна0ТекстПрограммы0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Настройки_окна0ТекстПрограммы0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Настройки_окна0Имя_фонового_рисунка0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Настройки_окна0Имя_фонового_рисунка0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Настройки_окна0Имя_фонового_трека0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Настройки_окна0Имя_фонового_трека0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub
Public Sub Настройки_окна0Имя_текстуры_кнопки0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Настройки_окна0Имя_текстуры_кнопки0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub

''' <summary>
''' The same disposal rule, applied to 'Компиляция'.
''' </summary>
Public Sub Компиляция0Компиляция0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles Компиляция0Компиляция0.Disposed
If peremens.DaOrNet(Компиляция0Компиляция0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
Public Sub Компиляция0Компиляция0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles Компиляция0Компиляция0.FormClosing
If peremens.DaOrNet(Компиляция0Компиляция0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(Компиляция0Компиляция0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
Компиляция0Компиляция0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
Компиляция0Компиляция0.Hide()
End If
End If
End Sub
Public Sub Компиляция0Текстовый_документ10_LinkClickedNado(sender As Object, _
e As System.Windows.Forms.LinkClickedEventArgs) _
Handles Компиляция0Текстовый_документ10.LinkClicked
' The clicked link's text is handed to GoInternetLink only when the box's InternetLink property
' reads as yes; otherwise a click does nothing.
If peremens.DaOrNet(Компиляция0Текстовый_документ10.Props.InternetLink) Then
Компиляция0Текстовый_документ10.Props.GoInternetLink(e.LinkText)
End If
End Sub

''' <summary>
''' 'Распаковка' gets the same disposal and close pair as the other windows.
''' </summary>
Public Sub Распаковка0Распаковка0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles Распаковка0Распаковка0.Disposed
If peremens.DaOrNet(Распаковка0Распаковка0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
Public Sub Распаковка0Распаковка0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles Распаковка0Распаковка0.FormClosing
If peremens.DaOrNet(Распаковка0Распаковка0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(Распаковка0Распаковка0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
Распаковка0Распаковка0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
Распаковка0Распаковка0.Hide()
End If
End If
End Sub

''' <summary>
''' 'О программе' gets the same disposal and close pair as the other windows.
''' </summary>
Public Sub О_программе0О_программе0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles О_программе0О_программе0.Disposed
If peremens.DaOrNet(О_программе0О_программе0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
Public Sub О_программе0О_программе0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles О_программе0О_программе0.FormClosing
If peremens.DaOrNet(О_программе0О_программе0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(О_программе0О_программе0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
О_программе0О_программе0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
О_программе0О_программе0.Hide()
End If
End If
End Sub

''' <summary>
''' 'Интервал' gets the same disposal and close pair as the other windows.
''' </summary>
Public Sub Интервал0Интервал0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles Интервал0Интервал0.Disposed
If peremens.DaOrNet(Интервал0Интервал0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
Public Sub Интервал0Интервал0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles Интервал0Интервал0.FormClosing
If peremens.DaOrNet(Интервал0Интервал0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(Интервал0Интервал0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
Интервал0Интервал0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
Интервал0Интервал0.Hide()
End If
End If
End Sub
''' <summary>
''' The field 'Количество секунд' uses the same TextBoxAllow key filter.
''' </summary>
Public Sub Интервал0Количество_секунд0_KeyPressNado(sender As Object, _
e As System.Windows.Forms.KeyPressEventArgs) _
Handles Интервал0Количество_секунд0.KeyPress
e.Handled = peremens.TextBoxAllow(sender, e)
End Sub

''' <summary>
''' The leading underscore is part of the object's name. The disposal and close pair matches the
''' other windows.
''' </summary>
Public Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(sender As Object, _
e As System.EventArgs) _
Handles _Полезные_объекты0_Полезные_объекты0.Disposed
If peremens.DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then
peremens2.proj.isCLOSING = True
System.Windows.Forms.Application.Exit()
End If
End Sub
Public Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(sender As Object, _
e As System.Windows.Forms.FormClosingEventArgs) _
Handles _Полезные_объекты0_Полезные_объекты0.FormClosing
If peremens.DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then
e.Cancel = True
Else
If (UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = _
UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
_Полезные_объекты0_Полезные_объекты0.Hide()
System.Windows.Forms.Application.Exit()
Else
e.Cancel = True
_Полезные_объекты0_Полезные_объекты0.Hide()
End If
End If
End Sub
''' <summary>
''' When the main window is created, this handler starts unpacker.exe from the project folder's
''' compil subfolder with the argument 'Start'. It then loads the window's stored value into its
''' list and sets the row heights of both parameter tables.
''' </summary>
Public Sub Главное_окно0Главное_окно0_Created(sender As Object, e As System.EventArgs) Handles Главное_окно0Главное_окно0.Created
' The handler does nothing while isINITIALIZATED is True. The same guard opens every main-window
' handler below.
If peremens.RunProj.isINITIALIZATED = True Then
Exit Sub
End If
Dim Sobyt As PropertysSobyt
' The event object carries the window's object, the event args and the label 'Создание'. Every
' change that follows is made before Zavershit is called on it.
Sobyt = New PropertysSobyt(Главное_окно0Главное_окно0.MyObj, e, Nothing, "Создание")
' The path joins the Papks entry for the lower-cased key 'папка проекта' directly to 'compil\', so
' that entry has to end with a backslash for the path to hold together.
peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Система").Props.Run(peremens.Papks(LCase("папка проекта")) & "compil\" & "unpacker.exe", "Start")
' Items is filled from the Value of 'Значение окна'. The resize handler writes Items back into
' that same Value, so the two form a round trip.
peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Items = peremens.RunProj.GetObjFromUniqName("Главное окно.Значение окна").Props.Value
' The button table gets seven row heights of 18 and the window table ten of 19, both given as
' comma-separated text.
peremens.RunProj.GetObjFromUniqName("Главное окно.Таблица параметров кнопки").Props.Heightofrows = "18, 18, 18, 18, 18, 18, 18"
peremens.RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Heightofrows = "19,19,19,19,19,19,19,19,19,19"
Sobyt.Zavershit()
End Sub


''' <summary>
''' When the window is resized, this handler rewrites the first entry of 'Значения окошка' with the
''' main panel's size. It then pushes that entry to the parameter table and to the stored value.
''' </summary>
Public Sub Главное_окно0Главное_окно0_Sizechanged(sender As Object, e As System.EventArgs) Handles Главное_окно0Главное_окно0.SizeChanged
If peremens.RunProj.isINITIALIZATED = True Then
Exit Sub
End If
Dim Sobyt As PropertysSobyt
Sobyt = New PropertysSobyt(Главное_окно0Главное_окно0.MyObj, e, Nothing, "Изменились размеры")
' The entry is Width & 'x' & Height of the main panel, so a panel 640 wide and 480 high gives
' '640x480'.
peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(0) = peremens.RunProj.GetObjFromUniqName("Главное окно.Основная панель").Props.Width & "x" & peremens.RunProj.GetObjFromUniqName("Главное окно.Основная панель").Props.Height
' The same text goes to row 0, column 1 of the window parameter table.
peremens.RunProj.GetObjFromUniqName("Главное окно.Таблица параметров окна").Props.Itemvalue(0, 1) = peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Itemsitem(0)
' This is written after item 0 has changed, so the stored value includes the new size.
peremens.RunProj.GetObjFromUniqName("Главное окно.Значение окна").Props.Value = peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окошка").Props.Items
Sobyt.Zavershit()
End Sub

''' <summary>
''' Starts a drag for any of the eleven buttons 'Кнопки1' to 'Кнопки11'. It marks the press, records
''' the mouse position and changes the cursor. It also hides the frame and handle until release.
''' </summary>
Public Sub Главное_окно0Кнопки_Mousedown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Кнопки1.MouseDown, Главное_окно0Кнопки2.MouseDown, Главное_окно0Кнопки3.MouseDown, Главное_окно0Кнопки4.MouseDown, Главное_окно0Кнопки5.MouseDown, Главное_окно0Кнопки6.MouseDown, Главное_окно0Кнопки7.MouseDown, Главное_окно0Кнопки8.MouseDown, Главное_окно0Кнопки9.MouseDown, Главное_окно0Кнопки10.MouseDown, Главное_окно0Кнопки11.MouseDown
If peremens.RunProj.isINITIALIZATED = True Then
Exit Sub
End If
Dim Sobyt As PropertysSobyt
' The event object is built from the pressed button itself, so this one handler serves every button.
Sobyt = New PropertysSobyt(CType(sender, runB).MyObj, e, Nothing, "Нажатие кнопки мыши")
' MouseMove drags only while this value equals 'Нажата'. MouseUp and MouseEnter clear it.
peremens.RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = "Нажата"
' The press point comes from the event object's 'МЫШЬ X' and 'МЫШЬ Y' parameters, keyed with the
' MyZnak prefix. It is kept as the reference that MouseMove subtracts.
peremens.RunProj.GetObjFromUniqName("Главное окно.координатаX").Props.Value = Sobyt.ParamyUp(peremens.MyZnak & "МЫШЬ X")
peremens.RunProj.GetObjFromUniqName("Главное окно.координатаY").Props.Value = Sobyt.ParamyUp(peremens.MyZnak & "МЫШЬ Y")
' The button's object is found by building its unique name from the sender's Index; Index 3 gives
' 'Главное окно.Кнопки[3]'.
peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Cursor = "растянивание везде"
' 'ПКМ для кнопок' is pointed at the pressed button, using the short name without the window
' prefix.
peremens.RunProj.GetObjFromUniqName("Главное окно.ПКМ для кнопок").Props.Ownerobject = "Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]"
' Frame and handle are hidden while the button may move, because they would otherwise stay at its
' old place. MouseUp positions them again and shows them.
peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Нет"
peremens.RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Нет"
Sobyt.Zavershit()
End Sub

''' <summary>
''' Handles mouse entry for the same eleven buttons; it only resets the flag.
''' </summary>
Public Sub Главное_окно0Кнопки_Mouseenter(sender As Object, e As System.EventArgs) Handles Главное_окно0Кнопки1.MouseEnter, Главное_окно0Кнопки2.MouseEnter, Главное_окно0Кнопки3.MouseEnter, Главное_окно0Кнопки4.MouseEnter, Главное_окно0Кнопки5.MouseEnter, Главное_окно0Кнопки6.MouseEnter, Главное_окно0Кнопки7.MouseEnter, Главное_окно0Кнопки8.MouseEnter, Главное_окно0Кнопки9.MouseEnter, Главное_окно0Кнопки10.MouseEnter, Главное_окно0Кнопки11.MouseEnter
If peremens.RunProj.isINITIALIZATED = True Then
Exit Sub
End If
Dim Sobyt As PropertysSobyt
Sobyt = New PropertysSobyt(CType(sender, runB).MyObj, e, Nothing, "Наведение курсора")
' Entering a button clears the flag, so a drag left over from an earlier press ends here.
peremens.RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = ""
Sobyt.Zavershit()
End Sub

''' <summary>
''' Moves a pressed button along with the mouse. Without the 'Нажата' flag, a move only creates and
''' completes the event object.
''' </summary>
Public Sub Главное_окно0Кнопки_Mousemove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Кнопки1.MouseMove, Главное_окно0Кнопки2.MouseMove, Главное_окно0Кнопки3.MouseMove, Главное_окно0Кнопки4.MouseMove, Главное_окно0Кнопки5.MouseMove, Главное_окно0Кнопки6.MouseMove, Главное_окно0Кнопки7.MouseMove, Главное_окно0Кнопки8.MouseMove, Главное_окно0Кнопки9.MouseMove, Главное_окно0Кнопки10.MouseMove, Главное_окно0Кнопки11.MouseMove
If peremens.RunProj.isINITIALIZATED = True Then
Exit Sub
End If
Dim Sobyt As PropertysSobyt
Sobyt = New PropertysSobyt(CType(sender, runB).MyObj, e, Nothing, "Движение курсора")
' While the button is pressed it moves by the mouse's offset from the press point. The point is
' inside the button, which moves with the mouse, so it is not updated here.
If peremens.returnBoolean(UCase(peremens.RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value) = UCase("Нажата")) Then
peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.X = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.X) + (peremens.ToDouble(Sobyt.ParamyUp(peremens.MyZnak & "МЫШЬ X")) - peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.координатаX").Props.Value))
peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Y = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Y) + (peremens.ToDouble(Sobyt.ParamyUp(peremens.MyZnak & "МЫШЬ Y")) - peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.координатаY").Props.Value))
End If
Sobyt.Zavershit()
End Sub

''' <summary>
''' Ends a drag and makes the released button the selected one. It then frames the button and
''' refreshes the views that depend on it.
''' </summary>
Public Sub Главное_окно0Кнопки_Mouseup(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Главное_окно0Кнопки1.MouseUp, Главное_окно0Кнопки2.MouseUp, Главное_окно0Кнопки3.MouseUp, Главное_окно0Кнопки4.MouseUp, Главное_окно0Кнопки5.MouseUp, Главное_окно0Кнопки6.MouseUp, Главное_окно0Кнопки7.MouseUp, Главное_окно0Кнопки8.MouseUp, Главное_окно0Кнопки9.MouseUp, Главное_окно0Кнопки10.MouseUp, Главное_окно0Кнопки11.MouseUp
If peremens.RunProj.isINITIALIZATED = True Then
Exit Sub
End If
Dim Sobyt As PropertysSobyt
Sobyt = New PropertysSobyt(CType(sender, runB).MyObj, e, Nothing, "Отжатие кнопки мыши")
' Clearing the flag stops later moves from dragging once the button is released.
peremens.RunProj.GetObjFromUniqName("Главное окно.Перемещение").Props.Value = ""
' The cursor set at press is restored to 'обычный'.
peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Cursor = "обычный"
' The released button becomes the selected one: its stored value is loaded into the preview list
' before the number is set, so the editor and the table read this button's values.
peremens.RunProj.GetObjFromUniqName("Главное окно.Предварительный список").Props.Items = peremens.RunProj.GetObjFromUniqName("Главное окно.Значение кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Value
peremens.RunProj.GetObjFromUniqName("Главное окно.Номер кнопки").Props.Value = Sobyt.MyObj.obj.Props.Index
' The frame lies one pixel outside the button on each side, the inverse of the inset made when a
' button is created, and the handle sits on the frame's bottom-right corner.
peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.X) - peremens.ToDouble("1")
peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Y) - peremens.ToDouble("1")
peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Width) + peremens.ToDouble("2")
peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Кнопки[" & Sobyt.MyObj.obj.Props.Index & "]").Props.Height) + peremens.ToDouble("2")
' The handle is computed from the frame values just written, so the frame has to be set first. For
' example, a button at X 50, Y 30, 100 wide and 20 high gives a frame at 49, 29 sized 102 by 22,
' and the handle at 151, 51.
peremens.RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.X = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.X) + peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Width)
peremens.RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Y = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Y) + peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Height)
' Frame and handle are shown only after they have been positioned, and 'Ширина и Высота' is hidden
' at the same time.
peremens.RunProj.GetObjFromUniqName("Главное окно.Растяжка кнопки").Props.Visible = "Да"
peremens.RunProj.GetObjFromUniqName("Главное окно.Справа снизу").Props.Visible = "Да"
peremens.RunProj.GetObjFromUniqName("Главное окно.Ширина и Высота").Props.Visible = "Нет"
' As after a resize, the table and the stored position are refreshed from the button.
CodeAlg.Главное_окно0Без_промедлений0_Click(Главное_окно0Без_промедлений0, Nothing)
' Zavershit is called last, after the click handler has returned.
Sobyt.Zavershit()
End Sub


End Module
