' Stand-in for the web browser control (a renderer that can't be had here: Mono's WebBrowser draws
' nothing and raises no events). It loads http, https and file addresses, shows the page's text
' and its links, keeps back/forward history, and raises the browser's events.
Imports System.ComponentModel
Imports System.Configuration
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Where WebBrowser leaves a new window that is not cancelled to Internet Explorer, this stub opens
''' the address in a form of its own, sized like this control, with a second WebEngine filling it.
''' </summary>
Public Class WebEngine
    Inherits FlowLayoutPanel

    Public Event StatusTextChanged As EventHandler
    Public Event NewWindow As CancelEventHandler
    Public Event CanGoBackChanged As EventHandler
    Public Event CanGoForwardChanged As EventHandler

    Private ReadOnly History As New List(Of String)
    Private Current As Integer = -1
    Private Loader As WebClient
    Private Status As String = ""

    Public Sub New()
        FlowDirection = FlowDirection.TopDown
        WrapContents = False
        AutoScroll = True
        BackColor = Color.White
    End Sub

    Public ReadOnly Property Address As String
        Get
            Return If(Current < 0, "", History(Current))
        End Get
    End Property

    Public ReadOnly Property CanGoBack As Boolean
        Get
            Return Current > 0
        End Get
    End Property

    Public ReadOnly Property CanGoForward As Boolean
        Get
            Return Current < History.Count - 1
        End Get
    End Property

    Public Property StatusText As String
        Get
            Return Status
        End Get
        Private Set(value As String)
            If value = Status Then Return
            Status = value
            RaiseEvent StatusTextChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>Opens an address as a new step of the history; one without a scheme is http.</summary>
    Public Sub Navigate(address As String)
        If Not address.Contains("://") Then address = "http://" & address
        Dim back = CanGoBack, forward = CanGoForward
        History.RemoveRange(Current + 1, History.Count - Current - 1)
        History.Add(address)
        Current = History.Count - 1
        Moved(back, forward)
    End Sub

    ''' <summary>
    ''' WebBrowser.GoBack returns whether it went back, but this stub returns nothing. With no
    ''' earlier page it does nothing.
    ''' </summary>
    Public Sub GoBack()
        Dim forward = CanGoForward
        If CanGoBack Then Current -= 1 : Moved(True, forward)
    End Sub

    Public Sub GoForward()
        Dim back = CanGoBack
        If CanGoForward Then Current += 1 : Moved(back, True)
    End Sub

    ''' <summary>The home address: the program's setting "HomePage".</summary>
    Public HomePage As String = ConfigurationManager.AppSettings("HomePage")

    ''' <summary>
    ''' WebBrowser.GoHome opens the user's home page as set for Internet Explorer, but this stub
    ''' opens the program's HomePage setting instead.
    ''' </summary>
    Public Sub GoHome()
        Navigate(HomePage)
    End Sub

    Public Sub Reload()
        If Current >= 0 Then Fetch(Address)
    End Sub

    Private Sub Moved(couldGoBack As Boolean, couldGoForward As Boolean)
        If couldGoBack <> CanGoBack Then RaiseEvent CanGoBackChanged(Me, EventArgs.Empty)
        If couldGoForward <> CanGoForward Then RaiseEvent CanGoForwardChanged(Me, EventArgs.Empty)
        Fetch(Address)
    End Sub

    ''' <summary>Loads the page; the status line shows its address until the page is shown.</summary>
    Private Sub Fetch(address As String)
        If Loader IsNot Nothing Then Loader.CancelAsync()
        StatusText = address
        Loader = New WebClient With {.Encoding = System.Text.Encoding.UTF8}
        AddHandler Loader.DownloadStringCompleted, AddressOf Loaded
        Try
            Loader.DownloadStringAsync(New Uri(address), address)
        Catch ex As Exception
            Render(address, "<p>Не удалось открыть " & WebUtility.HtmlEncode(address) & ": " & WebUtility.HtmlEncode(ex.Message))
        End Try
    End Sub

    Private Sub Loaded(sender As Object, e As DownloadStringCompletedEventArgs)
        If e.Cancelled OrElse sender IsNot Loader Then Return
        If e.Error Is Nothing Then
            Render(e.UserState, e.Result)
        Else
            Render(e.UserState, "<p>Не удалось открыть " & WebUtility.HtmlEncode(e.UserState) & ": " & WebUtility.HtmlEncode(e.Error.Message))
        End If
    End Sub

    ''' <summary>Lays the page out as its text and its links, in the page's order.</summary>
    Private Sub Render(address As String, html As String)
        Controls.Clear()
        html = Regex.Replace(html, "<(script|style|head)\b.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
        For Each part In Regex.Split(html, "(<a\b[^>]*>.*?</a>)", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            Dim text = Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(part, "<[^>]*>", " ")), "\s+", " ").Trim()
            Dim href = Regex.Match(part, "^<a\b[^>]*\bhref\s*=\s*[""']?([^""'\s>]+)", RegexOptions.IgnoreCase)
            If href.Success Then
                Dim link As New LinkLabel With {.Text = If(text = "", href.Groups(1).Value, text), .AutoSize = True, .UseMnemonic = False,
                    .Tag = New Uri(New Uri(address), WebUtility.HtmlDecode(href.Groups(1).Value)).AbsoluteUri}
                Dim blank = Regex.IsMatch(part, "^<a\b[^>]*\btarget\s*=\s*[""']?_blank", RegexOptions.IgnoreCase)
                AddHandler link.MouseEnter, Sub() StatusText = link.Tag
                AddHandler link.Enter, Sub() StatusText = link.Tag
                AddHandler link.MouseLeave, Sub() StatusText = ""
                AddHandler link.LinkClicked, Sub() Follow(link.Tag, blank)
                Controls.Add(link)
            ElseIf text <> "" Then
                Controls.Add(New Windows.Forms.Label With {.Text = text, .AutoSize = True, .UseMnemonic = False, .MaximumSize = New Size(Math.Max(ClientSize.Width - 25, 50), 0)})
            End If
        Next
        StatusText = ""
    End Sub

    ''' <summary>A link for a new window asks first (NewWindow); unless cancelled, it opens in a
    ''' window of its own.</summary>
    Private Sub Follow(address As String, newWindow As Boolean)
        If Not newWindow Then Navigate(address) : Return
        Dim e As New CancelEventArgs
        RaiseEvent NewWindow(Me, e)
        If e.Cancel Then Return
        Dim other As New WebEngine With {.Dock = DockStyle.Fill}
        Dim window As New Form With {.Text = address, .Size = Size}
        window.Controls.Add(other)
        window.Show()
        other.Navigate(address)
    End Sub
End Class
