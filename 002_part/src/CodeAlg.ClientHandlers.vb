Partial Module CodeAlg
#Region "ПОЛЕЗНОСТЬ"
    ''' <summary>
    ''' Refreshes Окно3's client list from the connection object's Clientsnames and resets its
    ''' outgoing input to the network name prefix, so the list mirrors the latest names after any
    ''' join or leave.
    ''' </summary>
    Sub Окно30КлиентСервер10_Countchanged(sender As Object, e As WinsockCollectionCountChangedEventArgs) Handles Окно30КлиентСервер10.CountChanged
        ' The guard comes before Sobyt is built, so an ignored event never begins a Sobyt that is
        ' left without Zavershit.
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно30КлиентСервер10.MyObj, e, Nothing, "Изменилось число клиентов")
        ' Objects are reached by unique-name strings, not through the event's field, so renaming
        ' Окно3, its list or КлиентСервер1 means editing every such string in this module.
        RunProj.GetObjFromUniqName("Окно3.Большой список1").Props.Items = RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Clientsnames
        ' With a Nameinnetwork of "ann" the input becomes "ann: "; an empty name leaves just ": ".
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Nameinnetwork & ": "
        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' Appends each received message to Окно3's Текст1 as its own line.
    ''' </summary>
    Sub Окно30КлиентСервер10_Textreceived(sender As Object, e As EventArgs) Handles Окно30КлиентСервер10.TextReceived
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно30КлиентСервер10.MyObj, e, Nothing, "Пришел текст")
        ' The "" literals add nothing, so a log of "x" + CRLF and a Receivedtext of "hi" become
        ' "x" + CRLF + "hi" + CRLF; the log only grows and is never trimmed here.
        RunProj.GetObjFromUniqName("Окно3.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно3.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Receivedtext & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' After a send completes, the input is reset to the prefix and the sent text, if any, is
    ''' logged under "ВЫ:".
    ''' </summary>
    Sub Окно30КлиентСервер10_Sendtextcomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно30КлиентСервер10.SendTextComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно30КлиентСервер10.MyObj, e, Nothing, "Отправился текст")
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Nameinnetwork & ": "
        ' Without this check an empty send would still log a bare "ВЫ:" line.
        If RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Senttext <> "" Then
            ' "ВЫ:" is joined with no space, so a Senttext of "hi" is logged as "ВЫ:hi" plus CRLF.
            RunProj.GetObjFromUniqName("Окно3.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно3.Текст1").Props.Text & "ВЫ:" & RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Senttext & "" & vbCrLf & ""
        End If
        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' Once connected, the input is primed with the prefix built from the Nameinnetwork that the
    ''' Окно3 button assigned before calling Connect.
    ''' </summary>
    Sub Окно30КлиентСервер10_Connectedtoserver(sender As Object, e As WinsockConnectedEventArgs) Handles Окно30КлиентСервер10.ConnectedToServer
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно30КлиентСервер10.MyObj, e, Nothing, "Присоединились к серверу")
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Nameinnetwork & ": "
        Sobyt.Zavershit()
    End Sub
    ''' <summary>
    ''' Logs Sentfile after a file send; unlike sent text, an empty value still adds a bare CRLF
    ''' line.
    ''' </summary>
    Sub Окно30КлиентСервер10_Sendfilecomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно30КлиентСервер10.SendFileComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно30КлиентСервер10.MyObj, e, Nothing, "Отправился файл")
        RunProj.GetObjFromUniqName("Окно3.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно3.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Sentfile & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
#End Region
#Region "ПОЛЕЗНОСТЬ"
    ''' <summary>
    ''' The Окно4 region repeats the Окно3 handlers with only the "Окно4." names changed; a change
    ''' to one set must be copied to the other to keep both windows alike.
    ''' </summary>
    Sub Окно40КлиентСервер10_Countchanged(sender As Object, e As WinsockCollectionCountChangedEventArgs) Handles Окно40КлиентСервер10.CountChanged
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно40КлиентСервер10.MyObj, e, Nothing, "Изменилось число клиентов")
        RunProj.GetObjFromUniqName("Окно4.Большой список1").Props.Items = RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Clientsnames
        ' Same prefix reset as for Окно3, reading Окно4.КлиентСервер1's own Nameinnetwork.
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Nameinnetwork & ": "
        Sobyt.Zavershit()
    End Sub
    Sub Окно40КлиентСервер10_Textreceived(sender As Object, e As EventArgs) Handles Окно40КлиентСервер10.TextReceived
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно40КлиентСервер10.MyObj, e, Nothing, "Пришел текст")
        RunProj.GetObjFromUniqName("Окно4.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно4.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Receivedtext & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
    Sub Окно40КлиентСервер10_Sendtextcomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно40КлиентСервер10.SendTextComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно40КлиентСервер10.MyObj, e, Nothing, "Отправился текст")
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Nameinnetwork & ": "
        ' Empty Senttext is skipped here too, so only non-empty sends get a "ВЫ:" line.
        If RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Senttext <> "" Then
            RunProj.GetObjFromUniqName("Окно4.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно4.Текст1").Props.Text & "ВЫ:" & RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Senttext & "" & vbCrLf & ""
        End If
        Sobyt.Zavershit()
    End Sub
    Sub Окно40КлиентСервер10_Connectedtoserver(sender As Object, e As WinsockConnectedEventArgs) Handles Окно40КлиентСервер10.ConnectedToServer
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно40КлиентСервер10.MyObj, e, Nothing, "Присоединились к серверу")
        ' The prefix relies on the Nameinnetwork assigned by Окно40Кнопка10_Click before Connect.
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Textboxstring = RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Nameinnetwork & ": "
        Sobyt.Zavershit()
    End Sub
    Sub Окно40КлиентСервер10_Sendfilecomplete(sender As Object, e As WinsockSendEventArgs) Handles Окно40КлиентСервер10.SendFileComplete
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно40КлиентСервер10.MyObj, e, Nothing, "Отправился файл")
        ' Sentfile is appended unchecked, giving one CRLF-terminated line per completed file send.
        RunProj.GetObjFromUniqName("Окно4.Текст1").Props.Text = RunProj.GetObjFromUniqName("Окно4.Текст1").Props.Text & RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Sentfile & "" & vbCrLf & ""
        Sobyt.Zavershit()
    End Sub
