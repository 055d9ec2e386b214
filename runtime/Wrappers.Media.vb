Namespace MyTypes

    ''' <summary>The media player: it holds the player (the media engine) and raises its end as
    ''' OnEnd and a double-click on its picture as its own. The environment keeps the player fitted
    ''' to it (SizeChangedNado).</summary>
    Public Class runMd
        Inherits Panel
        Public MyObj As Media
        Public ReadOnly Props As New Props(Me)
        Public ReadOnly Player As New MediaEngine
        Public Event OnEnd As EventHandler
        Public Shadows Event Created As EventHandler
        Private Whole As Form, Home As Control, Place As Rectangle

        Public Sub New()
            Controls.Add(Player)
            AddHandler Player.EndOfStream, Sub(s, e) RaiseEvent OnEnd(Me, e)
            AddHandler Player.DoubleClick, Sub(s, e) OnDoubleClick(e)
        End Sub

        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub

        ''' <summary>On the whole screen the player moves to a borderless window as large as the
        ''' screen; back (also when that window is closed), it returns to its place on its window.</summary>
        Public WriteOnly Property FullScreen As Boolean
            Set(value As Boolean)
                If value = (Whole IsNot Nothing) Then Return
                If value Then
                    Home = Parent : Place = Bounds
                    Whole = New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
                        .Bounds = Screen.PrimaryScreen.Bounds, .ShowInTaskbar = False}
                    AddHandler Whole.FormClosed, Sub() FullScreen = False
                    Parent = Whole
                    Bounds = Whole.ClientRectangle
                    Whole.Show()
                Else
                    Parent = Home : Bounds = Place
                    Whole.Dispose() : Whole = Nothing
                End If
            End Set
        End Property
    End Class
End Namespace
