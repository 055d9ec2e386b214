''' <summary>A media player.</summary>
Public Class Media
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class
