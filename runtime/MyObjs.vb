''' <summary>
''' The environment's record of one object: its wrapper control (obj), the name of its field in
''' CodeAlg (VBname), its window (MyForm) and the program (proj). Initial makes one for every object.
''' These classes stand in the global namespace, so that Label and Button here are found before the
''' imported System.Windows.Forms ones.
''' </summary>
Public Class MyObject
    Public proj As peremens.Project
    Public obj As Object
    Public VBname As String
    Public MyForm As Forms

    Public ReadOnly Property Props As peremens.Props
        Get
            Return obj.Props
        End Get
    End Property
End Class

''' <summary>A window; MyObjs lists it and then every object on it.</summary>
Public Class Forms
    Inherits MyObject
    Public MyObjs() As Object
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class Label
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class TextBoks
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class Button
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

Public Class WBrowser
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

''' <summary>A toolbar; its items are added to it in order.</summary>
Public Class TPanel
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub

    Public Sub addMMenuItem(item As MMenus)
        obj.Items.Add(item.obj)
    End Sub
End Class

''' <summary>A toolbar, menu or context-menu item.</summary>
Public Class MMenus
    Inherits MyObject
    Public Sub New(ParamArray flags() As Boolean)
    End Sub
End Class

''' <summary>One of the helper objects of the helper-objects window, known by its name.</summary>
Public Class Poleznie
    Inherits MyObject
    Public ReadOnly Name As String
    Public Sub New(name As String)
        Me.Name = name
    End Sub
End Class
