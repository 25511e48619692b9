Partial Module CodeAlg

    Public WithEvents Интервал0Количество_секунд0 As runT
    Public WithEvents Интервал0Надпись10 As runLb
    Public WithEvents Интервал0Кнопка10 As runB
    Public WithEvents Интервал0Память_интервала0 As runM


    ''' <summary>
    ''' Each field raises handled events only for the object currently assigned to it.
    ''' </summary>
    Public WithEvents _Полезные_объекты0_Экран0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Файлы_и_папки0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Прерывания0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Система0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Реестр0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Вызвать_событие0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Текст0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Показать_сообщение0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Дата0 As PoleznieObj
    Public WithEvents _Полезные_объекты0_Расширенные_возможности0 As PoleznieObj

End Module
