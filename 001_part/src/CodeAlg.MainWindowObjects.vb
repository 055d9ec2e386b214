' Declares the objects of the Окно10 group as module-level WithEvents fields, each created by its
' New initializer when CodeAlg is first initialized. Because they are WithEvents, any procedure in
' CodeAlg can bind to their events with a Handles clause. These initializers run top to bottom, so
' a field may read only fields declared above it.
Partial Module CodeAlg
    Public WithEvents Окно10Окно10 As New runF

    Public WithEvents Окно10Двойная_панель10 As New runDP
    Public WithEvents Окно10НадписьНаименованиеТоваров0 As New runLb
    Public WithEvents Окно10Таблица10 As New runTl

    Public WithEvents Окно10ТекстКод0 As New runT
    Public WithEvents Окно10ТекстНаименование0 As New runT
    Public WithEvents Окно10ТекстЦена0 As New runT
    Public WithEvents Окно10КнопкаДобавить10 As New runB

    Public WithEvents Окно10Надпись30 As New runLb
    Public WithEvents Окно10Надпись40 As New runLb
    Public WithEvents Окно10Надпись50 As New runLb
    Public WithEvents Окно10Надпись60 As New runLb
    Public WithEvents Окно10Календарь0 As New runCr

    Public WithEvents Окно10ГалочкаУдалений0 As New runCB
    Public WithEvents Окно10ГалочкаИзменений0 As New runCB

    Public WithEvents Окно10НадписьНаличиеВМагазинах0 As New runLb
    Public WithEvents Окно10Таблица20 As New runTl

    Public WithEvents Окно10ТекстКод20 As New runT
    Public WithEvents Окно10ТекстМагазин0 As New runT
    Public WithEvents Окно10ТекстКоличество0 As New runT
    Public WithEvents Окно10КнопкаДобавить20 As New runB

    Public WithEvents Окно10Надпись10 As New runLb
    Public WithEvents Окно10Надпись20 As New runLb
    Public WithEvents Окно10Надпись70 As New runLb

    Public WithEvents Окно10ГалочкаРазмеров0 As New runCB
    Public WithEvents Окно10ГалочкаВыделений0 As New runCB

    Public WithEvents Окно10МенюТаблиц0 As New runCM
    ''' <summary>
    ''' The runCM on the line above already exists when its CnMn is read here, because initializers
    ''' run in order; placing this line first would throw NullReferenceException. The field keeps
    ''' the strip read at that moment, so assigning a new object to Окно10МенюТаблиц0 later does not
    ''' change it.
    ''' </summary>
    Public WithEvents Окно10МенюТаблиц0CnMn As ContextMenuStrip = Окно10МенюТаблиц0.CnMn
    Public WithEvents Окно10ПунктДублировать0 As New runMMs
    Public WithEvents Окно10ПунктУдалить0 As New runMMs
    Public WithEvents Окно10ПунктРазделитель0 As New runMMs
    Public WithEvents Окно10ПунктВыделитьВсе0 As New runMMs

    Public WithEvents Окно10ПамятьНомерСтроки0 As New runM
    Public WithEvents Окно10Надпись80 As New runLb
    Public WithEvents Окно10СписокОтчетов0 As New runC
    Public WithEvents Окно10ТекстЗапроса0 As New runT
    Public WithEvents Окно10КнопкаОтчетов0 As New runB

End Module
