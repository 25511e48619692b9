Imports Trafaret.LibForProgram

Partial Module CodeAlg

#Region " ОКНО НАСТРОЙКИ "

#Region " Вкладка 'Фон' "

    ''' <summary>
    ''' Module fields are shared by the whole program. Because each one is WithEvents, any method
    ''' with a Handles clause on it is attached to whatever instance is assigned here. Assigning a
    ''' new instance moves those handlers from the old one to the new one. While the field is
    ''' Nothing, none of its handlers run.
    ''' </summary>
    ''' <summary>
    ''' Fields of the same type are separate slots. A Handles clause names one field, so a handler
    ''' written for one field never fires for another.
    ''' </summary>

#End Region    'Вкладка 'Фон'

#Region " Вкладка 'Текстура кнопок' "



#End Region    'Вкладка 'Текстура кнопок'

#End Region    'ОКНО НАСТРОЙКИ

#Region " ОКНО КОМПИЛИРОВАНИЯ "


#End Region    'ОКНО КОМПИЛИРОВАНИЯ

#Region " ОКНО РАСПАКОВКИ "


#End Region    'ОКНО РАСПАКОВКИ

#Region " ОКНО 'О программе' "


#End Region    'ОКНО 'О программе'

End Module    'CodeAlg
