' The records of the goods database's objects (001_part): tables, check boxes, a calendar, a list,
' a two-part panel, a memory, a print window and a context menu.

Public Class Table
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class CheckBoks
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class Calendar
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class ListBoks
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

''' <summary>A two-part panel; Initial puts controls on its parts (Panel1, Panel2).</summary>
Public Class DPanel
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

''' <summary>A memory: a value kept between steps of a handler.</summary>
Public Class Memory
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class PrintWindow
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

''' <summary>A context menu; its items are added to it in order.</summary>
Public Class CMenu
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub

    Public Sub addMMenuItem(item As MMenus)
        obj.CnMn.Items.Add(item.obj)
    End Sub
End Class
