Namespace Interrupt

    ''' <summary>
    ''' One running event of an object, with its arguments: built at a handler's start, ended by
    ''' Zavershit. (A window's closing, the one event here that Mono asks again from inside itself,
    ''' is kept from re-entering by runF.)
    ''' </summary>
    Public Class PropertysSobyt
        Private Args As Object

        Public Sub New(obj As Object, e As Object, Optional x As Object = Nothing, Optional eventName As String = "")
            Args = e
        End Sub

        ''' <summary>The event's parameter by its name, MyZnak first: the pressed key's name.</summary>
        Public Function ParamyUp(name As String) As String
            If name = MyZnak & "НАЖАТАЯ КЛАВИША" AndAlso TypeOf Args Is KeyEventArgs Then
                Dim key = DirectCast(Args, KeyEventArgs).KeyCode
                Return If(key = Keys.Enter, "Enter", key.ToString())
            End If
            Return ""
        End Function

        ''' <summary>The handler has ended: its arguments are let go.</summary>
        Public Sub Zavershit()
            Args = Nothing
        End Sub
    End Class
End Namespace
