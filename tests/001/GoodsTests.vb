Imports System.IO

''' <summary>The goods database (001_part), built by its Initial on the tests' window thread over a
''' fresh copy of the shipped database, so no run depends on what an earlier one wrote.</summary>
Public Class GoodsTests
    ''' <summary>
    ''' VB runs shared field initializers before the shared constructor's body, so the copy exists
    ''' before Initial is called. Stored always reads this copy, even while the report test points
    ''' the program at another.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Fresh()
    ''' <summary>
    ''' Read once in the shared constructor, right after Initial and before any test can show Окно2
    ''' or move the focus, so the start-up checks hold in whatever order the tests run.
    ''' </summary>
    Private Shared ReadOnly Report2HiddenAtStart As Boolean
    Private Shared ReadOnly MenuOwnerAtStart As String

    Shared Sub New()
        Dim folder = Dir ' (the window thread can't read this class's fields before this ends)
        UI.Run(Sub()
                   ' pPath is set ahead of Initial, in the same call on the window thread, so
                   ' Initial already finds the copy.
                   RunProj.pPath = folder
                   CodeAlg.Initial()
               End Sub)
        Report2HiddenAtStart = UI.Get(Function() Not CodeAlg.Окно20Окно20.Visible)
        MenuOwnerAtStart = UI.Get(Function() CodeAlg.Окно10МенюТаблиц0.Props.Ownerobject)
    End Sub

    ''' <summary>A new folder with a copy of the database as the program ships it.</summary>
    Private Shared Function Fresh() As String
        ' A Guid in "N" form is 32 hex digits without dashes, so every call gets a folder nothing
        ' has used before. File.Copy, which refuses to overwrite, never meets an existing file
        ' there.
        Dim folder = Path.Combine(Path.GetTempPath(), "goods-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(UI.Folder, "База данных.accdb"), Path.Combine(folder, "База данных.accdb"))
        Return folder
    End Function

    ''' <summary>What the database file holds now, as a restarted program reads it.</summary>
    Private Shared Function Stored(sql As String) As String()
        ' Each call opens and disposes an AccessDb of its own, so it sees only what the program
        ' has written to the file, not what its grids hold. String.Join turns each field with
        ' ToString, so a DBNull field reads as empty, as in "23|Исправлено||".
        Using db As New AccessDb(Path.Combine(Dir, "База данных.accdb"))
            Return db.Fill(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
        End Using
    End Function

    ''' <summary>The table's rows as shown: its visible cells' values.</summary>
    Private Shared Function Shown(grid As DataGridView) As String()
        ' Only visible columns count. Each Value goes through ToString, so a date cell compares
        ' with Date.ToString() in the current culture, the way the tests build their expected
        ' rows.
        Return UI.Get(Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|",
            r.Cells.Cast(Of DataGridViewCell).Where(Function(c) c.OwningColumn.Visible).Select(Function(c) c.Value))).ToArray())
    End Function

    Private Shared Function Count(grid As DataGridView, row As String) As Integer
        ' This matches the whole row exactly. A count of 1 shows an added row appears once rather
        ' than twice, and a count of 2 shows Дублировать made a second copy.
        Return Shown(grid).Count(Function(r) r = row)
    End Function

    ''' <summary>Runs the action on the window thread while a timer there hands each modal window
    ''' it opens to done, until done says it has finished with it; gives the window's title.</summary>
    Private Shared Function Modal(action As Action, done As Func(Of Form, Boolean)) As String
        ' title is written on the window thread and read here only after UI.Run has returned. It
        ' stays Nothing if no modal window was accepted by done before action ended.
        Dim title As String = Nothing
        UI.Run(Sub()
                   Dim t As New Timer With {.Interval = 300}
                   ' ShowDialog inside action keeps the window thread's messages running, so this
                   ' timer still ticks while the dialog is open. A done that returns False, as the
                   ' preview test's does until a page is drawn, makes the timer try again 300 ms
                   ' later.
                   AddHandler t.Tick, Sub()
                                          Dim d = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                          If d IsNot Nothing AndAlso done(d) Then t.Stop() : title = d.Text
                                      End Sub
                   t.Start()
                   action()
                   t.Dispose()
               End Sub)
        Return title
    End Function

    Private Shared Function Shut(d As Form) As Boolean
        ' Closing a form shown by ShowDialog hides it and ends the call with DialogResult.Cancel,
        ' as its close box would.
        d.Close()
        Return True
    End Function

    Private Shared Function Accept(d As Form) As Boolean
        ' Presses the dialog's default button, as Enter would; the print test confirms the print
        ' dialog this way.
        d.AcceptButton.PerformClick()
        Return True
    End Function

    Private Shared Sub Click(control As Control)
        ' Setting Checked raises CheckedChanged but never Click. OnClick on a check box with
        ' AutoCheck also flips Checked, so two calls leave the box as it was, as the read-only
        ' test relies on.
        UI.Raise(control, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Start_ShowsBothTables_WithTheirColumnWidths()
        Dim t1 = CodeAlg.Окно10Таблица10, t2 = CodeAlg.Окно10Таблица20
        Assert.True(UI.Get(Function() CodeAlg.Окно10Окно10.Visible AndAlso Not ProgressForm.Label1.Visible))
        Assert.True(Report2HiddenAtStart)
        Assert.Contains("1|Валенки|150|" & New Date(2008, 7, 10).ToString(), Shown(t1))
        Assert.Contains("1|Северный|5", Shown(t2))
        ' The middle column takes the table's width less a fixed margin. With t1 600 wide it would
        ' be 395 beside 30 and 50; t2's margin is 180, beside 80 and 70.
        Assert.Equal({30, t1.Width - 205, 50}, UI.Get(Function() {t1.Columns(0).Width, t1.Columns(1).Width, t1.Columns(2).Width}))
        Assert.Equal({80, t2.Width - 180, 70}, UI.Get(Function() {t2.Columns(0).Width, t2.Columns(1).Width, t2.Columns(2).Width}))
        For Each name In {"Окно1.ТекстКод2", "Окно1.МенюТаблиц", "Окно1.ПамятьНомерСтроки", "Окно1.СписокОтчетов", "Окно1.Календарь",
                          "Окно2.ТаблицаОтчета", "Окно2.Окно печати1", "Окно2.Окно2", "_Полезные объекты._Дата"}
            Assert.NotNull(RunProj.GetObjFromUniqName(name))
        Next
        Assert.Equal({"Дублировать", "Удалить", "-", "Выделить все"}, UI.Get(Function() CodeAlg.Окно10МенюТаблиц0CnMn.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()))
        Assert.Same(CodeAlg.Окно10МенюТаблиц0CnMn, UI.Get(Function() t2.ContextMenuStrip))
    End Sub

    <Fact>
    Public Sub AddingAProduct_ShowsAndStoresIt()
        UI.Run(Sub()
                   CodeAlg.Окно10ТекстКод0.Text = "21"
                   CodeAlg.Окно10ТекстНаименование0.Text = "Сапоги"
                   CodeAlg.Окно10ТекстЦена0.Text = "250"
                   CodeAlg.Окно10Календарь0.SetDate(New Date(2009, 3, 1))
                   CodeAlg.Окно10КнопкаДобавить10.PerformClick()
               End Sub)
        Dim row = "21|Сапоги|250|" & New Date(2009, 3, 1).ToString()
        ' Checking for a count of 1 rather than using Contains also catches a row that was added
        ' to the grid twice.
        Assert.Equal(1, Count(CodeAlg.Окно10Таблица10, row))
        Assert.Equal({row}, Stored("SELECT * FROM Наименования_товаров WHERE Код = 21"))
    End Sub

    <Fact>
    Public Sub AddingAStockRow_ShowsAndStoresIt()
        UI.Run(Sub()
                   CodeAlg.Окно10ТекстКод20.Text = "22"
                   CodeAlg.Окно10ТекстМагазин0.Text = "Западный"
                   CodeAlg.Окно10ТекстКоличество0.Text = "4"
                   CodeAlg.Окно10КнопкаДобавить20.PerformClick()
               End Sub)
        Assert.Equal(1, Count(CodeAlg.Окно10Таблица20, "22|Западный|4"))
        Assert.Equal({"22|Западный|4"}, Stored("SELECT * FROM Наличие_в_магазинах WHERE Код_товара = 22"))
    End Sub

    <Fact>
    Public Sub EditingAndDeleting_AreStored_UnlessDeletingIsForbidden()
        Dim t1 = CodeAlg.Окно10Таблица10
        ' Price and date are given as empty text, and Stored is expected to read them back as
        ' empty fields.
        UI.Run(Sub() t1.Props.Rowsadd("23", "Правка", "", ""))
        Dim last = UI.Get(Function() t1.Rows.Count - 1)
        UI.Run(Sub()
                   ' EndEdit commits the typed text to the cell. The very next check expects the
                   ' new name already in the file, with no other step between.
                   t1.CurrentCell = t1(1, last)
                   t1.BeginEdit(True)
                   t1.EditingControl.Text = "Исправлено"
                   t1.EndEdit()
               End Sub)
        Assert.Equal({"23|Исправлено||"}, Stored("SELECT * FROM Наименования_товаров WHERE Код = 23"))
        ' Both presses come while the current cell is still on row 23. With ГалочкаУдалений
        ' checked the row must survive in the file; with it unchecked the row must leave both the
        ' grid and the file.
        Dim delete = Sub() UI.Raise(t1, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        UI.Run(Sub() CodeAlg.Окно10ГалочкаУдалений0.Checked = True)
        delete()
        Assert.Equal(1, Stored("SELECT * FROM Наименования_товаров WHERE Код = 23").Length)
        UI.Run(Sub() CodeAlg.Окно10ГалочкаУдалений0.Checked = False)
        delete()
        Assert.Equal(0, Count(t1, "23|Исправлено||"))
        Assert.Empty(Stored("SELECT * FROM Наименования_товаров WHERE Код = 23"))
    End Sub

    <Fact>
    Public Sub CheckBoxes_SetReadOnly_Resizing_AndSelecting()
        Dim t1 = CodeAlg.Окно10Таблица10, t2 = CodeAlg.Окно10Таблица20
        Click(CodeAlg.Окно10ГалочкаИзменений0)
        Assert.True(UI.Get(Function() t1.ReadOnly))
        Click(CodeAlg.Окно10ГалочкаИзменений0)
        Assert.False(UI.Get(Function() t1.ReadOnly))
        ' These boxes are set through Checked directly, so only CheckedChanged runs for them,
        ' unlike ГалочкаИзменений above.
        UI.Run(Sub() CodeAlg.Окно10ГалочкаРазмеров0.Checked = True)
        Assert.False(UI.Get(Function() t2.AllowUserToResizeColumns OrElse t2.AllowUserToResizeRows))
        UI.Run(Sub() CodeAlg.Окно10ГалочкаРазмеров0.Checked = False)
        Assert.True(UI.Get(Function() t2.AllowUserToResizeColumns AndAlso t2.AllowUserToResizeRows))
        UI.Run(Sub() CodeAlg.Окно10ГалочкаВыделений0.Checked = True)
        Assert.Equal(DataGridViewSelectionMode.CellSelect, UI.Get(Function() t2.SelectionMode))
        UI.Run(Sub() CodeAlg.Окно10ГалочкаВыделений0.Checked = False)
        Assert.Equal(DataGridViewSelectionMode.FullRowSelect, UI.Get(Function() t2.SelectionMode))
    End Sub

    <Fact>
    Public Sub ContextMenu_ActsOnTheTableThatHadTheFocus_FromTheStart_OnTheSelectionARightClickKeeps()
        Dim t1 = CodeAlg.Окно10Таблица10, t2 = CodeAlg.Окно10Таблица20
        Assert.Equal("Таблица2", MenuOwnerAtStart) ' the table that has the focus as Окно1 opens
        UI.Run(Sub()
                   ' Only the new row 24 is selected when Дублировать is clicked, and both the
                   ' grid and the file are then expected to hold that row twice.
                   t2.Focus()
                   t2.Props.Rowsadd("24", "Копия", "1")
                   t2.ClearSelection()
                   t2.Rows(t2.Rows.Count - 1).Selected = True
                   CodeAlg.Окно10ПунктДублировать0.PerformClick()
               End Sub)
        Assert.Equal(2, Count(t2, "24|Копия|1"))
        Assert.Equal(2, Stored("SELECT * FROM Наличие_в_магазинах WHERE Код_товара = 24").Length)
        UI.Run(Sub()
                   t2.ClearSelection()
                   t2.Rows(t2.Rows.Count - 1).Selected = True
                   t2.Rows(t2.Rows.Count - 2).Selected = True
               End Sub)
        Dim other = UI.Get(Function() t2.GetCellDisplayRectangle(1, 0, False))
        ' The point 5 pixels inside cell (1, 0) lies in row 0, outside the two selected copies.
        ' Since Удалить must then remove both copies, the right click has to leave that selection
        ' in place.
        UI.Raise(t2, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, other.X + 5, other.Y + 5, 0))
        UI.Run(Sub() CodeAlg.Окно10ПунктУдалить0.PerformClick())
        Assert.Equal(0, Count(t2, "24|Копия|1"))
        Assert.Empty(Stored("SELECT * FROM Наличие_в_магазинах WHERE Код_товара = 24"))
        UI.Run(Sub() t1.Focus())
        UI.Run(Sub() CodeAlg.Окно10ПунктВыделитьВсе0.PerformClick())
        ' Rows.Count > 0 keeps the check from passing on an empty table, where zero selected rows
        ' would equal zero rows.
        Assert.True(UI.Get(Function() t1.SelectedRows.Count = t1.Rows.Count AndAlso t1.Rows.Count > 0))
    End Sub

    <Fact>
    Public Sub ResizingTheWindow_ResizesTheTablesAndTheirMiddleColumn()
        Dim t1 = CodeAlg.Окно10Таблица10, t2 = CodeAlg.Окно10Таблица20, before = t1.Width
        ' Every test shares these windows, so the width is put back afterwards. The check reuses
        ' the start-up test's margins of 205 and 180.
        UI.Run(Sub() CodeAlg.Окно10Окно10.Props.Width = CodeAlg.Окно10Окно10.Props.Width + 200)
        Assert.True(UI.Get(Function() t1.Width > before AndAlso t1.Columns(1).Width = t1.Width - 205 AndAlso t2.Columns(1).Width = t2.Width - 180))
        UI.Run(Sub() CodeAlg.Окно10Окно10.Props.Width = CodeAlg.Окно10Окно10.Props.Width - 200)
    End Sub

    <Fact>
    Public Sub Reports_ShowTheirQuerysRows_InОкно2()
        Dim expected = {"Валенки Шапка Куртка", "Валенки вязаные носки Варежки", "Куртка Варежки Валенки", "18",
            "Северный Северный Центральный Центральный Южный Южный", "Валенки Варежки Шапка вязаные носки"}
        Dim report = CodeAlg.Окно20ТаблицаОтчета0
        ' A second fresh copy keeps the rows other tests add (codes 21 to 24) out of the reports.
        ' Finally points the program back at Dir even when an assert fails.
        RunProj.pPath = Fresh()
        Try
            For i = 0 To 5
                UI.Run(Sub()
                           CodeAlg.Окно10СписокОтчетов0.SelectedIndex = i
                           CodeAlg.Окно10КнопкаОтчетов0.PerformClick()
                       End Sub)
                Dim names = Shown(report).Select(Function(r) r.Split("|"c)(If(i < 3, 1, 0)))
                ' Reports 0 to 2 are compared by their second column and the rest by their first.
                ' The last report is sorted ordinally, so "вязаные" (в, U+0432) comes after
                ' "Шапка" (Ш, U+0428).
                Assert.Equal(expected(i), String.Join(" ", If(i = 5, names.OrderBy(Function(n) n, StringComparer.Ordinal), names)))
                Assert.Equal(UI.Get(Function() CodeAlg.Окно10СписокОтчетов0.Text), UI.Get(Function() CodeAlg.Окно20НадписьОтчета0.Text))
            Next
            Assert.Contains("Общая_стоимость", CodeAlg.Окно10ТекстЗапроса0.Text)
            Assert.Contains("Валенки|2700", Shown(report))
            Assert.True(UI.Get(Function() CodeAlg.Окно20Окно20.Visible))
            UI.Run(Sub()
                       ' Written in lower case, this query must still find the table and its
                       ' columns. It has no ORDER BY, so the rows are sorted before they are
                       ' compared.
                       CodeAlg.Окно10ТекстЗапроса0.Text = "select магазин from наличие_в_магазинах where количество > 10"
                       CodeAlg.Окно10КнопкаОтчетов0.PerformClick()
                   End Sub)
            Assert.Equal({"Южный", "Центральный"}, Shown(report).OrderByDescending(Function(s) s))
            UI.Run(Sub() CodeAlg.Окно10ТекстЗапроса0.Text = "SELECT * FROM Нет_такой")
            ' A query on a missing table must bring up a modal window titled "Ошибка запроса".
            ' Shut closes that window, and Окно1 must still be open afterwards.
            Assert.Equal("Ошибка запроса", Modal(Sub() CodeAlg.Окно10КнопкаОтчетов0.PerformClick(), AddressOf Shut))
            Assert.True(UI.Get(Function() CodeAlg.Окно10Окно10.Visible))
        Finally
            RunProj.pPath = Dir
        End Try
    End Sub

    <Fact>
    Public Sub PreviewAndPrint_TheReportsCaptionAndTable()
        UI.Run(Sub()
                   CodeAlg.Окно10СписокОтчетов0.SelectedIndex = 0
                   CodeAlg.Окно10КнопкаОтчетов0.PerformClick()
               End Sub)
        Dim pages = 0, pdf = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        AddHandler CodeAlg.Окно20Окно_печати10.PrintPage, Sub() pages += 1
        ' AndAlso calls Shut only once pages > 0, so the preview stays open until it has drawn at
        ' least one page.
        Modal(Sub() CodeAlg.Окно20КнопкаПросмотр0.PerformClick(), Function(d) pages > 0 AndAlso Shut(d))
        Assert.Equal("Товары дороже 100", CodeAlg.Окно20Окно_печати10.Props.Printtext)
        Directory.CreateDirectory(pdf)
        ' The folder's files are counted before printing, so a rise in the count shows that this
        ' print produced a PDF. The newest file by write time is then taken as that PDF.
        Dim before = Directory.GetFiles(pdf).Length
        Modal(Sub() CodeAlg.Окно20КнопкаПечать0.PerformClick(), AddressOf Accept)
        Assert.True(UI.WaitFor(Function() Directory.GetFiles(pdf).Length > before, 60), "no PDF in " & pdf)
        Threading.Thread.Sleep(1000)
        Dim printed = Directory.GetFiles(pdf).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
        ' Given "-" as its output file, pdftotext writes the text to standard output, which is
        ' read here in full.
        Dim text = Process.Start(New ProcessStartInfo("pdftotext", """" & printed & """ -") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        ' (cups-pdf's fonts keep no reliable letters for pdftotext: the caption, the heads and each row are a line.)
        Assert.True(text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length >= 2 + UI.Get(Function() CodeAlg.Окно20ТаблицаОтчета0.Rows.Count), text)
    End Sub

    <Fact>
    Public Sub ClosingОкно2_HidesIt_AndTextFieldsTakeWhatTheyAllow()
        UI.Run(Sub()
                   ' Окно2 must end up hidden but not disposed, because a disposed form could not
                   ' be shown again for the next report.
                   CodeAlg.Окно20Окно20.Show()
                   CodeAlg.Окно20Окно20.Close()
               End Sub)
        Assert.False(UI.Get(Function() CodeAlg.Окно20Окно20.Visible OrElse CodeAlg.Окно20Окно20.IsDisposed))
        ' ТекстКод0 must reject the letter (Handled becomes True) and accept the digit, while
        ' ТекстНаименование0 accepts the letter.
        Dim keys = {New KeyPressEventArgs("ж"c), New KeyPressEventArgs("7"c), New KeyPressEventArgs("ж"c)}
        UI.Raise(CodeAlg.Окно10ТекстКод0, "OnKeyPress", keys(0))
        UI.Raise(CodeAlg.Окно10ТекстКод0, "OnKeyPress", keys(1))
        UI.Raise(CodeAlg.Окно10ТекстНаименование0, "OnKeyPress", keys(2))
        Assert.Equal({True, False, False}, keys.Select(Function(k) k.Handled))
        Assert.True(Program.ClosingEnds("Товары и их наличие"))
    End Sub
End Class
