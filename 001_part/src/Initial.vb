Partial Module CodeAlg

''' <summary>
''' Builds the program as 003_part's Initial does, with only what its jobs need: every object is
''' registered (RunProj.Register), put on its window, named as the handlers find it, placed and
''' captioned; then loaded, and created once isINITIALIZATED is cleared (controls first, each
''' window last). Окно1 is the main window; Окно2 shows a report and stays hidden until one runs.
''' </summary>
Sub Initial()
' Every handler in CodeAlg returns at once while this flag is True. Setting it before any Register
' call means the property assignments, AddRange calls and Load below can raise SizeChanged,
' CheckedChanged or SelectedIndexChanged without running handler logic or creating a
' PropertysSobyt record. The flag must stay True until every object is loaded.
RunProj.isINITIALIZATED = True
ProgressForm.Label1.Text = "Load..."
' The progress form is shown before the work starts. Its bar is then moved to 30, 50 and 90 as
' each stage ends.
ProgressForm.Show()
' DoEvents lets the progress form paint before the long synchronous part begins. Without it the
' form could stay blank until Initial returns.
Application.DoEvents()

' A window is registered without the fourth argument, and its MyObj is then taken as the owner for
' every control registered after it. Moving a control's Register call under another window's block
' would attach the control to that window instead.
Register(Окно10Окно10, New Forms(True, False, True, False), "Окно10Окно10")
' w1 is passed to every Окно1 control below, including the menu items and ПамятьНомерСтроки, which
' are not placed on the form.
Dim w1 = Окно10Окно10.MyObj
Register(Окно10Двойная_панель10, New DPanel(True, True, False), "Окно10Двойная_панель10", w1)
Register(Окно10НадписьНаименованиеТоваров0, New Label(True, True, False), "Окно10НадписьНаименованиеТоваров0", w1)
Register(Окно10Таблица10, New Table(True, True, False), "Окно10Таблица10", w1)
Register(Окно10ТекстКод0, New TextBoks(True, True, False), "Окно10ТекстКод0", w1)
Register(Окно10ТекстНаименование0, New TextBoks(True, True, False), "Окно10ТекстНаименование0", w1)
Register(Окно10ТекстЦена0, New TextBoks(True, True, False), "Окно10ТекстЦена0", w1)
Register(Окно10КнопкаДобавить10, New Button(True, True, False), "Окно10КнопкаДобавить10", w1)
Register(Окно10Надпись30, New Label(True, True, False), "Окно10Надпись30", w1)
Register(Окно10Надпись40, New Label(True, True, False), "Окно10Надпись40", w1)
Register(Окно10Надпись50, New Label(True, True, False), "Окно10Надпись50", w1)
Register(Окно10Надпись60, New Label(True, True, False), "Окно10Надпись60", w1)
Register(Окно10Календарь0, New Calendar(True, True, False), "Окно10Календарь0", w1)
Register(Окно10ГалочкаУдалений0, New CheckBoks(True, True, False), "Окно10ГалочкаУдалений0", w1)
Register(Окно10ГалочкаИзменений0, New CheckBoks(True, True, False), "Окно10ГалочкаИзменений0", w1)
Register(Окно10НадписьНаличиеВМагазинах0, New Label(True, True, False), "Окно10НадписьНаличиеВМагазинах0", w1)
Register(Окно10Таблица20, New Table(True, True, False), "Окно10Таблица20", w1)
Register(Окно10ТекстКод20, New TextBoks(True, True, False), "Окно10ТекстКод20", w1)
Register(Окно10ТекстМагазин0, New TextBoks(True, True, False), "Окно10ТекстМагазин0", w1)
Register(Окно10ТекстКоличество0, New TextBoks(True, True, False), "Окно10ТекстКоличество0", w1)
Register(Окно10КнопкаДобавить20, New Button(True, True, False), "Окно10КнопкаДобавить20", w1)
Register(Окно10Надпись10, New Label(True, True, False), "Окно10Надпись10", w1)
Register(Окно10Надпись20, New Label(True, True, False), "Окно10Надпись20", w1)
Register(Окно10Надпись70, New Label(True, True, False), "Окно10Надпись70", w1)
Register(Окно10ГалочкаРазмеров0, New CheckBoks(True, True, False), "Окно10ГалочкаРазмеров0", w1)
Register(Окно10ГалочкаВыделений0, New CheckBoks(True, True, False), "Окно10ГалочкаВыделений0", w1)
Register(Окно10МенюТаблиц0, New CMenu(True, True, False), "Окно10МенюТаблиц0", w1)
' Menu items use MMenus with four arguments. The separator is registered like the other items, but
' no click handler is attached to it.
Register(Окно10ПунктДублировать0, New MMenus(True, True, False, False), "Окно10ПунктДублировать0", w1)
Register(Окно10ПунктУдалить0, New MMenus(True, True, False, False), "Окно10ПунктУдалить0", w1)
Register(Окно10ПунктРазделитель0, New MMenus(True, True, False, False), "Окно10ПунктРазделитель0", w1)
Register(Окно10ПунктВыделитьВсе0, New MMenus(True, True, False, False), "Окно10ПунктВыделитьВсе0", w1)
Register(Окно10ПамятьНомерСтроки0, New Memory(True, True, False), "Окно10ПамятьНомерСтроки0", w1)
Register(Окно10Надпись80, New Label(True, True, False), "Окно10Надпись80", w1)
Register(Окно10СписокОтчетов0, New ListBoks(True, True, False), "Окно10СписокОтчетов0", w1)
Register(Окно10ТекстЗапроса0, New TextBoks(True, True, False), "Окно10ТекстЗапроса0", w1)
Register(Окно10КнопкаОтчетов0, New Button(True, True, False), "Окно10КнопкаОтчетов0", w1)

' Окно2 is registered the same way as Окно1. Its objects hang off w2, so the report handlers find
' them as "Окно2.<name>".
Register(Окно20Окно20, New Forms(True, False, True, False), "Окно20Окно20")
Dim w2 = Окно20Окно20.MyObj
Register(Окно20ТаблицаОтчета0, New Table(True, True, False), "Окно20ТаблицаОтчета0", w2)
Register(Окно20НадписьОтчета0, New Label(True, True, False), "Окно20НадписьОтчета0", w2)
Register(Окно20КнопкаПросмотр0, New Button(True, True, False), "Окно20КнопкаПросмотр0", w2)
Register(Окно20КнопкаПечать0, New Button(True, True, False), "Окно20КнопкаПечать0", w2)
Register(Окно20Окно_печати10, New PrintWindow(True, True, False), "Окно20Окно_печати10", w2)

' The helper objects' window is never shown; its objects are known by their names.
Register(_Полезные_объекты0_Полезные_объекты0, New Forms(True, False, True, False), "_Полезные_объекты0_Полезные_объекты0")
Dim w3 = _Полезные_объекты0_Полезные_объекты0.MyObj
' Each helper object gets the same name string in its Poleznie constructor as the PoleznieObj
' field declaration and the Props.Name assignment further down. All three use the same string.
Register(_Полезные_объекты0_Экран0, New Poleznie("_Экран"), "_Полезные_объекты0_Экран0", w3)
Register(_Полезные_объекты0_Файлы_и_папки0, New Poleznie("_Файлы и папки"), "_Полезные_объекты0_Файлы_и_папки0", w3)
Register(_Полезные_объекты0_Прерывания0, New Poleznie("_Прерывания"), "_Полезные_объекты0_Прерывания0", w3)
Register(_Полезные_объекты0_Система0, New Poleznie("_Система"), "_Полезные_объекты0_Система0", w3)
Register(_Полезные_объекты0_Реестр0, New Poleznie("_Реестр"), "_Полезные_объекты0_Реестр0", w3)
Register(_Полезные_объекты0_Вызвать_событие0, New Poleznie("_Вызвать событие"), "_Полезные_объекты0_Вызвать_событие0", w3)
Register(_Полезные_объекты0_Текст0, New Poleznie("_Текст"), "_Полезные_объекты0_Текст0", w3)
Register(_Полезные_объекты0_Показать_сообщение0, New Poleznie("_Показать сообщение"), "_Полезные_объекты0_Показать_сообщение0", w3)
Register(_Полезные_объекты0_Дата0, New Poleznie("_Дата"), "_Полезные_объекты0_Дата0", w3)
Register(_Полезные_объекты0_Расширенные_возможности0, New Poleznie("_Расширенные возможности"), "_Полезные_объекты0_Расширенные_возможности0", w3)
' 30 marks the end of registration.
ProgressForm.ProgressBar1.Value = 30

' Окно1: the products (left part of the panel) and the stock (right part) with their input
' fields, and the reports below the panel.
Окно10Окно10.Controls.AddRange({Окно10Двойная_панель10, Окно10Надпись80, Окно10СписокОтчетов0, Окно10ТекстЗапроса0, Окно10КнопкаОтчетов0})
Окно10Двойная_панель10.Panel1.Controls.AddRange({Окно10НадписьНаименованиеТоваров0, Окно10Таблица10, Окно10Надпись30, Окно10ТекстКод0,
    Окно10Надпись40, Окно10ТекстНаименование0, Окно10Надпись50, Окно10ТекстЦена0, Окно10Надпись60, Окно10Календарь0,
    Окно10КнопкаДобавить10, Окно10ГалочкаУдалений0, Окно10ГалочкаИзменений0})
Окно10Двойная_панель10.Panel2.Controls.AddRange({Окно10НадписьНаличиеВМагазинах0, Окно10Таблица20, Окно10Надпись10, Окно10ТекстКод20,
    Окно10Надпись20, Окно10ТекстМагазин0, Окно10Надпись70, Окно10ТекстКоличество0, Окно10КнопкаДобавить20,
    Окно10ГалочкаРазмеров0, Окно10ГалочкаВыделений0})
Окно10МенюТаблиц0.MyObj.addMMenuItem(Окно10ПунктДублировать0.MyObj)
Окно10МенюТаблиц0.MyObj.addMMenuItem(Окно10ПунктУдалить0.MyObj)
Окно10МенюТаблиц0.MyObj.addMMenuItem(Окно10ПунктРазделитель0.MyObj)
Окно10МенюТаблиц0.MyObj.addMMenuItem(Окно10ПунктВыделитьВсе0.MyObj)
Окно10Таблица10.ContextMenuStrip = Окно10МенюТаблиц0.CnMn
Окно10Таблица20.ContextMenuStrip = Окно10МенюТаблиц0.CnMn
Окно10СписокОтчетов0.Items.AddRange({"Товары дороже 100", "Товары на букву «в»", "Товары, поступившие после 25.06.2008",
    "Валенок во всех магазинах", "Стоимость товаров в магазинах", "Суммарная стоимость каждого товара"})
Окно20Окно20.Controls.AddRange({Окно20НадписьОтчета0, Окно20ТаблицаОтчета0, Окно20КнопкаПросмотр0, Окно20КнопкаПечать0})
' 50 marks the point where every object is placed in its container.
ProgressForm.ProgressBar1.Value = 50

With Окно10Окно10.Props
    ' .Name must stay "Окно1", because the handlers look objects up by "Окно1.<control name>".
    ' MainForm "Да" makes this window's FormClosing and Disposed handlers set isCLOSING and call
    ' Application.Exit, so closing Окно1 ends the program.
    .Name = perevesti("Окно1", 1) : .MainForm = perevesti("Да", 1) : .Text = perevesti("Товары и их наличие в магазинах", 1)
    .Width = perevesti("900", 1) : .Height = perevesti("660", 1)
End With
With Окно10Двойная_панель10.Props
    ' With a panel width of 900, a SplitterDistance of 450 gives the products half and the stock
    ' half roughly equal space.
    .Name = perevesti("Двойная панель1", 1) : .X = perevesti("0", 1) : .Y = perevesti("0", 1) : .Width = perevesti("900", 1)
    ' The panel height of 470 ends just above the reports label at Y 476. The four-side anchor
    ' lets the panel stretch with the window.
    .Height = perevesti("470", 1) : .SplitterDistance = perevesti("450", 1) : .Anchor = perevesti("справа_слева_сверху_снизу", 1)
End With
' The tables grow with the window; the fields under them keep to the bottom edge.
With Окно10НадписьНаименованиеТоваров0.Props
    ' Each control's Name is the part after the dot in the handlers' unique names. Renaming one,
    ' such as "Таблица1", breaks every GetObjFromUniqName lookup that uses it.
    .Name = perevesti("НадписьНаименованиеТоваров", 1) : .Text = perevesti("Наименования товаров", 1)
    .X = perevesti("6", 1) : .Y = perevesti("4", 1) : .Width = perevesti("300", 1) : .Height = perevesti("16", 1)
End With
With Окно10Таблица10.Props
    ' At the width set here, Таблица1's SizeChanged handler gives column 1 a width of 438 − 205 =
    ' 233, between fixed columns of 30 and 50.
    .Name = perevesti("Таблица1", 1) : .X = perevesti("6", 1) : .Y = perevesti("22", 1) : .Width = perevesti("438", 1)
    ' "строки" matches what the ГалочкаВыделений handler sets when the box is not checked "Да", so
    ' the table starts out consistent with the unchecked box.
    .Height = perevesti("250", 1) : .Anchor = perevesti("справа_слева_сверху_снизу", 1) : .Selectionmode = perevesti("строки", 1)
End With
With Окно10Надпись30.Props
    .Name = perevesti("Надпись3", 1) : .Text = perevesti("Код:", 1) : .X = perevesti("6", 1) : .Y = perevesti("283", 1)
    .Width = perevesti("90", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстКод0.Props
    .Name = perevesti("ТекстКод", 1) : .X = perevesti("100", 1) : .Y = perevesti("280", 1) : .Width = perevesti("60", 1)
    ' ТекстКод and ТекстЦена are set to "Цифры", while the name field is set to "Все". Every text
    ' field's KeyPress handler sends the key to TextBoxAllow.
    .Anchor = perevesti("слева_снизу", 1) : .AllowInput = perevesti("Цифры", 1)
End With
With Окно10Надпись40.Props
    .Name = perevesti("Надпись4", 1) : .Text = perevesti("Наименование:", 1) : .X = perevesti("6", 1) : .Y = perevesti("309", 1)
    .Width = perevesti("90", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстНаименование0.Props
    .Name = perevesti("ТекстНаименование", 1) : .X = perevesti("100", 1) : .Y = perevesti("306", 1) : .Width = perevesti("130", 1)
    .Anchor = perevesti("слева_снизу", 1) : .AllowInput = perevesti("Все", 1)
End With
With Окно10Надпись50.Props
    .Name = perevesti("Надпись5", 1) : .Text = perevesti("Цена:", 1) : .X = perevesti("6", 1) : .Y = perevesti("335", 1)
    .Width = perevesti("90", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстЦена0.Props
    .Name = perevesti("ТекстЦена", 1) : .X = perevesti("100", 1) : .Y = perevesti("332", 1) : .Width = perevesti("70", 1)
    .Anchor = perevesti("слева_снизу", 1) : .AllowInput = perevesti("Цифры", 1)
End With
With Окно10Надпись60.Props
    .Name = perevesti("Надпись6", 1) : .Text = perevesti("Дата поступления:", 1) : .X = perevesti("240", 1) : .Y = perevesti("283", 1)
    .Width = perevesti("150", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10Календарь0.Props
    ' No size is given for Календарь. Its Selecteddate is the fourth value that КнопкаДобавить1
    ' passes to Rowsadd.
    .Name = perevesti("Календарь", 1) : .X = perevesti("240", 1) : .Y = perevesti("300", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10КнопкаДобавить10.Props
    ' КнопкаДобавить1 sends ТекстКод, ТекстНаименование, ТекстЦена and the calendar date to
    ' Таблица1 in that order.
    .Name = perevesti("КнопкаДобавить1", 1) : .Text = perevesti("Добавить", 1) : .X = perevesti("100", 1) : .Y = perevesti("360", 1)
    .Width = perevesti("130", 1) : .Height = perevesti("25", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ГалочкаУдалений0.Props
    ' No Checked value is set, so both boxes start in their default state. Their handlers run only
    ' when the state changes, which can only happen after initialization.
    .Name = perevesti("ГалочкаУдалений", 1) : .Text = perevesti("Запретить удаление строк", 1) : .X = perevesti("6", 1)
    .Y = perevesti("395", 1) : .Width = perevesti("230", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ГалочкаИзменений0.Props
    .Name = perevesti("ГалочкаИзменений", 1) : .Text = perevesti("Запретить изменения", 1) : .X = perevesti("6", 1)
    .Y = perevesti("420", 1) : .Width = perevesti("230", 1) : .Anchor = perevesti("слева_снизу", 1)
End With

With Окно10НадписьНаличиеВМагазинах0.Props
    .Name = perevesti("НадписьНаличиеВМагазинах", 1) : .Text = perevesti("Наличие в магазинах", 1)
    .X = perevesti("6", 1) : .Y = perevesti("4", 1) : .Width = perevesti("300", 1) : .Height = perevesti("16", 1)
End With
With Окно10Таблица20.Props
    ' At the width set here, Таблица2's SizeChanged handler gives column 1 a width of 434 − 180 =
    ' 254, between fixed columns of 80 and 70.
    .Name = perevesti("Таблица2", 1) : .X = perevesti("6", 1) : .Y = perevesti("22", 1) : .Width = perevesti("434", 1)
    .Height = perevesti("250", 1) : .Anchor = perevesti("справа_слева_сверху_снизу", 1) : .Selectionmode = perevesti("строки", 1)
End With
With Окно10Надпись10.Props
    .Name = perevesti("Надпись1", 1) : .Text = perevesti("Код товара:", 1) : .X = perevesti("6", 1) : .Y = perevesti("283", 1)
    .Width = perevesti("90", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстКод20.Props
    ' ТекстКод2 and ТекстКоличество get "Цифры", and ТекстМагазин gets "Все". КнопкаДобавить2
    ' passes these three fields to Rowsadd in the order code, store, quantity.
    .Name = perevesti("ТекстКод2", 1) : .X = perevesti("100", 1) : .Y = perevesti("280", 1) : .Width = perevesti("60", 1)
    .Anchor = perevesti("слева_снизу", 1) : .AllowInput = perevesti("Цифры", 1)
End With
With Окно10Надпись20.Props
    .Name = perevesti("Надпись2", 1) : .Text = perevesti("Магазин:", 1) : .X = perevesti("6", 1) : .Y = perevesti("309", 1)
    .Width = perevesti("90", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстМагазин0.Props
    .Name = perevesti("ТекстМагазин", 1) : .X = perevesti("100", 1) : .Y = perevesti("306", 1) : .Width = perevesti("130", 1)
    .Anchor = perevesti("слева_снизу", 1) : .AllowInput = perevesti("Все", 1)
End With
With Окно10Надпись70.Props
    .Name = perevesti("Надпись7", 1) : .Text = perevesti("Количество:", 1) : .X = perevesti("6", 1) : .Y = perevesti("335", 1)
    .Width = perevesti("90", 1) : .Height = perevesti("16", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстКоличество0.Props
    .Name = perevesti("ТекстКоличество", 1) : .X = perevesti("100", 1) : .Y = perevesti("332", 1) : .Width = perevesti("70", 1)
    .Anchor = perevesti("слева_снизу", 1) : .AllowInput = perevesti("Цифры", 1)
End With
With Окно10КнопкаДобавить20.Props
    .Name = perevesti("КнопкаДобавить2", 1) : .Text = perevesti("Добавить", 1) : .X = perevesti("100", 1) : .Y = perevesti("360", 1)
    .Width = perevesti("130", 1) : .Height = perevesti("25", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ГалочкаРазмеров0.Props
    ' Checking this box turns off resizing of both columns and rows in Таблица2, because the
    ' handler inverts Checked.
    .Name = perevesti("ГалочкаРазмеров", 1) : .Text = perevesti("Запретить менять размеры ячеек", 1) : .X = perevesti("6", 1)
    .Y = perevesti("395", 1) : .Width = perevesti("300", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ГалочкаВыделений0.Props
    ' Checking this box switches Таблица2 to "ячейки" selection. Unchecking it returns the table
    ' to "строки".
    .Name = perevesti("ГалочкаВыделений", 1) : .Text = perevesti("Выделять ячейки, а не строки", 1) : .X = perevesti("6", 1)
    .Y = perevesti("420", 1) : .Width = perevesti("300", 1) : .Anchor = perevesti("слева_снизу", 1)
End With

Окно10МенюТаблиц0.Props.Name = perevesti("МенюТаблиц", 1)
' The menu item names matter only for lookups. Their actions come from the click handlers, which
' act on the table stored in МенюТаблиц.OwnerObject.
With Окно10ПунктДублировать0.Props : .Name = perevesti("ПунктДублировать", 1) : .Text = perevesti("Дублировать", 1) : End With
With Окно10ПунктУдалить0.Props : .Name = perevesti("ПунктУдалить", 1) : .Text = perevesti("Удалить", 1) : End With
' With Text "-", this entry sits between the item actions and "Выделить все" in the menu order
' built by addMMenuItem.
With Окно10ПунктРазделитель0.Props : .Name = perevesti("ПунктРазделитель", 1) : .Text = perevesti("-", 1) : End With
With Окно10ПунктВыделитьВсе0.Props : .Name = perevesti("ПунктВыделитьВсе", 1) : .Text = perevesti("Выделить все", 1) : End With
Окно10ПамятьНомерСтроки0.Props.Name = perevesti("ПамятьНомерСтроки", 1)

' The reports: choosing one puts its query in ТекстЗапроса, the button shows what the query gives.
With Окно10Надпись80.Props
    ' The label sits at Y 476, just below the panel, which ends at 470.
    .Name = perevesti("Надпись8", 1) : .Text = perevesti("Отчеты (выберите отчет; его запрос справа можно изменить):", 1)
    .X = perevesti("6", 1) : .Y = perevesti("476", 1) : .Width = perevesti("600", 1) : .Height = perevesti("16", 1)
    .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10СписокОтчетов0.Props
    ' The list runs from Y 494 to 620. The list items are added in the same order as the queries
    ' indexed "0" to "5" in the SelectedIndexChanged handler, so reordering the items would pair
    ' names with the wrong queries.
    .Name = perevesti("СписокОтчетов", 1) : .X = perevesti("6", 1) : .Y = perevesti("494", 1) : .Width = perevesti("300", 1)
    .Height = perevesti("126", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно10ТекстЗапроса0.Props
    ' MultiLine is needed because queries 4 and 5 contain vbNewLine breaks. In a single-line box
    ' those queries would show only their first line.
    .Name = perevesti("ТекстЗапроса", 1) : .MultiLine = perevesti("Да", 1) : .X = perevesti("312", 1) : .Y = perevesti("494", 1)
    .Width = perevesti("582", 1) : .Height = perevesti("160", 1) : .Anchor = perevesti("справа_слева_снизу", 1)
    ' "Все" lets the user type a query freely. The report button runs whatever text is in this box
    ' at click time.
    .AllowInput = perevesti("Все", 1)
End With
With Окно10КнопкаОтчетов0.Props
    ' At Y 626 the button sits just below the list's bottom edge at 620.
    .Name = perevesti("КнопкаОтчетов", 1) : .Text = perevesti("Показать отчет", 1) : .X = perevesti("6", 1) : .Y = perevesti("626", 1)
    .Width = perevesti("300", 1) : .Height = perevesti("28", 1) : .Anchor = perevesti("слева_снизу", 1)
End With

With Окно20Окно20.Props
    ' MainForm "Нет" makes closing Окно2 cancel the close and only hide the window. Visible "Нет"
    ' keeps it hidden until the report button calls Show.
    .Name = perevesti("Окно2", 1) : .MainForm = perevesti("Нет", 1) : .Visible = perevesti("Нет", 1)
    .Text = perevesti("Отчет", 1) : .Width = perevesti("600", 1) : .Height = perevesti("420", 1)
End With
With Окно20НадписьОтчета0.Props
    ' "Отчет" is only the starting caption. Each report run replaces it with the list item's text,
    ' and both print handlers copy it into Printtext.
    .Name = perevesti("НадписьОтчета", 1) : .Text = perevesti("Отчет", 1) : .FontBold = perevesti("Да", 1) : .X = perevesti("6", 1)
    .Y = perevesti("6", 1) : .Width = perevesti("588", 1) : .Height = perevesti("20", 1) : .Anchor = perevesti("справа_слева_сверху", 1)
End With
With Окно20ТаблицаОтчета0.Props
    ' The name "ТаблицаОтчета" is the bare string the print handlers assign to Printtable.
    ' Readonlytable "Да" keeps query results from being edited.
    .Name = perevesti("ТаблицаОтчета", 1) : .Readonlytable = perevesti("Да", 1) : .X = perevesti("6", 1) : .Y = perevesti("30", 1)
    .Width = perevesti("588", 1) : .Height = perevesti("350", 1) : .Anchor = perevesti("справа_слева_сверху_снизу", 1)
End With
With Окно20КнопкаПросмотр0.Props
    ' Просмотр and Печать sit side by side at X 6 and X 132. They share one print window and
    ' differ only in the dialog they open.
    .Name = perevesti("КнопкаПросмотр", 1) : .Text = perevesti("Просмотр", 1) : .X = perevesti("6", 1) : .Y = perevesti("388", 1)
    .Width = perevesti("120", 1) : .Height = perevesti("26", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
With Окно20КнопкаПечать0.Props
    .Name = perevesti("КнопкаПечать", 1) : .Text = perevesti("Печать", 1) : .X = perevesti("132", 1) : .Y = perevesti("388", 1)
    .Width = perevesti("120", 1) : .Height = perevesti("26", 1) : .Anchor = perevesti("слева_снизу", 1)
End With
Окно20Окно_печати10.Props.Name = perevesti("Окно печати1", 1)

' These names are assigned as plain strings, without perevesti. Visible "Нет" keeps the helper
' window hidden.
With _Полезные_объекты0_Полезные_объекты0.Props : .Name = "_Полезные объекты" : .Visible = "Нет" : End With
_Полезные_объекты0_Экран0.Props.Name = "_Экран"
_Полезные_объекты0_Файлы_и_папки0.Props.Name = "_Файлы и папки"
_Полезные_объекты0_Прерывания0.Props.Name = "_Прерывания"
_Полезные_объекты0_Система0.Props.Name = "_Система"
_Полезные_объекты0_Реестр0.Props.Name = "_Реестр"
_Полезные_объекты0_Вызвать_событие0.Props.Name = "_Вызвать событие"
_Полезные_объекты0_Текст0.Props.Name = "_Текст"
_Полезные_объекты0_Показать_сообщение0.Props.Name = "_Показать сообщение"
_Полезные_объекты0_Дата0.Props.Name = "_Дата"
_Полезные_объекты0_Расширенные_возможности0.Props.Name = "_Расширенные возможности"
' 90 marks the point where every property is set, just before loading and creation.
ProgressForm.ProgressBar1.Value = 90

' Load runs for each object of each window while isINITIALIZATED is still True. Any event that
' Load raises therefore reaches handlers that return at once.
For Each window In RunProj.f
    For Each o In window.MyObjs
        ' Load is called through o.obj, the same member that RaiseCreate uses below.
        o.obj.Load()
    Next
Next
' Clearing the flag here is what lets the Created handlers below do real work. If it were cleared
' after the creation loop, Окно1 would never open its tables.
RunProj.isINITIALIZATED = False
' Controls first, each window last: Окно1's creation opens the two tables.
For Each window In RunProj.f
    ' Skip(1) drops the first entry of MyObjs, and the window itself is appended at the end. That
    ' is what puts each window's creation after its controls'. Removing either part would change
    ' which objects get a Create event and in what order.
    For Each o In window.MyObjs.Skip(1).Concat({window})
        ' For Окно1 this ends in its Created handler. That handler opens both tables through
        ' OpenAccess and calls both Sizechanged handlers directly to size the columns.
        o.obj.RaiseCreate()
    Next
Next
' The progress form stays up until every Create event has finished, including the database loading
' started by Окно1.
ProgressForm.Hide()
End Sub

End Module
