Imports Microsoft.Win32
Imports System.Windows.Forms

Partial Module CodeAlg
#Region "FROM    Главное_окно.Меню.Файл.Пункт-6.Пункт-2.Пункт10"
'FROM      Главное_окно.Меню.Файл.Пункт-6.Пункт-2.Пункт10
    Public WithEvents Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт10 As runMMs
#End Region
#Region "FROM    Главное_окно.Меню.Файл.Пункт-6.Пункт-2.Пункт20"
'FROM      Главное_окно.Меню.Файл.Пункт-6.Пункт-2.Пункт20
    Public WithEvents Главное_окно0МенюФайл_Пункт6_Пункт2_Пункт20 As runMMs
#End Region
#Region "FROM    Редактор_кнопок.Редактор_кнопок"
'FROM      Редактор_кнопок.Редактор_кнопок
#End Region
#Region "FROM    Редактор_кнопок.Панель_свойств_кнопки"
'FROM      Редактор_кнопок.Панель_свойств_кнопки
    Public WithEvents Редактор_кнопок0Панель_свойств_кнопки0 As runP
#End Region
#Region "FROM    Редактор_кнопок.Сохранить_изменения_в_кнопке"
'FROM      Редактор_кнопок.Сохранить_изменения_в_кнопке
    Public WithEvents Редактор_кнопок0Сохранить_изменения_в_кнопке0 As runB
#End Region
#Region "FROM    Редактор_кнопок.Текст_кнопки"
'FROM      Редактор_кнопок.Текст_кнопки
    Public WithEvents Редактор_кнопок0Текст_кнопки0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Надпись10"
'FROM      Редактор_кнопок.Надпись10
    Public WithEvents Редактор_кнопок0Надпись10 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Высота"
'FROM      Редактор_кнопок.Высота
    Public WithEvents Редактор_кнопок0Высота0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Окно_шрифта"
'FROM      Редактор_кнопок.Окно_шрифта
    Public WithEvents Редактор_кнопок0Окно_шрифта0 As runFD
#End Region
#Region "FROM    Редактор_кнопок.Параметры_шрифта_кнопки"
'FROM      Редактор_кнопок.Параметры_шрифта_кнопки
    Public WithEvents Редактор_кнопок0Параметры_шрифта_кнопки0 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Список_действий"
'FROM      Редактор_кнопок.Список_действий
    Public WithEvents Редактор_кнопок0Список_действий0 As runC
#End Region
#Region "FROM    Редактор_кнопок.Панель_открытия_файлов"
'FROM      Редактор_кнопок.Панель_открытия_файлов
    Public WithEvents Редактор_кнопок0Панель_открытия_файлов0 As runP
#End Region
#Region "FROM    Редактор_кнопок.Надпись50"
'FROM      Редактор_кнопок.Надпись50
    Public WithEvents Редактор_кнопок0Надпись50 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Путь_к_файлу_или_папке"
'FROM      Редактор_кнопок.Путь_к_файлу_или_папке
    Public WithEvents Редактор_кнопок0Путь_к_файлу_или_папке0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Надпись60"
'FROM      Редактор_кнопок.Надпись60
    Public WithEvents Редактор_кнопок0Надпись60 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Панель_открытия_ссылки"
'FROM      Редактор_кнопок.Панель_открытия_ссылки
    Public WithEvents Редактор_кнопок0Панель_открытия_ссылки0 As runP
#End Region
#Region "FROM    Редактор_кнопок.Адрес"
'FROM      Редактор_кнопок.Адрес
    Public WithEvents Редактор_кнопок0Адрес0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Надпись100"
'FROM      Редактор_кнопок.Надпись100
    Public WithEvents Редактор_кнопок0Надпись100 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Надпись130"
'FROM      Редактор_кнопок.Надпись130
    Public WithEvents Редактор_кнопок0Надпись130 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Панель_показа_сообщения"
'FROM      Редактор_кнопок.Панель_показа_сообщения
    Public WithEvents Редактор_кнопок0Панель_показа_сообщения0 As runP
#End Region
#Region "FROM    Редактор_кнопок.Заголовок_сообщения"
'FROM      Редактор_кнопок.Заголовок_сообщения
    Public WithEvents Редактор_кнопок0Заголовок_сообщения0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Надпись110"
'FROM      Редактор_кнопок.Надпись110
    Public WithEvents Редактор_кнопок0Надпись110 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Текст_сообщения"
'FROM      Редактор_кнопок.Текст_сообщения
    Public WithEvents Редактор_кнопок0Текст_сообщения0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Надпись120"
