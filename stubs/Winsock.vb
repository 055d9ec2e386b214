' Stand-in for the Winsock library (no registry serves it) that the chat's КлиентСервер (runCS) is
' built on and whose event arguments the chat's handlers take. Over System.Net.Sockets: a listener
' that accepts connections, and connections that carry lines of text both ways. Its own events come
' on its own threads.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class WinsockConnectedEventArgs
    Inherits EventArgs
End Class

Public Class WinsockSendEventArgs
    Inherits EventArgs
End Class

Public Class WinsockCollectionCountChangedEventArgs
    Inherits EventArgs
End Class

''' <summary>One connection: Send writes a line, DataArrival brings each line that comes.</summary>
Public Class Winsock
    Public Event DataArrival(sender As Winsock, line As String)
    Public Event Disconnected(sender As Winsock)
    Private ReadOnly Client As TcpClient
    Private ReadOnly Writer As StreamWriter

    ''' <summary>Connects to the host's port (SocketException when nothing listens there).</summary>
    Public Sub New(host As String, port As Integer)
        Me.New(New TcpClient(host, port))
    End Sub

    Friend Sub New(client As TcpClient)
        Me.Client = client
        Writer = New StreamWriter(client.GetStream(), New Text.UTF8Encoding(False)) With {.AutoFlush = True}
    End Sub

    ''' <summary>Reads, on a thread of its own, until the connection ends.</summary>
    Public Sub Start()
        Run(Sub()
                Try
                    Dim reader As New StreamReader(Client.GetStream(), Text.Encoding.UTF8)
                    Dim line = reader.ReadLine()
                    While line IsNot Nothing
                        RaiseEvent DataArrival(Me, line)
                        line = reader.ReadLine()
                    End While
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
                End Try
                RaiseEvent Disconnected(Me)
            End Sub)
    End Sub

    ''' <summary>A connection that has ended takes nothing.</summary>
    Public Sub Send(line As String)
        Try
            Writer.WriteLine(line)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
        End Try
    End Sub

    Public Sub Close()
        Client.Close()
    End Sub

    Friend Shared Sub Run(work As ThreadStart)
        Dim t As New Thread(work) With {.IsBackground = True}
        t.Start()
    End Sub
End Class

''' <summary>Listens on a port of this machine's addresses; ConnectionRequest brings each
''' connection it accepts.</summary>
Public Class WinsockListener
    Public Event ConnectionRequest(client As Winsock)
    Private ReadOnly Listener As TcpListener

    Public Sub New(port As Integer)
        Listener = New TcpListener(IPAddress.Any, port)
    End Sub

    Public Sub Listen()
        Listener.Start()
        Winsock.Run(Sub()
                        Try
                            While True
                                RaiseEvent ConnectionRequest(New Winsock(Listener.AcceptTcpClient()))
                            End While
                        Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
                        End Try
                    End Sub)
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
    End Sub
End Class
