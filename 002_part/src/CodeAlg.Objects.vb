' Creates public, module-wide object instances, each built with As New when the module is
' initialised and kept for the program's lifetime. The fields fall into four groups by name
' prefix, Окно10 to Окно40, plus a group of PoleznieObj instances. Because every field is
' WithEvents, Handles clauses anywhere in the partial module CodeAlg can bind to their events, and
' assigning a new object to a field moves those handlers to the new instance.
Partial Module CodeAlg
    ''' <summary>
    ''' The Окно10 group has five objects, one each of runF, runCS, runDP, runT and runL, with no
    ''' runLb or runB and a different order from the later groups.
    ''' </summary>
    Public WithEvents Окно10Окно10 As New runF
    Public WithEvents Окно10КлиентСервер10 As New runCS
    Public WithEvents Окно10Двойная_панель10 As New runDP
    Public WithEvents Окно10Текст10 As New runT
    Public WithEvents Окно10Большой_список10 As New runL
    ''' <summary>
    ''' The Окно20, Окно30 and Окно40 groups each declare the same twelve types in the same order. A
    ''' change to one group's layout needs the same change in the other two to keep them matching.
    ''' </summary>
    Public WithEvents Окно20Окно20 As New runF
    Public WithEvents Окно20Двойная_панель10 As New runDP
    Public WithEvents Окно20Текст10 As New runT
    Public WithEvents Окно20Большой_список10 As New runL
    Public WithEvents Окно20КлиентСервер10 As New runCS
    Public WithEvents Окно20Надпись10 As New runLb
    Public WithEvents Окно20ТекстIp0 As New runT
    Public WithEvents Окно20Надпись20 As New runLb
    Public WithEvents Окно20ТекстПорт0 As New runT
    Public WithEvents Окно20Надпись30 As New runLb
    Public WithEvents Окно20ТекстИмя0 As New runT
    Public WithEvents Окно20Кнопка10 As New runB
    Public WithEvents Окно30Окно30 As New runF
    Public WithEvents Окно30Двойная_панель10 As New runDP
    Public WithEvents Окно30Текст10 As New runT
    Public WithEvents Окно30Большой_список10 As New runL
    Public WithEvents Окно30КлиентСервер10 As New runCS
    Public WithEvents Окно30Надпись10 As New runLb
    Public WithEvents Окно30ТекстIp0 As New runT
    Public WithEvents Окно30Надпись20 As New runLb
    Public WithEvents Окно30ТекстПорт0 As New runT
    Public WithEvents Окно30Надпись30 As New runLb
    Public WithEvents Окно30ТекстИмя0 As New runT
    Public WithEvents Окно30Кнопка10 As New runB
    Public WithEvents Окно40Окно40 As New runF
    Public WithEvents Окно40Двойная_панель10 As New runDP
    Public WithEvents Окно40Текст10 As New runT
    Public WithEvents Окно40Большой_список10 As New runL
    Public WithEvents Окно40КлиентСервер10 As New runCS
    Public WithEvents Окно40Надпись10 As New runLb
    Public WithEvents Окно40ТекстIp0 As New runT
    Public WithEvents Окно40Надпись20 As New runLb
    Public WithEvents Окно40ТекстПорт0 As New runT
    Public WithEvents Окно40Надпись30 As New runLb
    Public WithEvents Окно40ТекстИмя0 As New runT
    Public WithEvents Окно40Кнопка10 As New runB

    ''' <summary>
    ''' This field is a runF instance, while the nine fields after it are PoleznieObj instances.
    ''' </summary>
    Public WithEvents _Полезные_объекты0_Полезные_объекты0 As New runF
    ''' <summary>
    ''' Each PoleznieObj gets a string that matches its field-name suffix, with a leading underscore
    ''' and spaces in place of the underscores.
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
