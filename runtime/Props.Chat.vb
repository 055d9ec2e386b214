Namespace peremens

    ' The chat's КлиентСервер (runCS) and its Большой список (runL).
    Partial Public Class Props
        ''' <summary>"Да": the КлиентСервер is a server, listening on Port; else a client.</summary>
        Public WriteOnly Property Server As String
            Set(value As String)
                o.Server = DaOrNet(value)
            End Set
        End Property

        ''' <summary>The address a client connects to.</summary>
        Public WriteOnly Property Ipaddress As String
            Set(value As String)
                o.Address = value
            End Set
        End Property

        Public WriteOnly Property Port As String
            Set(value As String)
                o.Port = value
            End Set
        End Property

        ''' <summary>The name a client is known by in the chat.</summary>
        Public Property Nameinnetwork As String
            Get
                Return o.NetName
            End Get
            Set(value As String)
                o.NetName = value
            End Set
        End Property

        ''' <summary>A server starts listening; a client connects as Nameinnetwork.</summary>
        Public Sub Connect()
            o.Connect()
        End Sub

        ''' <summary>The text of the input line; the cursor goes after it.</summary>
        Public Property Textboxstring As String
            Get
                Return o.Input.Text
            End Get
            Set(value As String)
                o.Input.Text = value
                o.Input.SelectionStart = value.Length
            End Set
        End Property

        ''' <summary>The names of the chat's clients, a line each.</summary>
        Public ReadOnly Property Clientsnames As String
            Get
                Return String.Join(vbCrLf, CType(o.Names, List(Of String)))
            End Get
        End Property

        Public ReadOnly Property Senttext As String
            Get
                Return o.SentText
            End Get
        End Property

        Public ReadOnly Property Sentfile As String
            Get
                Return o.SentFile
            End Get
        End Property

        Public ReadOnly Property Receivedtext As String
            Get
                Return o.ReceivedText
            End Get
        End Property

        ''' <summary>A list's lines.</summary>
        Public WriteOnly Property Items As String
            Set(value As String)
                o.Items.Clear()
                For Each line In value.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    o.Items.Add(line)
                Next
            End Set
        End Property
    End Class
End Namespace
