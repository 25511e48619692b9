' Creates module-wide, Public WithEvents instances of the program's objects: first a runF with
' twenty runB fields and fields of types runM, runL, runPb, runLb, runA and runTm, then a second
' runF with ten PoleznieObj fields, each built from its own name string. Because they are
' WithEvents, any handler that names one of these fields in a Handles clause is bound to that
' instance automatically. Each field is created with New in declaration order when the module is
' first used, so none is Nothing until code assigns a new value.
Partial Module CodeAlg
Public WithEvents Главное_окно0Главное_окно0 As New runF
''' <summary>
''' The twenty runB fields are separate variables rather than an array, so code cannot loop over
''' them by index, and adding another one means declaring a further field.
''' </summary>
Public WithEvents Главное_окно0Кнопки1 As New runB
Public WithEvents Главное_окно0Кнопки2 As New runB
Public WithEvents Главное_окно0Кнопки3 As New runB
Public WithEvents Главное_окно0Кнопки4 As New runB
Public WithEvents Главное_окно0Кнопки5 As New runB
Public WithEvents Главное_окно0Кнопки6 As New runB
Public WithEvents Главное_окно0Кнопки7 As New runB
Public WithEvents Главное_окно0Кнопки8 As New runB
Public WithEvents Главное_окно0Кнопки9 As New runB
Public WithEvents Главное_окно0Кнопки10 As New runB
Public WithEvents Главное_окно0Кнопки11 As New runB
Public WithEvents Главное_окно0Кнопки12 As New runB
Public WithEvents Главное_окно0Кнопки13 As New runB
Public WithEvents Главное_окно0Кнопки14 As New runB
Public WithEvents Главное_окно0Кнопки15 As New runB
Public WithEvents Главное_окно0Кнопки16 As New runB
Public WithEvents Главное_окно0Кнопки17 As New runB
Public WithEvents Главное_окно0Кнопки18 As New runB
Public WithEvents Главное_окно0Кнопки19 As New runB
Public WithEvents Главное_окно0Кнопки20 As New runB
Public WithEvents Главное_окно0Номер_кнопки0 As New runM
Public WithEvents Главное_окно0Значения_окна0 As New runL
Public WithEvents Главное_окно0Переменная0 As New runM
Public WithEvents Главное_окно0Количество_кнопок0 As New runM
Public WithEvents Главное_окно0Фоновый_рисунок0 As New runPb
Public WithEvents Главное_окно0Значения_кнопок0 As New runL
Public WithEvents Главное_окно0Код_кнопок0 As New runM
Public WithEvents Главное_окно0Атрибуты_кнопок0 As New runL
Public WithEvents Главное_окно0Главное_значение0 As New runLb
Public WithEvents Главное_окно0Перемещение0 As New runM
Public WithEvents Главное_окно0координатаX0 As New runM
Public WithEvents Главное_окно0координатаY0 As New runM
Public WithEvents Главное_окно0Прослушивание0 As New runA
Public WithEvents Главное_окно0Значение0 As New runM
Public WithEvents Главное_окно0ПодЦикл0 As New runM
Public WithEvents Главное_окно0Закрытие_после_запуска_у_кнопок0 As New runL
Public WithEvents Главное_окно0НомерСлайда0 As New runM
''' <summary>
''' Assigning a new runTm to a WithEvents field moves its Handles-bound handlers from the old
''' instance to the new one.
''' </summary>
Public WithEvents Главное_окно0Таймер_слайдов0 As New runTm
Public WithEvents Главное_окно0Таймер_прозрачности0 As New runTm
Public WithEvents Главное_окно0ПодЦикл20 As New runM
Public WithEvents Главное_окно0Секундомер_реестра0 As New runTm
Public WithEvents Главное_окно0Проверка_реестра0 As New runM
Public WithEvents _Полезные_объекты0_Полезные_объекты0 As New runF
''' <summary>
''' Each constructor string is the part of the field name after the runF prefix, without the
''' trailing 0 and with spaces for underscores. For example, the field ending in Файлы_и_папки0 gets
''' "_Файлы и папки".
''' </summary>
Public WithEvents _Полезные_объекты0_Экран0 As New PoleznieObj("_Экран")
Public WithEvents _Полезные_объекты0_Файлы_и_папки0 As New PoleznieObj("_Файлы и папки")
Public WithEvents _Полезные_объекты0_Прерывания0 As New PoleznieObj("_Прерывания")
Public WithEvents _Полезные_объекты0_Система0 As New PoleznieObj("_Система")
Public WithEvents _Полезные_объекты0_Реестр0 As New PoleznieObj("_Реестр")
Public WithEvents _Полезные_объекты0_Вызвать_событие0 As New PoleznieObj("_Вызвать событие")
Public WithEvents _Полезные_объекты0_Текст0 As New PoleznieObj("_Текст")
Public WithEvents _Полезные_объекты0_Показать_сообщение0 As New PoleznieObj("_Показать сообщение")
Public WithEvents _Полезные_объекты0_Дата0 As New PoleznieObj("_Дата")
Public WithEvents _Полезные_объекты0_Расширенные_возможности0 As New PoleznieObj("_Расширенные возможности")
End Module
