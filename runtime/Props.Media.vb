Namespace peremens

    Partial Public Class Props
        ''' <summary>The media player's file, from the program's folder; Open opens it.</summary>
        Public FileName As String

        Public Sub Open(name As String)
            o.Player.Open(FilePath(name))
        End Sub

        Public Sub Play()
            o.Player.Play()
        End Sub

        ''' <summary>Stops the player at the start of its file.</summary>
        Public Sub [Stop]()
            o.Player.Stop()
        End Sub

        Public WriteOnly Property Fullscreen As String
            Set(value As String)
                o.FullScreen = DaOrNet(value)
            End Set
        End Property
    End Class
End Namespace
