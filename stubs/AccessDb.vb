Imports System.Data
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' Stands in for the Access database engine (the ACE OLE DB provider behind System.Data.OleDb),
''' which can't be had here. An ".accdb" file here is a SQLite database (Mono.Data.Sqlite), and the
''' SQL of the programs, in Access's dialect, is given to SQLite as Access would read it: a date
''' literal #mm/dd/yyyy# becomes the text the dates are stored as ("yyyy-MM-dd HH:mm:ss", which
''' compares and sorts as dates do), table and column names are found without regard to case
''' (Cyrillic too) and LIKE ignores the case of every letter. Correlated subqueries and a subquery
''' in FROM SQLite runs as they are. Rows are read with their rowid, which Save finds them by.
''' </summary>
Public Class AccessDb
    Implements IDisposable
    Private ReadOnly conn As SqliteConnection
    Private ReadOnly names As New List(Of String)

    Shared Sub New()
        SqliteFunction.RegisterFunction(GetType(AccessLike))
    End Sub

    Public Sub New(file As String)
        If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Нет базы данных " & file)
        conn = New SqliteConnection("Data Source=" & file)
        conn.Open()
        names.AddRange(Fill("SELECT name FROM sqlite_master WHERE type='table'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        For Each t In names.ToArray()
            names.AddRange(Fill("PRAGMA table_info(""" & t & """)").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("name"))))
        Next
    End Sub

    ''' <summary>The SQL as SQLite reads it: string literals are left as they are.</summary>
    Public Function Translate(sql As String) As String
        Return Regex.Replace(sql, "'(?:[^']|'')*'|#(\d+)/(\d+)/(\d+)#|[\p{L}_][\p{L}\p{N}_]*",
            Function(m)
                If m.Groups(1).Success Then Return String.Format("'{0:0000}-{1:00}-{2:00} 00:00:00'",
                    CInt(m.Groups(3).Value), CInt(m.Groups(1).Value), CInt(m.Groups(2).Value))
                Return If(names.FirstOrDefault(Function(n) String.Equals(n, m.Value, StringComparison.OrdinalIgnoreCase)), m.Value)
            End Function)
    End Function

    Private Function Command(sql As String, ParamArray values() As Object) As SqliteCommand
        Dim cmd As New SqliteCommand(Translate(sql), conn)
        For i = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function

    Public Function Fill(sql As String) As DataTable
        Dim table As New DataTable
        Using adapter As New SqliteDataAdapter(Command(sql))
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>Writes the rows added, changed and deleted in table (read with its rowid) to the
    ''' database's table name, the values as parameters; each row written is marked unchanged.</summary>
    Public Sub Save(table As DataTable, name As String)
        Dim cols = table.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName <> "rowid").ToArray()
        Dim list = String.Join(",", cols.Select(Function(c) """" & c.ColumnName & """"))
        Dim params = String.Join(",", cols.Select(Function(c, i) "@p" & i))
        Dim sets = String.Join(",", cols.Select(Function(c, i) """" & c.ColumnName & """=@p" & i))
        For Each row In table.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
            If row.RowState = DataRowState.Deleted Then
                Command("DELETE FROM """ & name & """ WHERE rowid=@p0", row("rowid", DataRowVersion.Original)).ExecuteNonQuery()
                row.AcceptChanges()
                Continue For
            End If
            Dim values = cols.Select(Function(c) row(c)).ToList()
            If row.RowState = DataRowState.Added Then
                Command("INSERT INTO """ & name & """ (" & list & ") VALUES (" & params & ")", values.ToArray()).ExecuteNonQuery()
                row("rowid") = Command("SELECT last_insert_rowid()").ExecuteScalar()
            Else
                values.Add(row("rowid"))
                Command("UPDATE """ & name & """ SET " & sets & " WHERE rowid=@p" & cols.Length, values.ToArray()).ExecuteNonQuery()
            End If
            row.AcceptChanges()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        conn.Dispose()
    End Sub
End Class

''' <summary>Access's LIKE (% any text, _ one character), without regard to case for every letter.</summary>
<SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
Public Class AccessLike
    Inherits SqliteFunction

    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is DBNull.Value OrElse args(1) Is DBNull.Value Then Return DBNull.Value
        Dim pattern = "^" & Regex.Escape(CStr(args(0))).Replace("%", ".*").Replace("_", ".") & "$"
        Return If(Regex.IsMatch(CStr(args(1)), pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline), 1L, 0L)
    End Function
End Class
