Imports System.IO

Namespace MyTypes

    ''' <summary>
    ''' КлиентСервер: one end of a chat, a server (Server) or a client, with its own input line (Enter
    ''' sends it) and a button that picks a file and sends it. A client's text and files go to the
    ''' server, which passes them on to the other clients; the server's go to every client; the server
    ''' tells every client the names of all. Received files are saved in "Принятые файлы\own name"
    ''' beside the program. Its events come on its window's thread.
    ''' </summary>
    Public Class runCS
        Inherits Panel
        Public MyObj As KlientServer
        Public ReadOnly Props As New Props(Me)
        Public ReadOnly Input As New TextBox With {.Dock = DockStyle.Fill}
        Public Server As Boolean, Address, Port As String, NetName As String = ""
        Public Names As New List(Of String), SentText, SentFile, ReceivedText As String
        Private ReadOnly Clients As New List(Of Winsock)
        Private Listener As WinsockListener, Conn As Winsock
        Public Shadows Event Created As EventHandler
        Public Event CountChanged As EventHandler(Of WinsockCollectionCountChangedEventArgs)
        Public Event SendTextComplete As EventHandler(Of WinsockSendEventArgs)
        Public Event SendFileComplete As EventHandler(Of WinsockSendEventArgs)
        Public Event TextReceived As EventHandler
        Public Event ConnectedToServer As EventHandler(Of WinsockConnectedEventArgs)

        Public Sub New()
            Dim pick As New Windows.Forms.Button With {.Text = "Файл…", .Dock = DockStyle.Right, .Width = 60}
            AddHandler pick.Click, Sub()
                                       Using d As New OpenFileDialog
                                           If Ready() AndAlso d.ShowDialog() = DialogResult.OK Then SendFile(d.FileName)
                                       End Using
                                   End Sub
            AddHandler Input.KeyDown, Sub(s, e)
                                          If e.KeyCode <> Keys.Enter Then Return
                                          e.SuppressKeyPress = True
                                          If Ready() AndAlso Input.Text <> "" Then SendText(Input.Text, Nothing)
                                      End Sub
            Controls.AddRange({Input, pick})
        End Sub

        Public Sub Load()
        End Sub

        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub

        ''' <summary>A server (re)starts listening on Port; a client connects to Address:Port as
        ''' NetName. A failure is told in the input line.</summary>
        Public Sub Connect()
            Try
                If Server Then
                    If Listener IsNot Nothing Then Listener.Stop()
                    Listener = New WinsockListener(CInt(Port))
                    AddHandler Listener.ConnectionRequest, Sub(c) Post(Sub() Join(c))
                    Listener.Listen()
                Else
                    If Conn IsNot Nothing Then Conn.Close()
                    Conn = Nothing
                    Conn = New Winsock(Address, CInt(Port))
                    Join(Conn)
                    Conn.Send("N" & vbTab & NetName)
                    RaiseEvent ConnectedToServer(Me, New WinsockConnectedEventArgs)
                End If
            Catch ex As Exception
                Input.Text = "Нет связи: " & ex.Message
            End Try
        End Sub

        Private Function Ready() As Boolean
            Return Server OrElse Conn IsNot Nothing
        End Function

        ''' <summary>Runs the work on the window's thread; once the window is gone, nothing.</summary>
        Private Sub Post(work As Action)
            Try
                BeginInvoke(work)
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Private Sub Join(c As Winsock)
            AddHandler c.DataArrival, Sub(w, line) Post(Sub() Arrived(w, line))
            AddHandler c.Disconnected, Sub(w) Post(Sub() Gone(w))
            c.Start()
        End Sub

        ''' <summary>A line from the other end: N a client's name, L the names of all, T a text, F a
        ''' file (its name and its bytes in base64).</summary>
        Private Sub Arrived(w As Winsock, line As String)
            If Not Server AndAlso w IsNot Conn Then Return ' from a connection this client has left
            Dim rest = line.Substring(2)
            Select Case line(0)
                Case "N"c
                    Clients.Add(w)
                    Names.Add(rest)
                    Counted()
                Case "L"c
                    Names = rest.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries).ToList()
                    RaiseEvent CountChanged(Me, New WinsockCollectionCountChangedEventArgs)
                Case "T"c
                    ReceivedText = rest
                    RaiseEvent TextReceived(Me, EventArgs.Empty)
                    If Server Then SendText(rest, w)
                Case "F"c
                    Dim i = rest.IndexOf(vbTab), name = Path.GetFileName(rest.Remove(i))
                    Dim folder = Path.Combine(pPath, "Принятые файлы", NetName)
                    Directory.CreateDirectory(folder)
                    File.WriteAllBytes(Path.Combine(folder, name), Convert.FromBase64String(rest.Substring(i + 1)))
                    If Server Then PassFile(name, rest.Substring(i + 1), w)
            End Select
        End Sub

        Private Sub Gone(w As Winsock)
            Dim i = Clients.IndexOf(w)
            If i >= 0 Then
                Clients.RemoveAt(i)
                Names.RemoveAt(i)
                Counted()
            ElseIf w Is Conn Then
                Conn = Nothing
            End If
        End Sub

        ''' <summary>The server tells every client the names of all.</summary>
        Private Sub Counted()
            Send("L" & vbTab & String.Join(vbTab, Names), Nothing)
            RaiseEvent CountChanged(Me, New WinsockCollectionCountChangedEventArgs)
        End Sub

        ''' <summary>A client's line goes to the server; the server's to every client but the one it
        ''' came from.</summary>
        Private Sub Send(line As String, from As Winsock)
            For Each c In If(Server, Clients.ToArray(), {Conn})
                If c IsNot from Then c.Send(line)
            Next
        End Sub

        ''' <summary>Sends the text (from: the client it came from, when the server passes it on).</summary>
        Public Sub SendText(text As String, from As Winsock)
            Send("T" & vbTab & text, from)
            If from Is Nothing Then Input.Text = ""
            SentText = text
            RaiseEvent SendTextComplete(Me, New WinsockSendEventArgs)
        End Sub

        ''' <summary>Sends the file as the text is sent.</summary>
        Public Sub SendFile(file As String)
            PassFile(Path.GetFileName(file), Convert.ToBase64String(IO.File.ReadAllBytes(file)), Nothing)
        End Sub

        Private Sub PassFile(name As String, data As String, from As Winsock)
            Send("F" & vbTab & name & vbTab & data, from)
            SentFile = name
            RaiseEvent SendFileComplete(Me, New WinsockSendEventArgs)
        End Sub
    End Class

    ''' <summary>Большой список: a list of lines (Props.Items).</summary>
    Public Class runL
        Inherits ListBox
        Public MyObj As BList
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
