' Handles closing for five forms, filters keystrokes in their text boxes, and reacts to
' client-server network events for two of them. Closing works through the shared proj.isCLOSING
' flag: a form whose MainForm property says yes sets the flag and calls Application.Exit, and the
' FormClosing handler of each other form then sees the flag and lets itself close instead of
' hiding, unless its ForbidClose cancels first. Every text box KeyPress defers to TextBoxAllow.
' The network handlers do nothing while RunProj.isINITIALIZATED is set. Otherwise they wrap their
' body in a PropertysSobyt finished by Zavershit and move data between objects fetched by unique
' name from RunProj, such as appending sent or received text to a text box.
Partial Module CodeAlg
#Region "ПОЛЕЗНОЕ"
#Region "КОНСОЛЬ"
#Region "КОНСОЛЬ"
#Region "СОБЫТИЯ"
    ''' <summary>
    ''' Runs when the form is disposed. Only a form configured as the main form ends the
    ''' application. The flag is set first so the FormClosing handlers that Application.Exit
    ''' triggers on the other open forms take their exit branch instead of cancelling.
    ''' </summary>
    Sub Окно10Окно10_DisposedEnd(sender As Object, e As EventArgs) Handles Окно10Окно10.Disposed
        If DaOrNet(Окно10Окно10.Props.MainForm) Then
            proj.isCLOSING = True 'Перед этим  присвоить переменной значение True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' ForbidClose wins and blocks any close. Otherwise a main form, or any form closed while
    ''' shutdown is already under way, ends the application, and any other form is only hidden, so
    ''' the same instance stays alive to be shown again.
    ''' </summary>
    Sub Окно10Окно10_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles Окно10Окно10.FormClosing
        If DaOrNet(Окно10Окно10.Props.ForbidClose) Then
            e.Cancel = True
        Else
            ' MainForm is compared case-insensitively with the trans result for the literal.
            ' isCLOSING being True already is what lets this form close when another form started
            ' the exit.
            If UCase(Окно10Окно10.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                Окно10Окно10.Hide()
                ' The flag must be True before Application.Exit, because Exit raises FormClosing
                ' on the remaining forms, and a form that cancels there stops the shutdown.
                proj.isCLOSING = True
                Application.Exit()
            Else
                ' Cancelling keeps the form from being closed and disposed, so together with Hide
                ' the close button acts as a hide.
                e.Cancel = True
                Окно10Окно10.Hide()
            End If
        End If
    End Sub
#End Region
#End Region
#Region "ТЕКСТ"
    Sub Окно10Текст10_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно10Текст10.KeyPress
        ' When TextBoxAllow returns True, the key press is marked handled and the character does
        ' not reach the text box.
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#End Region
#Region "КОНСОЛЬ"
#Region "КОНСОЛЬ"
#Region "СОБЫТИЯ"
    ''' <summary>
    ''' Same shutdown rule as the Окно10Окно10 Disposed handler, applied to this form.
    ''' </summary>
    Sub Окно20Окно20_DisposedEnd(sender As Object, e As EventArgs) Handles Окно20Окно20.Disposed
        If DaOrNet(Окно20Окно20.Props.MainForm) Then
            proj.isCLOSING = True 'Перед этим  присвоить переменной значение True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Same closing rules as the Окно10Окно10 handler: ForbidClose blocks, main form or running
    ''' shutdown exits, anything else hides.
    ''' </summary>
    Sub Окно20Окно20_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles Окно20Окно20.FormClosing
        If DaOrNet(Окно20Окно20.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(Окно20Окно20.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                Окно20Окно20.Hide()
                proj.isCLOSING = True
                Application.Exit()
            Else
                e.Cancel = True
                Окно20Окно20.Hide()
            End If
        End If
    End Sub
#End Region
#End Region
#Region "ТЕКСТ"
    Sub Окно20Текст10_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно20Текст10.KeyPress
        ' Each text box has its own handler, but all of them take their decision from
        ' TextBoxAllow.
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАIP"
    Sub Окно20ТекстIp0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно20ТекстIp0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАПОРТ"
    Sub Окно20ТекстПорт0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно20ТекстПорт0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАИМЯ"
    Sub Окно20ТекстИмя0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно20ТекстИмя0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#End Region
#Region "КОНСОЛЬ"
#Region "КОНСОЛЬ"
#Region "СОБЫТИЯ"
    ''' <summary>
    ''' Same shutdown rule as the other Disposed handlers.
    ''' </summary>
    Sub Окно30Окно30_DisposedEnd(sender As Object, e As EventArgs) Handles Окно30Окно30.Disposed
        If DaOrNet(Окно30Окно30.Props.MainForm) Then
            proj.isCLOSING = True 'Перед этим  присвоить переменной значение True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Same three-way closing decision as the other forms, applied to Окно30Окно30.
    ''' </summary>
    Sub Окно30Окно30_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles Окно30Окно30.FormClosing
        If DaOrNet(Окно30Окно30.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(Окно30Окно30.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                Окно30Окно30.Hide()
                proj.isCLOSING = True
                Application.Exit()
            Else
                e.Cancel = True
                Окно30Окно30.Hide()
            End If
        End If
    End Sub
#End Region
#End Region
#Region "ТЕКСТ"
    Sub Окно30Текст10_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно30Текст10.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАIP"
    Sub Окно30ТекстIp0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно30ТекстIp0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАПОРТ"
    Sub Окно30ТекстПорт0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно30ТекстПорт0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАИМЯ"
    Sub Окно30ТекстИмя0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно30ТекстИмя0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#End Region
#Region "КОНСОЛЬ"
#Region "КОНСОЛЬ"
#Region "СОБЫТИЯ"
    ''' <summary>
    ''' Same shutdown rule as the other Disposed handlers.
    ''' </summary>
    Sub Окно40Окно40_DisposedEnd(sender As Object, e As EventArgs) Handles Окно40Окно40.Disposed
        If DaOrNet(Окно40Окно40.Props.MainForm) Then
            proj.isCLOSING = True 'Перед этим  присвоить переменной значение True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' Same three-way closing decision as the other forms, applied to Окно40Окно40.
    ''' </summary>
    Sub Окно40Окно40_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles Окно40Окно40.FormClosing
        If DaOrNet(Окно40Окно40.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(Окно40Окно40.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                Окно40Окно40.Hide()
                proj.isCLOSING = True
                Application.Exit()
            Else
                e.Cancel = True
                Окно40Окно40.Hide()
            End If
        End If
    End Sub
#End Region
#End Region
#Region "ТЕКСТ"
    Sub Окно40Текст10_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно40Текст10.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАIP"
    Sub Окно40ТекстIp0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно40ТекстIp0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАПОРТ"
    Sub Окно40ТекстПорт0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно40ТекстПорт0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#Region "ТЕКСТГРАНИЦАИМЯ"
    Sub Окно40ТекстИмя0_KeyPressNado(sender As Object, e As KeyPressEventArgs) Handles Окно40ТекстИмя0.KeyPress
        e.Handled = TextBoxAllow(sender, e)
    End Sub
#End Region
#End Region
#Region "КОНСОЛЬ"
#Region "КОНСОЛЬ"
#Region "СОБЫТИЯ"
    ''' <summary>
    ''' The helper form follows the same rule: it ends the application on dispose only when
    ''' configured as the main form.
    ''' </summary>
    Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(sender As Object, e As EventArgs) Handles _Полезные_объекты0_Полезные_объекты0.Disposed
        If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then
            proj.isCLOSING = True 'Перед этим  присвоить переменной значение True
            Application.Exit()
        End If
    End Sub
    ''' <summary>
    ''' The helper form can also be blocked, hidden or made to end the application, by the same
    ''' checks as the numbered forms.
    ''' </summary>
    Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(sender As Object, e As FormClosingEventArgs) Handles _Полезные_объекты0_Полезные_объекты0.FormClosing
        If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then
            e.Cancel = True
        Else
            If UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
                _Полезные_объекты0_Полезные_объекты0.Hide()
                proj.isCLOSING = True
                Application.Exit()
            Else
                e.Cancel = True
                _Полезные_объекты0_Полезные_объекты0.Hide()
            End If
        End If
    End Sub
#End Region
#End Region
#End Region
#End Region
#Region "ПОЛЕЗНОСТЬ"
#End Region
#Region "ПОЛЕЗНОСТЬ"
    Sub Окно10КлиентСервер10_Countchanged(sender As Object, e As WinsockCollectionCountChangedEventArgs) Handles Окно10КлиентСервер10.CountChanged
        ' While RunProj.isINITIALIZATED is True, the handler returns before any PropertysSobyt is
        ' created, so neither the event object nor its Zavershit call happens.
        If RunProj.isINITIALIZATED Then Exit Sub
        ' Sobyt is created before the handler body and Zavershit is called at its end. New steps
        ' belong between the two.
        Dim Sobyt As New PropertysSobyt(Окно10КлиентСервер10.MyObj, e, Nothing, "Изменилось число клиентов")

        ' Replaces the list's items with whatever Clientsnames holds at that moment, so the list
        ' is rebuilt after every count change.
        RunProj.GetObjFromUniqName("Окно1.Большой список1").Props.Items = RunProj.GetObjFromUniqName("Окно1.КлиентСервер1").Props.Clientsnames

        Sobyt.Zavershit()
    End Sub
    Sub Окно10КлиентСервер10_Sendtextcomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно10КлиентСервер10.SendTextComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно10КлиентСервер10.MyObj, e, Nothing, "Отправился текст")
        ' Empty sent text is skipped so no blank line is added. Otherwise Text "a" plus CRLF and
        ' Senttext "hi" become "a", CRLF, "hi", CRLF. The empty-string pieces add nothing.
        If RunProj.GetObjFromUniqName("Окно1.КлиентСервер1").Props.Senttext <> "" Then
            RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно1.КлиентСервер1").Props.Senttext & "" & vbCrLf & ""
        End If
        Sobyt.Zavershit()
    End Sub
    Sub Окно10КлиентСервер10_Sendfilecomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно10КлиентСервер10.SendFileComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно10КлиентСервер10.MyObj, e, Nothing, "Отправился файл")

        ' Unlike the text handler there is no empty check, so an empty Sentfile still appends a
        ' bare CRLF.
        RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно1.КлиентСервер1").Props.Sentfile & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
#End Region
#Region "ПОЛЕЗНОСТЬ"
    Sub Окно20КлиентСервер10_Countchanged(sender As Object, e As WinsockCollectionCountChangedEventArgs) Handles Окно20КлиентСервер10.CountChanged
        If RunProj.isINITIALIZATED Then Exit Sub
        ' Same guard and Sobyt wrapping as the Окно10 handlers, but reading and writing the
        ' objects registered under Окно2.
        Dim Sobyt As New PropertysSobyt(Окно20КлиентСервер10.MyObj, e, Nothing, "Изменилось число клиентов")

        RunProj.GetObjFromUniqName("Окно2.Большой список1").Props.Items = RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Clientsnames

        ' Resets Textboxstring to the network name followed by a colon and a space. For example,
        ' Nameinnetwork "Bob" gives "Bob: ".
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Nameinnetwork & ": "

        Sobyt.Zavershit()
    End Sub
#End Region
#Region "ПОЛЕЗНОСТЬ"
    Sub Окно20КлиентСервер10_Textreceived(sender As Object, e As EventArgs) Handles Окно20КлиентСервер10.TextReceived
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно20КлиентСервер10.MyObj, e, Nothing, "Пришел текст")
        ' Received text is appended with no sender prefix and no empty check, followed by CRLF.
        RunProj.GetObjFromUniqName("Окно2.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно2.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Receivedtext & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
    Sub Окно20КлиентСервер10_Sendtextcomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно20КлиентСервер10.SendTextComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно20КлиентСервер10.MyObj, e, Nothing, "Отправился текст")

        ' Textboxstring is reset before the log line is written. The count-change and connect
        ' handlers do the same reset.
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Nameinnetwork & ": "

        If RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Senttext <> "" Then
            ' Own messages get the literal prefix, while TextReceived appends without one. For
            ' example, Senttext "hi" appends "ВЫ:hi" and CRLF.
            RunProj.GetObjFromUniqName("Окно2.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно2.Текст1").Props.Text & "ВЫ:" & RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Senttext & "" & vbCrLf & ""
        End If
        Sobyt.Zavershit()
    End Sub
#End Region
#Region "ПОЛЕЗНОСТЬ"
    Sub Окно20КлиентСервер10_Connectedtoserver(sender As Object, e As WinsockConnectedEventArgs) Handles Окно20КлиентСервер10.ConnectedToServer
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно20КлиентСервер10.MyObj, e, Nothing, "Присоединились к серверу")
        ' On connecting, Textboxstring gets the same name-and-colon value that the count-change
        ' and send handlers set.
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Nameinnetwork & ": "

        Sobyt.Zavershit()
    End Sub
#End Region
#Region "ПОЛЕЗНОСТЬ"
    Sub Окно20КлиентСервер10_Sendfilecomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно20КлиентСервер10.SendFileComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно20КлиентСервер10.MyObj, e, Nothing, "Отправился файл")

        ' Like the Окно1 file handler, this appends Sentfile and CRLF without checking for an
        ' empty value.
        RunProj.GetObjFromUniqName("Окно2.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно2.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Sentfile & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
#End Region
End Module
