Partial Module CodeAlg
    ''' <summary>
    ''' Builds the four windows, side by side, and the helper-objects form: every object is made,
    ''' registered and named, given its place, size and text, the windows are shown (Окно1 the main
    ''' one) and Окно1's КлиентСервер1 starts listening on its port. The rest keeps the defaults.
    ''' </summary>
    Sub Initial() 'Начало функции инициализации
        RunProj.isINITIALIZATED = True
        Chat(1, "Сервер чата", 0, Окно10Окно10, Окно10Двойная_панель10, Окно10Текст10, Окно10Большой_список10, Окно10КлиентСервер10)
        Окно10Окно10.Props.MainForm = perevesti("Да", 1)
        Окно10КлиентСервер10.Props.Server = perevesti("Да", 1)
        Окно10КлиентСервер10.Props.Port = perevesti("8001", 1)
        Окно10КлиентСервер10.Props.Nameinnetwork = perevesti("Сервер", 1)
        Client(2, Окно20Окно20, Окно20Двойная_панель10, Окно20Текст10, Окно20Большой_список10, Окно20КлиентСервер10,
            Окно20Надпись10, Окно20ТекстIp0, Окно20Надпись20, Окно20ТекстПорт0, Окно20Надпись30, Окно20ТекстИмя0, Окно20Кнопка10)
        Client(3, Окно30Окно30, Окно30Двойная_панель10, Окно30Текст10, Окно30Большой_список10, Окно30КлиентСервер10,
            Окно30Надпись10, Окно30ТекстIp0, Окно30Надпись20, Окно30ТекстПорт0, Окно30Надпись30, Окно30ТекстИмя0, Окно30Кнопка10)
        Client(4, Окно40Окно40, Окно40Двойная_панель10, Окно40Текст10, Окно40Большой_список10, Окно40КлиентСервер10,
            Окно40Надпись10, Окно40ТекстIp0, Окно40Надпись20, Окно40ТекстПорт0, Окно40Надпись30, Окно40ТекстИмя0, Окно40Кнопка10)

        Dim helpers = _Полезные_объекты0_Полезные_объекты0
        Reg(helpers, New Forms(True, False, True, False), "_Полезные объекты")
        helpers.Props.Visible = perevesti("Нет", 1)
        For Each h In {_Полезные_объекты0_Экран0, _Полезные_объекты0_Файлы_и_папки0, _Полезные_объекты0_Прерывания0,
                _Полезные_объекты0_Система0, _Полезные_объекты0_Реестр0, _Полезные_объекты0_Вызвать_событие0, _Полезные_объекты0_Текст0,
                _Полезные_объекты0_Показать_сообщение0, _Полезные_объекты0_Дата0, _Полезные_объекты0_Расширенные_возможности0}
            Reg(h, New Poleznie(h.Name), h.Name, helpers.MyObj)
        Next

        For Each o In RunProj.GetAllObjects()
            o.obj.Load()
        Next
        Окно10КлиентСервер10.Props.Connect()
        RunProj.isINITIALIZATED = False
        For Each frm In RunProj.f
            For Each o In frm.MyObjs.Skip(1)
                o.obj.RaiseCreate()
            Next
            frm.obj.RaiseCreate()
        Next
    End Sub 'Конец функции инициализации

    ''' <summary>Names an object and registers it (RunProj.Register) under its field's name, on the
    ''' window form (none: it is a window).</summary>
    Private Sub Reg(obj As Object, rec As MyObject, name As String, Optional form As Forms = Nothing)
        obj.Props.Name = perevesti(name, 1)
        Register(obj, rec, (If(form Is Nothing, name, form.Props.Name) & "0" & name & "0").Replace(" ", "_"), form)
    End Sub

    ''' <summary>Registers a control of the window f, puts it in parent and gives it its place, size,
    ''' text and the sides it keeps to.</summary>
    Private Sub Put(f As runF, parent As Control, obj As Object, rec As MyObject, name As String, x As Integer, y As Integer,
                    w As Integer, h As Integer, Optional text As String = "", Optional anchor As String = "Слева_Сверху")
        Reg(obj, rec, name, f.MyObj)
        parent.Controls.Add(obj)
        obj.Props.X = x
        obj.Props.Y = y
        obj.Props.Width = w
        obj.Props.Height = h
        obj.Props.Text = perevesti(text, 1)
        obj.Props.Anchor = perevesti(anchor, 1)
    End Sub

    ''' <summary>What every window has: under the top, Двойная панель1 with the log (Текст1,
    ''' read-only, many lines) and the list of names (Большой список1); КлиентСервер1 at the bottom.</summary>
    Private Sub Chat(n As Integer, title As String, top As Integer, f As runF, dp As runDP, log As runT, list As runL, cs As runCS)
        Reg(f, New Forms(True, False, True, False), "Окно" & n)
        f.Props.StartPosition = perevesti("Заданная координатами", 1)
        f.Props.X = (n - 1) * 320
        f.Props.Y = 0
        f.Props.Width = 300
        f.Props.Height = 360
        f.Props.Text = perevesti(title, 1)
        f.Props.MainForm = perevesti("Нет", 1)
        f.Props.ForbidClose = perevesti("Нет", 1)
        f.Props.Visible = perevesti("Да", 1)
        Put(f, f, dp, New DPanel(True, True, False), "Двойная панель1", 0, top, 300, 334 - top, , "справа_слева_сверху_снизу")
        dp.Props.SplitterDistance = 190
        Put(f, dp.Panel1, log, New TextBoks(True, True, False), "Текст1", 0, 0, 190, 334 - top)
        log.Props.Dock = perevesti("Заполнение", 1)
        log.Props.MultiLine = perevesti("Да", 1)
        log.Props.ReadOnly = perevesti("Да", 1)
        log.Props.BackColor = perevesti("Белый", 1)
        log.Props.AllowInput = perevesti("Все", 1)
        Put(f, dp.Panel2, list, New BList(True, True, False), "Большой список1", 0, 0, 100, 334 - top)
        list.Props.Dock = perevesti("Заполнение", 1)
        Put(f, f, cs, New KlientServer(True, True, False), "КлиентСервер1", 0, 336, 300, 24, , "справа_слева_снизу")
    End Sub

    ''' <summary>A client's window: the chat under the fields for the server's address and port and
    ''' the name, and Кнопка1 that connects.</summary>
    Private Sub Client(n As Integer, f As runF, dp As runDP, log As runT, list As runL, cs As runCS,
                       l1 As runLb, ip As runT, l2 As runLb, port As runT, l3 As runLb, name As runT, b As runB)
        Chat(n, "Клиент: введите IP, порт и имя", 84, f, dp, log, list, cs)
        Put(f, f, l1, New Label(True, True, False), "Надпись1", 4, 8, 80, 20, "IP сервера:")
        Put(f, f, ip, New TextBoks(True, True, False), "ТекстIp", 86, 6, 110, 20, "127.0.0.1")
        Put(f, f, l2, New Label(True, True, False), "Надпись2", 4, 34, 80, 20, "Порт:")
        Put(f, f, port, New TextBoks(True, True, False), "ТекстПорт", 86, 32, 60, 20, Окно10КлиентСервер10.Port)
        Put(f, f, l3, New Label(True, True, False), "Надпись3", 4, 60, 80, 20, "Ваше имя:")
        Put(f, f, name, New TextBoks(True, True, False), "ТекстИмя", 86, 58, 110, 20)
        Put(f, f, b, New Button(True, True, False), "Кнопка1", 202, 56, 94, 24, "Подключиться", "справа_сверху")
        ip.Props.AllowInput = perevesti("Все", 1)
        port.Props.AllowInput = perevesti("Цифры", 1)
        name.Props.AllowInput = perevesti("Все", 1)
    End Sub
End Module
