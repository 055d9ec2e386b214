Namespace peremens

    ''' <summary>
    ''' The running program: its folders, its windows (f) and the helpers that the generated code
    ''' calls. Initial fills f; the handlers find objects through GetObjFromUniqName.
    ''' </summary>
    Public Module RunProj
        Public Const MyZnak As String = "~"
        Public isINITIALIZATED As Boolean
        Public pPath As String = Application.StartupPath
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

        ''' <summary>"Окно1.Надпись2": the object named Надпись2 on the window named Окно1.</summary>
        Public Function GetObjFromUniqName(uniqName As String) As MyObject
            Dim parts = uniqName.Split("."c)
            Return GetAllObjects().FirstOrDefault(Function(o) o.MyForm.Props.Name = parts(0) AndAlso o.Props.Name = parts(1))
        End Function

        ''' <summary>The values are already the program's own words, so they pass unchanged.</summary>
        Public Function perevesti(value As String, mode As Integer) As String
            Return value
        End Function

        Public Function trans(word As String, ParamArray flags() As Boolean) As String
            Return word
        End Function

        Public Function DaOrNet(value As Object) As Boolean
            Return UCase(CStr(value)) = UCase("Да")
        End Function

        Public Function returnBoolean(value As Object) As Boolean
            Return CBool(value)
        End Function

        Public Function ToDouble(value As Object) As Double
            Return Val(CStr(value).Replace(","c, "."c))
        End Function

        ''' <summary>Grows the array by one slot at its end; the two numbers are the generated
        ''' code's and change nothing.</summary>
        Public Sub ReDims(ByRef arr() As Forms, a As Integer, b As Integer)
            ReDim Preserve arr(If(arr Is Nothing, 0, arr.Length))
        End Sub

        Public Sub ReDimsO(ByRef arr() As Object, a As Integer, b As Integer)
            ReDim Preserve arr(If(arr Is Nothing, 0, arr.Length))
        End Sub

        ''' <summary>True (drop the key) when the text box's AllowInput does not take it.</summary>
        Public Function TextBoxAllow(sender As Object, e As KeyPressEventArgs) As Boolean
            Select Case UCase(CStr(sender.Props.AllowInput))
                Case UCase("Все") : Return False
                Case UCase("Цифры") : Return Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar))
                Case Else : Return Not Char.IsControl(e.KeyChar)
            End Select
        End Function

        ''' <summary>A link that asks for a new window opens, by OpenNewWindowLink, in this same
        ''' browser: the last link the browser reported.</summary>
        Public Sub WebBrowser_NewWindowNado(sender As Object, e As System.ComponentModel.CancelEventArgs)
            If UCase(sender.Props.OpenNewWindowLink) = UCase("В данном браузере") Then
                e.Cancel = True
                sender.Navigate(sender.lastLink)
            End If
        End Sub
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

    ''' <summary>
    ''' One running event: built at a handler's start and ended by Zavershit. While it runs, the
    ''' same event of the same object does not start again inside it (see Running).
    ''' </summary>
    Public Class PropertysSobyt
        Private Shared ReadOnly Open As New List(Of String)
        Private ReadOnly Key As String
        Public ReadOnly Args As Object

        Public Sub New(obj As Object, e As Object, Optional x As Object = Nothing, Optional eventName As String = "")
            Key = obj.GetHashCode() & eventName
            Args = e
            Open.Add(Key)
        End Sub

        ''' <summary>True while a handler of this event of this object has not ended.</summary>
        Public Shared Function Running(obj As Object, eventName As String) As Boolean
            Return Open.Contains(obj.GetHashCode() & eventName)
        End Function

        ''' <summary>The event's parameter by its name, MyZnak first: the pressed key's name.</summary>
        Public Function ParamyUp(name As String) As String
            If name = MyZnak & "НАЖАТАЯ КЛАВИША" AndAlso TypeOf Args Is KeyEventArgs Then
                Dim key = DirectCast(Args, KeyEventArgs).KeyCode
                Return If(key = Keys.Enter, "Enter", key.ToString())
            End If
            Return ""
        End Function

        Public Sub Zavershit()
            Open.Remove(Key)
        End Sub
    End Class
End Namespace
