' Wires the events of the windows and controls to runtime actions through a shared project object.
' Window events decide whether closing ends the application or only hides the window, using each
' window's MainForm and ForbidClose properties and the shared proj.isCLOSING flag. Each control
' event returns at once while RunProj.isINITIALIZATED is set, wraps its work in a PropertysSobyt
' that is finished with Zavershit, and reaches controls by unique name through
' RunProj.GetObjFromUniqName. Window creation opens two Access tables and then calls the two size
' handlers directly, so the grids get their first column widths before any resize happens.
Partial Module CodeAlg

    Public Sub Окно10Окно10_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Окно10.Disposed
        ' Disposing a window marked as main through DaOrNet sets the closing flag before
        ' Application.Exit, so FormClosing handlers of other windows fired during the exit close
        ' those windows instead of only hiding them.
        If DaOrNet(Окно10Окно10.Props.MainForm) Then proj.isCLOSING = True : Application.Exit()
    End Sub

    Public Sub Окно10Окно10_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Окно10Окно10.FormClosing
        ' A window whose ForbidClose passes DaOrNet can never be closed by the user, and this
        ' check comes first, so it wins even over a main-window setting.
        If DaOrNet(Окно10Окно10.Props.ForbidClose) Then e.Cancel = True : Return
        ' MainForm is matched case-insensitively against trans("Да"), and the match is not done
        ' through DaOrNet. Once any window sets proj.isCLOSING, every later FormClosing takes this
        ' branch and lets the window close.
        If UCase(Окно10Окно10.Props.MainForm) = UCase(trans("Да")) Or proj.isCLOSING Then Окно10Окно10.Hide() : proj.isCLOSING = True : Application.Exit() : Return
        ' For a non-main window the close is cancelled and the window is only hidden, so its
        ' instance and control state survive for the next time it is shown.
        e.Cancel = True
        Окно10Окно10.Hide()
    End Sub

    Public Sub Окно10ТекстКод0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстКод0.KeyPress
        ' Setting Handled to the result of TextBoxAllow means a True result drops the keystroke
        ' before the text box sees it. The other key handlers below follow the same pattern.
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно10ТекстНаименование0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстНаименование0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно10ТекстЦена0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстЦена0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно10ТекстКод20_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстКод20.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно10ТекстМагазин0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстМагазин0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно10ТекстКоличество0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстКоличество0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно10ТекстЗапроса0_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10ТекстЗапроса0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub

    Public Sub Окно20Окно20_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно20Окно20.Disposed
        ' Same exit rule as the first window: only a window whose MainForm passes DaOrNet ends the
        ' application when it is disposed.
        If DaOrNet(Окно20Окно20.Props.MainForm) Then proj.isCLOSING = True : Application.Exit()
    End Sub

    Public Sub Окно20Окно20_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Окно20Окно20.FormClosing
        ' Same close policy as the first window: ForbidClose blocks closing, a main window or an
        ' exit already in progress quits, and any other window is hidden.
        If DaOrNet(Окно20Окно20.Props.ForbidClose) Then e.Cancel = True : Return
        If UCase(Окно20Окно20.Props.MainForm) = UCase(trans("Да")) Or proj.isCLOSING Then Окно20Окно20.Hide() : proj.isCLOSING = True : Application.Exit() : Return
        e.Cancel = True
        Окно20Окно20.Hide()
    End Sub

    Public Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Полезные_объекты0_Полезные_объекты0.Disposed
        ' Disposal ends the application only when MainForm passes DaOrNet.
        If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then proj.isCLOSING = True : Application.Exit()
    End Sub

    Public Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles _Полезные_объекты0_Полезные_объекты0.FormClosing
        ' Same three-way close policy as the other windows, applied to this form.
        If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then e.Cancel = True : Return
        If UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = UCase(trans("Да")) Or proj.isCLOSING Then _Полезные_объекты0_Полезные_объекты0.Hide() : proj.isCLOSING = True : Application.Exit() : Return
        e.Cancel = True
        _Полезные_объекты0_Полезные_объекты0.Hide()
    End Sub

    Public Sub Окно10Окно10_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Окно10.Created
        If RunProj.isINITIALIZATED Then Return
        ' The event object is created before the tables open, and Zavershit runs only after both
        ' the loads and the width setup are done.
        Dim Sobyt As New PropertysSobyt(Окно10Окно10.MyObj, e, Nothing, "Создание")

        ' Each grid is loaded from the named table of the database file "База данных.accdb", and
        ' its column widths are set immediately after it is loaded.
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.OpenAccess("База данных.accdb", "Наименования_товаров")
        Окно10Таблица10_Sizechanged(Окно10Таблица10, Nothing)

        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.OpenAccess("База данных.accdb", "Наличие_в_магазинах")
        Окно10Таблица20_Sizechanged(Окно10Таблица20, Nothing)

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица10_Sizechanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Таблица10.SizeChanged
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица10.MyObj, e, Nothing, "Изменились размеры")

        ' Columns 0 and 2 are fixed, and column 1 takes the grid width less 205. For example, a
        ' width of 600 gives widths of 30, 395 and 50.
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Columnswidth(0) = 30
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Columnswidth(1) = ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Width) - 205
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Columnswidth(2) = 50

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица10_Cellendedit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Окно10Таблица10.CellEndEdit
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица10.MyObj, e, Nothing, "Конец редактирования ячеки")

        ' Every finished cell edit writes the whole grid back through SaveAccess, so edits persist
        ' at once and no separate save step exists.
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.SaveAccess()

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица10_Rowsremoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles Окно10Таблица10.RowsRemoved
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица10.MyObj, e, Nothing, "Удалили строку")

        ' While isSelecExecute is set, the handler returns before SaveAccess and before Zavershit,
        ' so rows removed during that time are not written back.
        If Окно10Таблица10.Props.isSelecExecute Then Return
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.SaveAccess()

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица10_Rowsadded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles Окно10Таблица10.RowsAdded
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица10.MyObj, e, Nothing, "Добавли строку")

        ' Rows added while isSelecExecute is set skip the save. Otherwise each added row,
        ' including one appended by the add button, triggers SaveAccess.
        If Окно10Таблица10.Props.isSelecExecute Then Return
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.SaveAccess()

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица10_Gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Таблица10.GotFocus
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица10.MyObj, e, Nothing, "Получение фокуса")

        ' Focus decides which grid the shared table menu acts on. The last grid to gain focus
        ' becomes its Ownerobject.
        RunProj.GetObjFromUniqName("Окно1.МенюТаблиц").Props.Ownerobject = "Таблица1"

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10КнопкаДобавить10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10КнопкаДобавить10.Click
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10КнопкаДобавить10.MyObj, e, Nothing, "Клик")

        ' The new row's values are taken in column order: the code text, the name text, the price
        ' text, and the calendar's selected date. They are passed as they stand, with no checks.
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Rowsadd(RunProj.GetObjFromUniqName("Окно1.ТекстКод").Props.Text, RunProj.GetObjFromUniqName("Окно1.ТекстНаименование").Props.Text, RunProj.GetObjFromUniqName("Окно1.ТекстЦена").Props.Text, RunProj.GetObjFromUniqName("Окно1.Календарь").Props.Selecteddate)

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10ГалочкаУдалений0_Checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ГалочкаУдалений0.CheckedChanged
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10ГалочкаУдалений0.MyObj, e, Nothing, "Изменение отметки")

        ' The checkbox works in reverse: when it is checked, users cannot delete rows, and when it
        ' is unchecked, deletion is allowed.
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.AllowUserToDeleteRows = Props.Invert(RunProj.GetObjFromUniqName("Окно1.ГалочкаУдалений").Props.Checked)

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10ГалочкаИзменений0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ГалочкаИзменений0.Click
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10ГалочкаИзменений0.MyObj, e, Nothing, "Клик")

        ' Read-only mode follows the checkbox directly. It is applied on Click, unlike the delete
        ' checkbox, which reacts to CheckedChanged.
        RunProj.GetObjFromUniqName("Окно1.Таблица1").Props.Readonlytable = RunProj.GetObjFromUniqName("Окно1.ГалочкаИзменений").Props.Checked

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица20_Sizechanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Таблица20.SizeChanged
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица20.MyObj, e, Nothing, "Изменились размеры")

        ' Column 1 of the second grid gets the width less 180. For example, a width of 500 gives
        ' widths of 80, 320 and 70.
        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.Columnswidth(0) = 80
        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.Columnswidth(1) = ToDouble(RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.Width) - 180
        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.Columnswidth(2) = 70

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица20_Cellendedit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Окно10Таблица20.CellEndEdit
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица20.MyObj, e, Nothing, "Конец редактирования ячеки")

        ' As with the first grid, each finished edit saves the whole second grid at once.
        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.SaveAccess()

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица20_Rowsremoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles Окно10Таблица20.RowsRemoved
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица20.MyObj, e, Nothing, "Удалили строку")

        ' Removals made while isSelecExecute is set are not saved, and the handler leaves without
        ' calling Zavershit.
        If Окно10Таблица20.Props.isSelecExecute Then Return
        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.SaveAccess()

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица20_Rowsadded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles Окно10Таблица20.RowsAdded
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица20.MyObj, e, Nothing, "Добавли строку")

        ' Added rows are saved unless isSelecExecute is set.
        If Окно10Таблица20.Props.isSelecExecute Then Return
        RunProj.GetObjFromUniqName("Окно1.Таблица2").Props.SaveAccess()

        Sobyt.Zavershit()
    End Sub

    Public Sub Окно10Таблица20_Gotfocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Таблица20.GotFocus
        If RunProj.isINITIALIZATED Then Return
        Dim Sobyt As New PropertysSobyt(Окно10Таблица20.MyObj, e, Nothing, "Получение фокуса")

        ' Points the shared table menu at the second grid while it has focus.
        RunProj.GetObjFromUniqName("Окно1.МенюТаблиц").Props.Ownerobject = "Таблица2"

        Sobyt.Zavershit()
    End Sub
End Module
