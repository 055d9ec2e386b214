''' <summary>The records of the chat's КлиентСервер and Большой список.</summary>
Public Class KlientServer
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class BList
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class
