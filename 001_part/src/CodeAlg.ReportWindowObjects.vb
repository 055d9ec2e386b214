' Declares the Окно20 objects and a group of PoleznieObj instances as module-level WithEvents
' fields, each built by its New initializer when CodeAlg is first initialized.
Imports System.Drawing.Printing

Partial Module CodeAlg
    ''' <summary>
    ''' CodeAlg is a partial module, so these fields share one scope with those in
    ''' CodeAlg.MainWindowObjects.vb. Every name must be unique across both files.
    ''' </summary>
    Public WithEvents Окно20Окно20 As New runF

    Public WithEvents Окно20ТаблицаОтчета0 As New runTl
    Public WithEvents Окно20НадписьОтчета0 As New runLb

    Public WithEvents Окно20КнопкаПросмотр0 As New runB
    Public WithEvents Окно20КнопкаПечать0 As New runB
    Public WithEvents Окно20Окно_печати10 As New runPrD

    ''' <summary>
    ''' Uses the same runF type that starts each Окно group, here heading the _Полезные_объекты0
    ''' fields.
    ''' </summary>
    Public WithEvents _Полезные_объекты0_Полезные_объекты0 As New runF
    ''' <summary>
    ''' Each PoleznieObj receives a distinct string: the field's suffix with spaces for underscores,
    ''' so _Файлы_и_папки0 passes "_Файлы и папки".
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