#End Region
#Region "КНОПКА"
    ''' <summary>
    ''' Reads Окно2's address, port and name fields into its КлиентСервер1 and then calls Connect,
    ''' so Connect runs only after all three are assigned from this click.
    ''' </summary>
    Sub Окно20Кнопка10_Click(sender As Object, e As EventArgs) Handles Окно20Кнопка10.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно20Кнопка10.MyObj, e, Nothing, "Нажатие")
        ' The window's КлиентСервер1 connects to the address and port typed, under the name typed.
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Ipaddress = RunProj.GetObjFromUniqName("Окно2.ТекстIp").Props.Text
        ' Port receives ТекстПорт's raw Text string; any conversion to a number is left to the
        ' Port property.
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Port = RunProj.GetObjFromUniqName("Окно2.ТекстПорт").Props.Text
        ' This name is what later prefix resets for this object read, giving "<name>: " in the
        ' input.
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Nameinnetwork = RunProj.GetObjFromUniqName("Окно2.ТекстИмя").Props.Text
        ' Kept after the three assignments so the values from this click are already in place when
        ' Connect is called.
        RunProj.GetObjFromUniqName("Окно2.КлиентСервер1").Props.Connect()
        Sobyt.Zavershit()
    End Sub
#End Region
#Region "КНОПКА"
    ''' <summary>
    ''' Same connect sequence as the Окно2 button, on Окно3's fields and КлиентСервер1; the name set
    ''' here feeds the Окно3 prefix resets above.
    ''' </summary>
    Sub Окно30Кнопка10_Click(sender As Object, e As EventArgs) Handles Окно30Кнопка10.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно30Кнопка10.MyObj, e, Nothing, "Нажатие")
        ' The window's КлиентСервер1 connects to the address and port typed, under the name typed.
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Ipaddress = RunProj.GetObjFromUniqName("Окно3.ТекстIp").Props.Text
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Port = RunProj.GetObjFromUniqName("Окно3.ТекстПорт").Props.Text
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Nameinnetwork = RunProj.GetObjFromUniqName("Окно3.ТекстИмя").Props.Text
        RunProj.GetObjFromUniqName("Окно3.КлиентСервер1").Props.Connect()
        Sobyt.Zavershit()
    End Sub
#End Region
#Region "КНОПКА"
    ''' <summary>
    ''' Окно4 copy of the connect sequence; its Nameinnetwork feeds the Окно4 prefix resets.
    ''' </summary>
    Sub Окно40Кнопка10_Click(sender As Object, e As EventArgs) Handles Окно40Кнопка10.Click
        If RunProj.isINITIALIZATED Then Exit Sub
        Dim Sobyt As New PropertysSobyt(Окно40Кнопка10.MyObj, e, Nothing, "Нажатие")
        ' The window's КлиентСервер1 connects to the address and port typed, under the name typed.
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Ipaddress = RunProj.GetObjFromUniqName("Окно4.ТекстIp").Props.Text
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Port = RunProj.GetObjFromUniqName("Окно4.ТекстПорт").Props.Text
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Nameinnetwork = RunProj.GetObjFromUniqName("Окно4.ТекстИмя").Props.Text
        ' Connect follows the assignments, as in the other two buttons.
        RunProj.GetObjFromUniqName("Окно4.КлиентСервер1").Props.Connect()
        Sobyt.Zavershit()
    End Sub
#End Region
End Module
