Imports System.Data
Imports System.Drawing.Printing

Namespace peremens

    ' The Props of tables over a database, of check boxes, calendars, lists, memories, context
    ' menus and print windows. Row numbers are the table's rows from 0, given as text; several
    ' rows are one text, "0;2;5".
    Partial Public Class Props
        ''' <summary>Kept as set: a memory's value, the table a context menu last served, and what a
        ''' print window prints (a control's name on its window, and a caption).</summary>
        Public Value, Ownerobject, Printtable, Printtext As String
        ''' <summary>True while the runtime itself fills the table: those rows are not saved back.</summary>
        Public isSelecExecute As Boolean
        Private db As AccessDb, dbTable As String

        Private ReadOnly Property Data As DataTable
            Get
                Return o.DataSource
            End Get
        End Property

        Private Sub Display(table As DataTable)
            isSelecExecute = True
            Try
                o.DataSource = table
                If table.Columns.Contains("rowid") Then o.Columns("rowid").Visible = False
            Finally
                isSelecExecute = False
            End Try
        End Sub

        ''' <summary>Shows the database's table (the file beside the program), to be saved back by SaveAccess.</summary>
        Public Sub OpenAccess(file As String, table As String)
            db = New AccessDb(FilePath(file))
            dbTable = table
            Display(db.Fill("SELECT *, rowid FROM """ & table & """"))
        End Sub

        ''' <summary>Ends the edit under way and writes the table's added, changed and removed rows.</summary>
        Public Sub SaveAccess()
            For Each row As DataRowView In Data.DefaultView
                If row.IsEdit Then row.EndEdit()
            Next
            db.Save(Data, dbTable)
        End Sub

        ''' <summary>Shows what the query ("access": over the file) gives; an error is shown, not thrown.</summary>
        Public Sub SQLqueryselect(kind As String, file As String, sql As String)
            Try
                Using query As New AccessDb(FilePath(file))
                    Display(query.Fill(sql))
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Ошибка запроса")
            End Try
        End Sub

        ''' <summary>Adds a row of these values, in the columns' order; an empty text is no value.</summary>
        Public Sub Rowsadd(ParamArray values() As Object)
            Dim row = Data.NewRow()
            Try
                For i = 0 To values.Length - 1
                    row(i) = If(CStr(values(i)) = "", DBNull.Value, values(i))
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Неверное значение") : Return
            End Try
            Data.Rows.Add(row)
        End Sub

        Private Function Rows(list As String) As DataRowView()
            Return list.Split({";"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(i) DirectCast(o.Rows(CInt(i)).DataBoundItem, DataRowView)).ToArray()
        End Function

        Public Sub Rowsaddcopies(list As String, count As String)
            For Each row In Rows(list).Take(CInt(count))
                Data.Rows.Add(row.Row.ItemArray)
            Next
        End Sub

        Public Sub Rowsremove(list As String)
            For Each row In Rows(list)
                row.Delete()
            Next
        End Sub

        Private ReadOnly Property Grid As DataGridView
            Get
                Return o
            End Get
        End Property

        Private Function SelectedIndexes() As Integer()
            Return Grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct().OrderBy(Function(i) i).ToArray()
        End Function

        Public ReadOnly Property Selectedrows As String
            Get
                Return String.Join(";", SelectedIndexes())
            End Get
        End Property

        Public ReadOnly Property Selectedrowscount As String
            Get
                Return SelectedIndexes().Length
            End Get
        End Property

        ''' <summary>The first row ("вся таблица": of all rows), or "-1" when there is none.</summary>
        Public Function Getfirstrow(scope As String) As String
            Return If(o.Rows.Count > 0, "0", "-1")
        End Function

        Public Function Getnextrow(row As String, scope As String) As String
            Return If(CInt(row) + 1 < o.Rows.Count, CStr(CInt(row) + 1), "-1")
        End Function

        ''' <summary>Selects the row (scope "Все": all its cells).</summary>
        Public WriteOnly Property Itemselected(row As String, scope As String) As String
            Set(value As String)
                If Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then Grid.Rows(CInt(row)).Selected = DaOrNet(value) : Return
                For Each cell As DataGridViewCell In Grid.Rows(CInt(row)).Cells
                    cell.Selected = DaOrNet(value)
                Next
            End Set
        End Property

        ''' <summary>The width of column i; a width under 5 (a narrow table's) gives 5.</summary>
        Public WriteOnly Property Columnswidth(i As Integer) As String
            Set(value As String)
                If i < o.Columns.Count Then o.Columns(i).Width = Math.Max(5, CInt(ToDouble(value)))
            End Set
        End Property

        ''' <summary>"ячейки": cells are selected; "строки": whole rows.</summary>
        Public WriteOnly Property Selectionmode As String
            Set(value As String)
                o.SelectionMode = If(LCase(value) = "ячейки", DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
            End Set
        End Property

        Public WriteOnly Property AllowUserToDeleteRows As String
            Set(value As String)
                o.AllowUserToDeleteRows = DaOrNet(value)
            End Set
        End Property

        Public WriteOnly Property AllowUserToResizeColumns As String
            Set(value As String)
                o.AllowUserToResizeColumns = DaOrNet(value)
            End Set
        End Property

        Public WriteOnly Property AllowUserToResizeRows As String
            Set(value As String)
                o.AllowUserToResizeRows = DaOrNet(value)
            End Set
        End Property

        Public WriteOnly Property Readonlytable As String
            Set(value As String)
                [ReadOnly] = value
            End Set
        End Property

        ''' <summary>A calendar's date, as the machine writes dates.</summary>
        Public ReadOnly Property Selecteddate As String
            Get
                Return CDate(o.SelectionStart).ToShortDateString()
            End Get
        End Property

        ''' <summary>The chosen line of a list from 0, "-1" for none.</summary>
        Public ReadOnly Property Selectedindex As String
            Get
                Return o.SelectedIndex
            End Get
        End Property

        Public WriteOnly Property SplitterDistance As String
            Set(value As String)
                o.SplitterDistance = CInt(value)
            End Set
        End Property

        ''' <summary>A print preview of the print window's caption and table.</summary>
        Public Sub ShowPrevDialog()
            Using dialog As New PrintPreviewDialog With {.Document = o}
                dialog.ShowDialog()
            End Using
        End Sub

        ''' <summary>The print dialog; its OK prints the caption and table.</summary>
        Public Sub ShowPrinDialog()
            Using dialog As New PrintDialog With {.Document = o}
                If dialog.ShowDialog() <> DialogResult.OK Then Return
                o.PrintController = New StandardPrintController ' (Mono's preview leaves its own)
                o.Print()
            End Using
        End Sub
    End Class
End Namespace
