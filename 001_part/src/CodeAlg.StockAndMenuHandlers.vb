' Event handlers for controls on window Окно1 add a table row from three text fields, switch the
' table's resize and selection modes from two checkboxes, and let a table menu duplicate, delete
' or select all rows. Every control is reached by passing an "Окно1.<name>" string to
' GetObjFromUniqName and then using its Props. Each handler returns at once while isINITIALIZATED
' is true. Otherwise it creates a PropertysSobyt for the sender and event, does its work, and then
' calls Zavershit. The menu handlers find their target table by joining "Окно1." with the menu's
' OwnerObject, so the same items work on whichever table owns the menu.
Imports peremens
Imports peremens.RunProj

Partial Module CodeAlg

    Public Sub Окно10КнопкаДобавить20_Click(sender As Object, e As System.EventArgs) Handles Окно10КнопкаДобавить20.Click
        If isINITIALIZATED Then Exit Sub
        Dim ps As New PropertysSobyt(Окно10КнопкаДобавить20.MyObj, e, , "Клик")
        ' The three text fields' Text values go to Rowsadd as they are, in the order written here.
        GetObjFromUniqName("Окно1.Таблица2").Props.Rowsadd(GetObjFromUniqName("Окно1.ТекстКод2").Props.Text, GetObjFromUniqName("Окно1.ТекстМагазин").Props.Text, GetObjFromUniqName("Окно1.ТекстКоличество").Props.Text)
        ps.Zavershit()
    End Sub
    Public Sub Окно10ГалочкаРазмеров0_Checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ГалочкаРазмеров0.CheckedChanged
        If isINITIALIZATED Then Exit Sub
        Dim ps As New PropertysSobyt(Окно10ГалочкаРазмеров0.MyObj, e, , "Изменение отметки")
        ' Column and row resizing both take the result of Props.Invert on the same Checked value,
        ' so the two flags always match.
        GetObjFromUniqName("Окно1.Таблица2").Props.AllowUserToResizeColumns = Props.Invert(GetObjFromUniqName("Окно1.ГалочкаРазмеров").Props.Checked)
        GetObjFromUniqName("Окно1.Таблица2").Props.AllowUserToResizeRows = Props.Invert(GetObjFromUniqName("Окно1.ГалочкаРазмеров").Props.Checked)
        ps.Zavershit()
    End Sub
    Public Sub Окно10ГалочкаВыделений0_Checkedchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ГалочкаВыделений0.CheckedChanged
        If isINITIALIZATED Then Exit Sub
        Dim ps As New PropertysSobyt(Окно10ГалочкаВыделений0.MyObj, e, , "Изменение отметки")
        ' UCase makes the comparison with "Да" case-insensitive. Any other value, including an
        ' empty one, falls to "строки".
        If UCase(GetObjFromUniqName("Окно1.ГалочкаВыделений").Props.Checked) = UCase("Да") Then
            GetObjFromUniqName("Окно1.Таблица2").Props.Selectionmode = "ячейки"
        Else
            GetObjFromUniqName("Окно1.Таблица2").Props.Selectionmode = "строки"
        End If
        ps.Zavershit()
    End Sub
    Public Sub Окно10ПунктДублировать0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ПунктДублировать0.Click
        If isINITIALIZATED Then Exit Sub
        Dim ps As New PropertysSobyt(Окно10ПунктДублировать0.MyObj, e, , "Клик")
        ' Selectedrows and Selectedrowscount are read before Rowsaddcopies runs, so the copies
        ' come from the rows that were selected when the item was clicked.
        GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").props.OwnerObject).Props.Rowsaddcopies(GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").Props.OwnerObject).Props.Selectedrows, GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").Props.OwnerObject).Props.Selectedrowscount)
        ps.Zavershit()
    End Sub
    Public Sub Окно10ПунктУдалить0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ПунктУдалить0.Click
        If isINITIALIZATED Then Exit Sub
        Dim ps As New PropertysSobyt(Окно10ПунктУдалить0.MyObj, e, , "Клик")
        GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").props.OwnerObject).Props.Rowsremove(GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").Props.OwnerObject).Props.Selectedrows)
        ps.Zavershit()
    End Sub
    Public Sub Окно10ПунктВыделитьВсе0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ПунктВыделитьВсе0.Click
        If isINITIALIZATED Then Exit Sub
        Dim ps As New PropertysSobyt(Окно10ПунктВыделитьВсе0.MyObj, e, , "Клик")
        
        ' ПамятьНомерСтроки serves as the loop cursor. Getfirstrow over "вся таблица" gives its
        ' starting value.
        GetObjFromUniqName("Окно1.ПамятьНомерСтроки").Props.Value = GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").props.OwnerObject).Props.Getfirstrow("вся таблица")
        
        ' The loop ends when the cursor equals the string "-1". If Getfirstrow already returns
        ' "-1", no row is marked.
        Do While GetObjFromUniqName("Окно1.ПамятьНомерСтроки").Props.Value <> "-1"
        
        ' DoEvents handles pending window messages on each pass, which keeps the form responsive
        ' while a large table is walked.
        System.Windows.Forms.Application.DoEvents()
        
        GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").props.OwnerObject).Props.Itemselected(GetObjFromUniqName("Окно1.ПамятьНомерСтроки").Props.Value, "Все") = "Да"
        
        ' Getnextrow advances from the current cursor value, and the result overwrites that value.
        GetObjFromUniqName("Окно1.ПамятьНомерСтроки").Props.Value = GetObjFromUniqName("Окно1." & GetObjFromUniqName("Окно1.МенюТаблиц").props.OwnerObject).Props.Getnextrow(GetObjFromUniqName("Окно1.ПамятьНомерСтроки").Props.Value, "вся таблица")
        
        Loop
        ps.Zavershit()
    End Sub
    
End Module
