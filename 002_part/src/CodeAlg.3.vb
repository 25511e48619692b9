Imports Kennedy.ManagedHooks

Partial Module CodeAlg
#Region "Значения"
''' <summary>
''' WithEvents lets any Sub in this module bind to these fields with a Handles clause. Assigning a
''' new object to a field moves those handlers to it, and assigning Nothing detaches them, so the
''' fields should be set once rather than swapped casually. Being module fields, each one is a
''' single shared instance for the whole program.
''' </summary>
Public WithEvents Главное_окно0Растяжка_кнопки0 As runP
Public WithEvents Главное_окно0МенюНастройкиОкна0 As runMMs
Public WithEvents Главное_окно0Название_проекта0 As runLb
Public WithEvents Главное_окно0МенюФайл0 As runMMs
Public WithEvents Главное_окно0МенюСправка0 As runMMs
Public WithEvents Главное_окно0О_программе0 As runMMs
Public WithEvents Главное_окно0Фоновый_рисунок0 As runPb
Public WithEvents Главное_окно0координатаY0 As runM
Public WithEvents Главное_окно0Перемещение0 As runM
Public WithEvents Главное_окно0Таблица_параметров_кнопки0 As runTl
Public WithEvents Главное_окно0Надпись20 As runLb
Public WithEvents Главное_окно0Таблица_параметров_окна0 As runTl
Public WithEvents Главное_окно0МенюФайл_Пункт40 As runMMs
Public WithEvents Главное_окно0МенюФайл_Пункт50 As runMMs
Public WithEvents Главное_окно0Надпись30 As runLb
Public WithEvents Главное_окно0Последняя_созданная_кнопка0 As runM
Public WithEvents Главное_окно0Предварительный_список0 As runL
Public WithEvents Главное_окно0XY0 As runM
Public WithEvents Главное_окно0Номер_кнопки0 As runM
Public WithEvents Главное_окно0Значения_окошка0 As runL
Public WithEvents Главное_окно0ЦиклУдаленияНомерКнопки0 As runM
Public WithEvents Главное_окно0ПКМ_для_кнопок0 As runCM
''' <summary>
''' Typed as the Windows Forms ContextMenuStrip so its own events, such as Opening, can be handled
''' through Handles as well.
''' </summary>
Public WithEvents Главное_окно0ПКМ_для_кнопок0CnMn As ContextMenuStrip
Public WithEvents Главное_окно0ПКМ_для_кнопок_Пункт20 As runMMs
Public WithEvents Главное_окно0Видимые_кнопки0 As runL
Public WithEvents Главное_окно0Без_промедлений0 As runB
Public WithEvents Главное_окно0Кнопка_Нажата0 As runM
Public WithEvents Главное_окно0Изменить_параметры_кнопки0 As runLb
Public WithEvents Главное_окно0Удалить_кнопку0 As runLb
Public WithEvents Главное_окно0Ширина_и_Высота0 As runLb
Public WithEvents Главное_окно0Надпись40 As runLb
Public WithEvents Главное_окно0X_И_Y_мыши0 As runLb
Public WithEvents Главное_окно0Справа_снизу0 As runPb
Public WithEvents Главное_окно0Кнопки1 As runB
Public WithEvents Главное_окно0Надпись10 As runLb
Public WithEvents Главное_окно0История_создания_кнопок0 As runL
Public WithEvents Главное_окно0МенюФайл_Пункт60 As runMMs
Public WithEvents Главное_окно0МенюФайл_Пункт30 As runMMs
Public WithEvents Главное_окно0МенюФайл_Пункт20 As runMMs
Public WithEvents Главное_окно0МенюФайл_Пункт10 As runMMs
Public WithEvents Главное_окно0Слайд_влево0 As runB
Public WithEvents Главное_окно0Слайд_вправо0 As runB
Public WithEvents Главное_окно0Предварительные_слайды0 As runM
Public WithEvents Главное_окно0Слайды_прокрутки0 As runL
Public WithEvents Главное_окно0Таймер_растяжки0 As runTm
Public WithEvents Главное_окно0МенюФайл_Пункт6_Пункт20 As runMMs
#End Region

End Module
