Imports System.Data
Imports System.Drawing.Printing

Namespace MyTypes

    ''' <summary>A table; AllowUserToAddRows is off: rows are added by the program (Rowsadd).</summary>
    Public Class runTl
        Inherits DataGridView
        Public MyObj As Table
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub New()
            AllowUserToAddRows = False
        End Sub

        ''' <summary>Mono's DataGridView shows a row added to its table without raising RowsAdded: it
        ''' is raised here, once the row is in the table and shown.</summary>
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            If TypeOf DataSource Is DataTable Then AddHandler DirectCast(DataSource, DataTable).RowChanged, AddressOf RowChanged
        End Sub

        Private Sub RowChanged(sender As Object, e As DataRowChangeEventArgs)
            If e.Action = DataRowAction.Add Then OnRowsAdded(New DataGridViewRowsAddedEventArgs(RowCount - 1, 1))
        End Sub

        ''' <summary>Mono's table moves its selection to the row under a right click: the selection
        ''' stays as it is, and the right click only opens the context menu.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then MyBase.OnMouseDown(e)
        End Sub

        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class runCB
        Inherits CheckBox
        Public MyObj As CheckBoks
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A calendar: one date is picked. (Mono draws its days only in a font of size 8.)</summary>
    Public Class runCr
        Inherits MonthCalendar
        Public MyObj As Calendar
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub New()
            MaxSelectionCount = 1
            Font = New Font(Font.FontFamily, 8)
        End Sub
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A list of texts, one of them chosen.</summary>
    Public Class runC
        Inherits ListBox
        Public MyObj As ListBoks
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A two-part panel: its parts are Panel1 and Panel2, parted by a movable bar.</summary>
    Public Class runDP
        Inherits SplitContainer
        Public MyObj As DPanel
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A context menu: CnMn is the menu that a control shows on a right click.</summary>
    Public Class runCM
        Public MyObj As CMenu
        Public ReadOnly Props As New Props(Me)
        Public ReadOnly CnMn As New ContextMenuStrip
        Public Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A memory: its Props.Value keeps a value.</summary>
    Public Class runM
        Public MyObj As Memory
        Public ReadOnly Props As New Props(Me)
        Public Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A print window: prints its Printtext as a caption and the table named by its
    ''' Printtable (on the same window), as many pages as the rows take.</summary>
    Public Class runPrD
        Inherits PrintDocument
        Public MyObj As PrintWindow
        Public ReadOnly Props As New Props(Me)
        Public Event Created As EventHandler
        Private row As Integer

        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            row = 0
            MyBase.OnBeginPrint(e)
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim g = e.Graphics, area = e.MarginBounds, y As Single = area.Top
            Dim table = RunProj.GetObjFromUniqName(MyObj.MyForm.Props.Name & "." & Props.Printtable)
            Dim grid As DataGridView = If(table Is Nothing, New DataGridView, table.obj)
            Dim font = grid.Font, bold As New Font(font, FontStyle.Bold), h = font.GetHeight(g) + 4
            If row = 0 Then
                g.DrawString(Props.Printtext, New Font(font.FontFamily, 14, FontStyle.Bold), Brushes.Black, area.Left, y)
                y += 30
            End If
            Dim cols = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToArray()
            Dim scale = Math.Min(1, area.Width / Math.Max(1, cols.Sum(Function(c) c.Width)))
            Dim line = Sub(texts As String(), f As Font)
                           Dim x As Single = area.Left
                           For i = 0 To cols.Length - 1
                               ' (Mono prints no text drawn into a rectangle: each cell's text is cut to its column.)
                               Dim text = texts(i)
                               Do While text <> "" AndAlso g.MeasureString(text, f).Width > cols(i).Width * scale
                                   text = text.Remove(text.Length - 1)
                               Loop
                               g.DrawString(text, f, Brushes.Black, x, y)
                               x += cols(i).Width * scale
                           Next
                           y += h
                       End Sub
            line(cols.Select(Function(c) c.HeaderText).ToArray(), bold)
            While row < grid.Rows.Count AndAlso y + h <= area.Bottom
                line(cols.Select(Function(c) CStr(grid.Rows(row).Cells(c.Index).FormattedValue)).ToArray(), font)
                row += 1
            End While
            e.HasMorePages = row < grid.Rows.Count
        End Sub
    End Class
End Namespace
