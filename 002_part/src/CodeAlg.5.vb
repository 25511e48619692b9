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
    Public WithEvents Настройки_окна0ОбзорФоновыйРисунок0 As runB
    Public WithEvents Настройки_окна0СписокЭффектов0 As runC
    Public WithEvents Настройки_окна0Имя_фонового_трека0 As runT
    ''' <summary>
    ''' Fields of the same type are separate slots. A Handles clause names one field, so a handler
    ''' written for one field never fires for another.
    ''' </summary>
    Public WithEvents Настройки_окна0ОбзорФоновыйТрек0 As runB
    Public WithEvents Настройки_окна0Сохранить_изменения0 As runB
    Public WithEvents Настройки_окна0Отмена0 As runB
    Public WithEvents Настройки_окна0Фоновый_рисунок0 As runOD
    Public WithEvents Настройки_окна0Фоновый_трек0 As runOD
    Public WithEvents Настройки_окна0Квадратик_фона0 As runPb
    Public WithEvents Настройки_окна0Фоновый_цвет0 As runCD
    Public WithEvents Настройки_окна0Последний_фон0 As runM
    Public WithEvents Настройки_окна0Последний_трек0 As runM
    Public WithEvents Настройки_окна0Список_стилей_окна0 As runC
    Public WithEvents Настройки_окна0Надпись70 As runLb
    Public WithEvents Настройки_окна0Тип_фона0 As runC
    Public WithEvents Настройки_окна0Рисунок10 As runPb
    Public WithEvents Настройки_окна0Надпись80 As runLb
    Public WithEvents Настройки_окна0Надпись90 As runLb
    Public WithEvents Настройки_окна0Рисунок20 As runPb
    Public WithEvents Настройки_окна0Использовать_медиа0 As runCB
    Public WithEvents Настройки_окна0Поверх_всех_окон0 As runCB
    Public WithEvents Настройки_окна0Рисунок30 As runPb
    Public WithEvents Настройки_окна0Надпись100 As runLb
    Public WithEvents Настройки_окна0Надпись110 As runLb

#End Region    'Вкладка 'Фон'

#Region " Вкладка 'Текстура кнопок' "

    Public WithEvents Настройки_окна0Имя_текстуры_кнопки0 As runT
    Public WithEvents Настройки_окна0ОбзорТекстураКнопки0 As runB
    Public WithEvents Настройки_окна0Использовать_текстуру0 As runCB
    Public WithEvents Настройки_окна0Изменить_цвет_фона0 As runLb
    Public WithEvents Настройки_окна0Добавить_слайд0 As runLb
    Public WithEvents Настройки_окна0Удалить_слайд0 As runLb
    Public WithEvents Настройки_окна0Надпись140 As runLb
    Public WithEvents Настройки_окна0Последние_слайды0 As runM
    Public WithEvents Настройки_окна0Цикл0 As runM
    Public WithEvents Настройки_окна0Слайды0 As runM
    Public WithEvents Настройки_окна0Список_слайдов0 As runL
    Public WithEvents Настройки_окна0Настройки_интервала0 As runLb
    Public WithEvents Настройки_окна0Надпись120 As runLb

    Public WithEvents Настройки_окна0Последняя_текстура0 As runM
    Public WithEvents Настройки_окна0Текстура_кнопок0 As runOD

#End Region    'Вкладка 'Текстура кнопок'

#End Region    'ОКНО НАСТРОЙКИ

#Region " ОКНО КОМПИЛИРОВАНИЯ "

    Public WithEvents Компиляция0Скомпилировать0 As runB
    Public WithEvents Компиляция0Текстовый_документ10 As runRT
    Public WithEvents Компиляция0ЦиклКомпилирования0 As runM
    Public WithEvents Компиляция0Окно_папок0 As runPD
    Public WithEvents Компиляция0Путь_сохранения_готовой_программы0 As runLb

#End Region    'ОКНО КОМПИЛИРОВАНИЯ

#Region " ОКНО РАСПАКОВКИ "

    Public WithEvents Распаковка0Надпись40 As runLb
    Public WithEvents Распаковка0Полоса_загрузки10 As runPrB
    Public WithEvents Распаковка0Надпись50 As runLb
    Public WithEvents Распаковка0Окно_папок10 As runPD
    Public WithEvents Распаковка0Окно_открытия10 As runOD
    Public WithEvents Распаковка0Надпись60 As runLb
    Public WithEvents Распаковка0Надпись70 As runLb

#End Region    'ОКНО РАСПАКОВКИ

#Region " ОКНО 'О программе' "

    Public WithEvents О_программе0Надпись10 As runLb
    Public WithEvents О_программе0Панель_10 As runP
    Public WithEvents О_программе0Надпись20 As runLb
    Public WithEvents О_программе0Кнопка10 As runB
    Public WithEvents О_программе0Надпись30 As runLb

#End Region    'ОКНО 'О программе'

End Module    'CodeAlg