'FROM      Редактор_кнопок.Надпись120
    Public WithEvents Редактор_кнопок0Надпись120 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Пустая_панель"
'FROM      Редактор_кнопок.Пустая_панель
    Public WithEvents Редактор_кнопок0Пустая_панель0 As runP
#End Region
#Region "FROM    Редактор_кнопок.Надпись20"
'FROM      Редактор_кнопок.Надпись20
    Public WithEvents Редактор_кнопок0Надпись20 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Ширина"
'FROM      Редактор_кнопок.Ширина
    Public WithEvents Редактор_кнопок0Ширина0 As runT
#End Region
#Region "FROM    Редактор_кнопок.Надпись80"
'FROM      Редактор_кнопок.Надпись80
    Public WithEvents Редактор_кнопок0Надпись80 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Курсор_кнопки"
'FROM      Редактор_кнопок.Курсор_кнопки
    Public WithEvents Редактор_кнопок0Курсор_кнопки0 As runC
#End Region
#Region "FROM    Редактор_кнопок.Алгоритм_действия"
'FROM      Редактор_кнопок.Алгоритм_действия
    Public WithEvents Редактор_кнопок0Алгоритм_действия0 As runM
#End Region
#Region "FROM    Редактор_кнопок.Окно_цвета1"
'FROM      Редактор_кнопок.Окно_цвета1
    Public WithEvents Редактор_кнопок0Окно_цвета10 As runCD
#End Region
#Region "FROM    Редактор_кнопок.Надпись150"
'FROM      Редактор_кнопок.Надпись150
    Public WithEvents Редактор_кнопок0Надпись150 As runLb
#End Region
#Region "FROM    Редактор_кнопок.НомерКнопкиДляУдаления"
'FROM      Редактор_кнопок.НомерКнопкиДляУдаления
    Public WithEvents Редактор_кнопок0НомерКнопкиДляУдаления0 As runM
#End Region
#Region "FROM    Редактор_кнопок.Номер_кнопки_для_сохранения"
'FROM      Редактор_кнопок.Номер_кнопки_для_сохранения
    Public WithEvents Редактор_кнопок0Номер_кнопки_для_сохранения0 As runM
#End Region
#Region "FROM    Редактор_кнопок.Использование_реестра"
'FROM      Редактор_кнопок.Использование_реестра
    Public WithEvents Редактор_кнопок0Использование_реестра0 As runCB
#End Region
#Region "FROM    Редактор_кнопок.Переменное_значение"
'FROM      Редактор_кнопок.Переменное_значение
    Public WithEvents Редактор_кнопок0Переменное_значение0 As runM
#End Region
#Region "FROM    Редактор_кнопок.Просмотр_сообщения"
'FROM      Редактор_кнопок.Просмотр_сообщения
    Public WithEvents Редактор_кнопок0Просмотр_сообщения0 As runLb
#End Region
#Region "FROM    Редактор_кнопок.Отмена"
'FROM      Редактор_кнопок.Отмена
    Public WithEvents Редактор_кнопок0Отмена0 As runB
#End Region
#Region "FROM    Редактор_кнопок.ВПВД"
'FROM      Редактор_кнопок.ВПВД
    Public WithEvents Редактор_кнопок0ВПВД0 As runCB
#End Region
#Region "FROM    Редактор_кнопок.Тестовая_кнопка"
'FROM      Редактор_кнопок.Тестовая_кнопка
    Public WithEvents Редактор_кнопок0Тестовая_кнопка0 As runB
#End Region
#Region "FROM    Настройки_окна.Настройки_окна"
'FROM      Настройки_окна.Настройки_окна
#End Region
#Region "FROM    Настройки_окна.Панель"
'FROM      Настройки_окна.Панель
    Public WithEvents Настройки_окна0Панель0 As runP
#End Region
#Region "FROM    Настройки_окна.ТекстПрограммы"
'FROM      Настройки_окна.ТекстПрограммы
    Public WithEvents Настройки_окна0ТекстПрограммы0 As runT
#End Region
#Region "FROM    Настройки_окна.Надпись30"
'FROM      Настройки_окна.Надпись30
    Public WithEvents Настройки_окна0Надпись30 As runLb
#End Region
#Region "FROM    Настройки_окна.Имя_фонового_рисунка"
'FROM      Настройки_окна.Имя_фонового_рисунка
    Public WithEvents Настройки_окна0Имя_фонового_рисунка0 As runT
#End Region

End Module
