Namespace Ext

    ''' <summary>The helper functions that the generated code calls by name.</summary>
    Public Module Functions
        ''' <summary>Marks the name of an event's parameter (PropertysSobyt.ParamyUp).</summary>
        Public Const MyZnak As String = "~"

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
End Namespace
