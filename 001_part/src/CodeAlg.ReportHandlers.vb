' Report-window event handlers for a small Access database, plus a structure of three parallel
' arrays. Choosing an entry in the report list writes a matching SQL statement into the query text
' box. The report button runs whatever that box then holds against the database file, copies the
' list's text into the second window's label and shows that window. The preview and print buttons
' both pass the report table's name and that label text to the print object before opening their
' dialog, so they follow the report button.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Diagnostics.Process
Imports System.Object

''' <summary>
''' Each constructor fills only some of the three arrays; any it skips stays Nothing, so readers
''' must check for Nothing before indexing.
''' </summary>
Public Structure MySplitStruct
    Dim splity() As String
    Dim texty() As String
    Dim indexy() As Integer
    Public Sub New(ByVal splits() As String, ByVal texts() As String)
        splity = splits
        texty = texts
    End Sub
    ''' <summary>
    ''' The Boolean is never read. Its position lets a call that passes loose strings reach this
    ''' overload instead of the single-string one.
    ''' </summary>
    Public Sub New(ByVal nennuzhnaya_peremennaya As Boolean, ByVal ParamArray texts() As String)
        texty = texts
        indexy = {0}
    End Sub
    Public Sub New(ByVal splits() As String, ByVal texts() As String, ByVal indexs() As Integer)
        splity = splits
        texty = texts
        indexy = indexs
    End Sub
    Public Sub New(ByVal texts As String)
        ' The only separator is the string "0".
        splity = {"0"}
        texty = {texts}
        indexy = {0}
    End Sub
End Structure

Partial Module CodeAlg

    Public Sub Окно10СписокОтчетов0_Selectedindexchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10СписокОтчетов0.SelectedIndexChanged
        ' Every handler here returns at once while RunProj.isINITIALIZATED is True. It exits
        ' before the event object exists, so no Zavershit is owed.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' The event object made here is closed by Zavershit at the end of the handler; the code
        ' between them should not exit early.
        Dim MySobytie As New PropertysSobyt(Окно10СписокОтчетов0.MyObj, e, Nothing, "Изменение выбранной записи")

        ' Selectedindex is compared as upper-cased text with Option Strict Off, so index 2 becomes
        ' "2". An index outside 0 to 5, such as -1 when nothing is selected, leaves the query text
        ' unchanged.
        If UCase(RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Selectedindex) = UCase("0") Then
            RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text = "SELECT * FROM Наименования_Товаров WHERE Цена > 100"
        ElseIf UCase(RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Selectedindex) = UCase("1") Then
            RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text = "SELECT * FROM Наименования_Товаров WHERE Наименование LIKE 'в%'"
        ElseIf UCase(RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Selectedindex) = UCase("2") Then
            RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text = "SELECT * FROM Наименования_Товаров WHERE Дата > #06/25/2008# ORDER BY Дата DESC"

        ElseIf UCase(RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Selectedindex) = UCase("3") Then
            RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text = "SELECT SUM(Количество) as Количество_валенок FROM Наличие_в_магазинах WHERE Код_товара = 1"
        ElseIf UCase(RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Selectedindex) = UCase("4") Then
            ' The vbNewLine joins keep the statement readable as several lines inside the text
            ' box; the SQL itself does not need them.
            RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text = "SELECT Магазин," & vbNewLine & _
"    (SELECT Наименование FROM Наименования_товаров WHERE Код=Код_товара) as Наименование," & vbNewLine & _
"    (SELECT Цена FROM Наименования_товаров WHERE Код=Код_товара) * Количество as Общая_стоимость" & vbNewLine & _
"FROM Наличие_в_магазинах" & vbNewLine & _
"ORDER BY Магазин"
        ElseIf UCase(RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Selectedindex) = UCase("5") Then
            ' The inner query gives a cost per shop row, and the outer query sums those costs for
            ' each name.
            RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text = "SELECT Наименование, SUM(Общая_стоимость) as Суммарная_стоимость " & vbNewLine & _
"FROM" & vbNewLine & _
"    (SELECT Магазин," & vbNewLine & _
    "        (SELECT Наименование FROM Наименования_товаров WHERE Код=Код_товара) as Наименование, " & vbNewLine & _
    "        (SELECT Цена FROM Наименования_товаров WHERE Код=Код_товара) * Количество as Общая_стоимость" & vbNewLine & _
 "     FROM Наличие_в_магазинах)" & vbNewLine & _
"GROUP BY Наименование"
        End If
        MySobytie.Zavershit()
    End Sub

    Public Sub Окно10КнопкаОтчетов0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10КнопкаОтчетов0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim MySobytie As New PropertysSobyt(Окно10КнопкаОтчетов0.MyObj, e, Nothing, "Клик")

        ' The query text is read at click time, so any hand edits to the box are run as written.
        RunProj.GetObjFromUniqName("Окно2.ТаблицаОтчета").Props.SQLqueryselect("access", "База данных.accdb", RunProj.GetObjFromUniqName("Окно1.ТекстЗапроса").Props.Text)
        RunProj.GetObjFromUniqName("Окно2.НадписьОтчета").Props.Text = RunProj.GetObjFromUniqName("Окно1.СписокОтчетов").Props.Text
        RunProj.GetObjFromUniqName("Окно2.Окно2").Props.Show()
        MySobytie.Zavershit()
    End Sub


    Public Sub Окно20КнопкаПросмотр0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно20КнопкаПросмотр0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim MySobytie As New PropertysSobyt(Окно20КнопкаПросмотр0.MyObj, e, Nothing, "Клик")

        ' The table is passed by its name as a string, not as an object, and the heading is taken
        ' from the label the report button filled.
        RunProj.GetObjFromUniqName("Окно2.Окно печати1").Props.Printtable = "ТаблицаОтчета"
        RunProj.GetObjFromUniqName("Окно2.Окно печати1").Props.Printtext = RunProj.GetObjFromUniqName("Окно2.НадписьОтчета").Props.Text
        RunProj.GetObjFromUniqName("Окно2.Окно печати1").Props.ShowPrevDialog()
        MySobytie.Zavershit()
    End Sub


    ''' <summary>
    ''' The setup matches the preview handler; only the final dialog call differs.
    ''' </summary>
    Public Sub Окно20КнопкаПечать0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно20КнопкаПечать0.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim MySobytie As New PropertysSobyt(Окно20КнопкаПечать0.MyObj, e, Nothing, "Клик")

        RunProj.GetObjFromUniqName("Окно2.Окно печати1").Props.Printtable = "ТаблицаОтчета"
        RunProj.GetObjFromUniqName("Окно2.Окно печати1").Props.Printtext = RunProj.GetObjFromUniqName("Окно2.НадписьОтчета").Props.Text
        RunProj.GetObjFromUniqName("Окно2.Окно печати1").Props.ShowPrinDialog()
        MySobytie.Zavershit()
    End Sub


End Module
