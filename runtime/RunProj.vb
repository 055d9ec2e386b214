Namespace peremens

    ''' <summary>
    ''' The running program: its folders, its windows (f) and the helpers that the generated code
    ''' calls. Initial fills f; the handlers find objects through GetObjFromUniqName.
    ''' </summary>
    Public Module RunProj
        Public isINITIALIZATED As Boolean
        Public pPath As String
        Public iPathShort, iPath As String
        Public f() As Forms
        Public proj As New Project

        ''' <summary>Every object of every window, windows first in their own lists.</summary>
        Public Function GetAllObjects() As MyObject()
            Dim all As New List(Of MyObject)
            For Each frm In If(f, {})
                all.AddRange(frm.MyObjs.Cast(Of MyObject))
            Next
            Return all.ToArray()
        End Function

        ''' <summary>Registers an object as Initial does, one path for all: its record knows the program,
        ''' the object, its field's name and its window (a window is its own, and goes into f); the
        ''' window's MyObjs lists it.</summary>
        Public Sub Register(obj As Object, record As MyObject, vbName As String, Optional form As Forms = Nothing)
            obj.MyObj = record
            record.proj = proj
            record.obj = obj
            record.VBname = vbName
            record.MyForm = If(form, record)
            If form Is Nothing Then ReDims(f, 0, 0) : f(f.Length - 1) = record
            ReDimsO(record.MyForm.MyObjs, 0, 0)
            record.MyForm.MyObjs(record.MyForm.MyObjs.Length - 1) = record
        End Sub

        ''' <summary>"Окно1.Надпись2": the object named Надпись2 on the window named Окно1.</summary>
        Public Function GetObjFromUniqName(uniqName As String) As MyObject
            Dim parts = uniqName.Split("."c)
            Return GetAllObjects().FirstOrDefault(Function(o) o.MyForm.Props.Name = parts(0) AndAlso o.Props.Name = parts(1))
        End Function

    End Module

    Public Class Project
        ''' <summary>Set once the program is ending, so no window cancels its closing.</summary>
        Public isCLOSING As Boolean
    End Class

    ''' <summary>The small window that shows while Initial builds the program.</summary>
    Public Module ProgressForm
        Public Label1 As New Windows.Forms.Label With {.Dock = DockStyle.Top}
        Public ProgressBar1 As New ProgressBar With {.Dock = DockStyle.Bottom}
        Private ReadOnly Window As New Form With {.FormBorderStyle = FormBorderStyle.FixedToolWindow,
            .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(260, 70), .ShowInTaskbar = False}

        Public Property ProgressBarValue As Integer
            Get
                Return ProgressBar1.Value
            End Get
            Set(value As Integer)
                ProgressBar1.Value = value
            End Set
        End Property

        Public Sub Show()
            If Window.Controls.Count = 0 Then Window.Controls.AddRange({Label1, ProgressBar1})
            Window.Show()
        End Sub

        Public Sub Hide()
            Window.Hide()
        End Sub
    End Module
End Namespace
