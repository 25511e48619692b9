' Handles closing and disposal for two forms and counts ticks for three timers. On FormClosing,
' each form either blocks the close, turns it into a hide, or hides itself and ends the
' application. Disposed ends the application only when DaOrNet accepts the form's MainForm value.
' Disposed also sets the shared peremens2.proj.isCLOSING flag first, so the FormClosing events
' that Application.Exit raises take the exit branch instead of being cancelled.
Imports System.Reflection
Imports Microsoft.Win32

Partial Friend Module CodeAlg

#Region "Объявление форм"

#End Region

    Public Sub Главное_окно0Главное_окно0_DisposedEnd(sender As Object, e As EventArgs) Handles Главное_окно0Главное_окно0.Disposed
        If peremens.DaOrNet(Главное_окно0Главное_окно0.Props.MainForm) Then
            peremens2.proj.isCLOSING = True
            Application.Exit()
        End If
    End Sub

    Public Sub Главное_окно0Главное_окно0_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles Главное_окно0Главное_окно0.FormClosing
        ' ForbidClose is checked before isCLOSING, so this form cancels even while the application
        ' is exiting.
        If peremens.DaOrNet(Главное_окно0Главное_окно0.Props.ForbidClose) Then
            e.Cancel = True
        ElseIf (UCase(Главное_окно0Главное_окно0.Props.MainForm) = UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
            Главное_окно0Главное_окно0.Hide()
            Application.Exit()
        Else
            ' Closing a form that is not the main form only hides it. The form object stays alive
            ' and can be shown again.
            e.Cancel = True
            Главное_окно0Главное_окно0.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Each tick only adds one to this timer's own IntervalCount. Other code reads the counter.
    ''' </summary>
    Public Sub Главное_окно0Таймер_слайдов0_TickNado(sender As Object, e As EventArgs) Handles Главное_окно0Таймер_слайдов0.Tick
        Главное_окно0Таймер_слайдов0.Props.IntervalCount += 1
    End Sub

    Public Sub Главное_окно0Таймер_прозрачности0_TickNado(sender As Object, e As EventArgs) Handles Главное_окно0Таймер_прозрачности0.Tick
        Главное_окно0Таймер_прозрачности0.Props.IntervalCount += 1
    End Sub

    Public Sub Главное_окно0Секундомер_реестра0_TickNado(sender As Object, e As EventArgs) Handles Главное_окно0Секундомер_реестра0.Tick
        Главное_окно0Секундомер_реестра0.Props.IntervalCount += 1
    End Sub

    Public Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(sender As Object, e As EventArgs) Handles _Полезные_объекты0_Полезные_объекты0.Disposed
        If peremens.DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then
            peremens2.proj.isCLOSING = True
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Same three-way decision as the first form's FormClosing handler.
    ''' </summary>
    Public Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles _Полезные_объекты0_Полезные_объекты0.FormClosing
        If peremens.DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then
            e.Cancel = True
        ElseIf (UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = UCase(peremens.trans("Да", False, False, False, False))) Or peremens2.proj.isCLOSING Then
            _Полезные_объекты0_Полезные_объекты0.Hide()
            Application.Exit()
        Else
            e.Cancel = True
            _Полезные_объекты0_Полезные_объекты0.Hide()
        End If
    End Sub

End Module
