' Two timer handlers on the main window: one cycles the background picture through a list of
' slides, and the other raises the window's opacity until it passes 100, then stops its own timer.
' Each handler does nothing when RunProj.isINITIALIZATED is set, and wraps its work in a
' PropertysSobyt that is finished with Zavershit.
Partial Module CodeAlg


	Public Sub Главное_окно0Таймер_слайдов0_Tick(sender As Object, e As EventArgs) Handles Главное_окно0Таймер_слайдов0.Tick
		If peremens.RunProj.isINITIALIZATED Then Exit Sub
		Dim Sobyt As New PropertysSobyt(Главное_окно0Таймер_слайдов0.MyObj, e, Nothing, "Тикнул")


		' The slide list is the "=" piece 2 of window value item 7, and its slides are separated
		' by "<!>". The number advances while it differs from the slide count and wraps once it
		' equals it.
		If peremens.returnBoolean(peremens.RunProj.GetObjFromUniqName("Главное окно.НомерСлайда").Props.Value <> peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Splitcount(peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(7), "<!>")) Then
			peremens.RunProj.GetObjFromUniqName("Главное окно.НомерСлайда").Props.Value = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.НомерСлайда").Props.Value) + peremens.ToDouble("1")
			' With three slides and a number of 2, the number becomes 3 and slide 3 is shown.
			peremens.RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = (peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(7), "=", 2), "<!>", peremens.RunProj.GetObjFromUniqName("Главное окно.НомерСлайда").Props.Value))
		Else
			' After the last slide, the show restarts at slide 1.
			peremens.RunProj.GetObjFromUniqName("Главное окно.НомерСлайда").Props.Value = "1"
			peremens.RunProj.GetObjFromUniqName("Главное окно.Фоновый рисунок").Props.Image = (peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("_Полезные объекты._Текст").Props.Split(peremens.RunProj.GetObjFromUniqName("Главное окно.Значения окна").Props.Itemsitem(7), "=", 2), "<!>", 1))
		End If


		Sobyt.Zavershit()
	End Sub


	Public Sub Главное_окно0Таймер_прозрачности0_Tick(sender As Object, e As EventArgs) Handles Главное_окно0Таймер_прозрачности0.Tick
		If peremens.RunProj.isINITIALIZATED Then Exit Sub
		Dim Sobyt As New PropertysSobyt(Главное_окно0Таймер_прозрачности0.MyObj, e, Nothing, "Тикнул")


		' The opacity rises 8 per tick. At 96 it becomes 104, so the next tick stops the timer.
		If peremens.returnBoolean(peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Opacity) <= 100) Then
			peremens.RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Opacity = peremens.ToDouble(peremens.RunProj.GetObjFromUniqName("Главное окно.Главное окно").Props.Opacity) + peremens.ToDouble("8")
		Else
			peremens.RunProj.GetObjFromUniqName("Главное окно.Таймер прозрачности").Props.Stop()
		End If


		Sobyt.Zavershit()
	End Sub
End Module
