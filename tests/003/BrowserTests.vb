Imports System.ComponentModel
Imports System.Drawing

''' <summary>The browser (003_part), built by its own Initial on the tests' window thread.</summary>
Public Class BrowserTests
    ''' <summary>
    ''' Keys are request paths as AbsolutePath gives them, so the spaced page stays escaped. The
    ''' serving thread reads this same dictionary, so later changes show on the next request.
    ''' </summary>
    Private Shared ReadOnly Pages As New Dictionary(Of String, String) From {
        {"/", "<p>Первая страница</p><a href=""two.html"">Вторая</a> <a href=""a%20b.html"" target=""_blank"">В новом окне</a>"},
        {"/two.html", "<p>Вторая страница</p>"}, {"/a%20b.html", "<p>Страница из нового окна</p>"}}
    ''' <summary>
    ''' Site ends with "/", so Site &amp; "two.html" forms a page address.
    ''' </summary>
    Private Shared ReadOnly Site As String = UI.Serve(Pages)
    Private Shared ReadOnly FirstPage As String

    ''' <summary>
    ''' Initial opens its own address at creation. Once the browser has a control, that first result
    ''' is recorded for the start test.
    ''' </summary>
    Shared Sub New()
        UI.Run(Sub()
                   RunProj.pPath = UI.Folder
                   CodeAlg.Initial()
               End Sub)
        ' (Only CodeAlg here: this class is not ready for the window thread until this ends.)
        Dim b = CodeAlg.Окно10Браузер10
        ' The lambda captures the local b, not the Browser property, so the window thread never
        ' touches this still-initializing class.
        UI.WaitFor(Function() b.Controls.Count > 0)
        FirstPage = UI.Get(Function() b.Address & " " & b.Controls(0).Text)
    End Sub

    ''' <summary>
    ''' Read from CodeAlg on each use.
    ''' </summary>
    Private Shared ReadOnly Property Browser As runW
        Get
            Return CodeAlg.Окно10Браузер10
        End Get
    End Property

    ''' <summary>The words the browser shows now, page text and links.</summary>
    Private Shared Function Shown() As String
        ' Every child control counts, so both page paragraphs and link labels appear in the
        ' result.
        Return UI.Get(Function() String.Join(" ", Browser.Controls.Cast(Of Control).Select(Function(c) c.Text)))
    End Function

    Private Shared Sub Opened(address As String, words As String)
        ' Both the address and the words must match. On timeout the message shows what is on
        ' screen.
        Assert.True(UI.WaitFor(Function() Browser.Address = address AndAlso Shown().Contains(words)), Shown())
    End Sub

    ''' <summary>Types the address into Текст1 and clicks "Перейти".</summary>
    Private Shared Sub Go(address As String, words As String)
        ' Typing and clicking happen in one Invoke on the window thread.
        UI.Run(Sub()
                   CodeAlg.Окно10Текст10.Text = address
                   CodeAlg.Окно10Кнопка10.PerformClick()
               End Sub)
        Opened(address, words)
    End Sub

    Private Shared Function Link(text As String) As LinkLabel
        ' First throws when no link has that text.
        Return UI.Get(Function() Browser.Controls.OfType(Of LinkLabel).First(Function(l) l.Text = text))
    End Function

    <Fact>
    Public Sub Start_OpensTheWindowAndTheTypedAddress()
        Dim window = CodeAlg.Окно10Окно10
        ' The progress label must exist with a handle yet stay hidden.
        Assert.True(UI.Get(Function() ProgressForm.Label1.IsHandleCreated AndAlso Not ProgressForm.Label1.Visible))
        Assert.Equal("Интернет-браузер", UI.Get(Function() window.Text))
        Assert.Equal(New Size(365, 301), UI.Get(Function() window.ClientSize))
        ' The toolbar holds four items.
        Assert.True(UI.Get(Function() window.Visible AndAlso CodeAlg.Окно10Панель_инструментов10.Items.Count = 4))
        Assert.Equal("Перейти", UI.Get(Function() CodeAlg.Окно10Кнопка10.Text))
        ' The status label must fit inside the window's client area.
        Assert.True(UI.Get(Function() CodeAlg.Окно10Надпись20.Visible AndAlso CodeAlg.Окно10Надпись20.Bottom <= window.ClientSize.Height))
        ' The address typed in Initial was opened at creation; it has no host here.
        Assert.StartsWith("http://browser-home.example Не удалось открыть", FirstPage)
    End Sub

    <Fact>
    Public Sub GoButtonAndEnterKey_OpenTheTypedAddress()
        Go(Site, "Первая страница")
        UI.Run(Sub() CodeAlg.Окно10Текст10.Text = Site & "two.html")
        ' Enter in the address field opens the address like the button does.
        UI.Raise(CodeAlg.Окно10Текст10, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Opened(Site & "two.html", "Вторая страница")
    End Sub

    <Fact>
    Public Sub BackAndForward_FollowTheHistory()
        Dim back = CodeAlg.Окно10ИнструментНазад0, forward = CodeAlg.Окно10ИнструментВперед0
        Go(Site, "Первая страница")
        Go(Site & "two.html", "Вторая страница")
        ' After two pages Back is enabled and Forward is not. Back enables Forward, and going
        ' forward again disables it.
        Assert.True(UI.Get(Function() back.Enabled), "back")
        Assert.True(UI.Get(Function() Not forward.Enabled), "forward")
        UI.Run(Sub() back.PerformClick())
        Opened(Site, "Первая страница")
        Assert.True(UI.Get(Function() forward.Enabled))
        UI.Run(Sub() forward.PerformClick())
        Opened(Site & "two.html", "Вторая страница")
        Assert.False(UI.Get(Function() forward.Enabled))
    End Sub

    <Fact>
    Public Sub Refresh_LoadsThePageAgain()
        ' The page is changed on the server between loads, so only a fresh request can show the
        ' new text.
        Pages("/three.html") = "<p>Старый текст</p>"
        Go(Site & "three.html", "Старый текст")
        Pages("/three.html") = "<p>Новый текст</p>"
        UI.Run(Sub() CodeAlg.Окно10ИнструментОбновить0.PerformClick())
        Opened(Site & "three.html", "Новый текст")
    End Sub

    <Fact>
    Public Sub Home_OpensTheHomeAddressOfTheConfig()
        ' The home address is set on the browser directly, then another page is opened so Home has
        ' somewhere to go.
        UI.Run(Sub() Browser.HomePage = Site & "two.html")
        Go(Site, "Первая страница")
        UI.Run(Sub() CodeAlg.Окно10ИнструментДомой0.PerformClick())
        Opened(Site & "two.html", "Вторая страница")
    End Sub

    <Fact>
    Public Sub StatusLine_ShowsTheAddressWhileLoading_TheLinkPointedAt_AndKeepsTheLastLink()
        Dim status = CodeAlg.Окно10Надпись20
        ' The status is read in the same Invoke as the click, before the message loop can finish
        ' loading, so it still shows the requested address.
        Assert.Equal(Site, UI.Get(Function()
                                      CodeAlg.Окно10Текст10.Text = Site
                                      CodeAlg.Окно10Кнопка10.PerformClick()
                                      Return status.Text
                                  End Function))
        Opened(Site, "Первая страница")
        Assert.Equal("", UI.Get(Function() status.Text))
        ' Hovering a link puts its absolute address in the status line.
        UI.Raise(Link("Вторая"), "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(Site & "two.html", UI.Get(Function() CodeAlg.Окно10Надпись20.Text))
        UI.Raise(Link("Вторая"), "OnMouseLeave", EventArgs.Empty)
        Assert.Equal("", UI.Get(Function() CodeAlg.Окно10Надпись20.Text))
        ' An empty status is not a link: lastLink keeps the one before it.
        Assert.Equal(Site & "two.html", UI.Get(Function() Browser.lastLink))
        ' A link followed with the keyboard: the next page, once shown, clears the status line.
        UI.Raise(Link("Вторая"), "OnEnter", EventArgs.Empty)
        ' The click event is built from the label's first link, as LinkLabel itself would pass it.
        UI.Raise(Link("Вторая"), "OnLinkClicked", New LinkLabelLinkClickedEventArgs(UI.Get(Function() Link("Вторая").Links(0))))
        Opened(Site & "two.html", "Вторая страница")
        Assert.Equal("", UI.Get(Function() status.Text))
    End Sub

    <Fact>
    Public Sub NewWindowLink_OpensItsEscapedAddressInThisBrowser()
        Go(Site, "Первая страница")
        ' The number of open forms is noted so a target="_blank" link can be shown to open no new
        ' window.
        Dim windows = UI.Get(Function() Application.OpenForms.Count)
        ' Hovering another link first makes sure the address opened comes from the clicked link.
        UI.Raise(Link("Вторая"), "OnMouseEnter", EventArgs.Empty)
        Dim blank = Link("В новом окне")
        UI.Raise(blank, "OnMouseEnter", EventArgs.Empty)
        UI.Raise(blank, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(UI.Get(Function() blank.Links(0))))
        Opened(Site & "a%20b.html", "Страница из нового окна")
        Assert.Equal(windows, UI.Get(Function() Application.OpenForms.Count))
    End Sub

    <Fact>
    Public Sub Closing_HidesAWindowThatIsNotTheMainOne_AndForbidCloseKeepsAWindowOpen()
        ' A window that is not the main one must only hide when closed.
        Dim helper = CodeAlg._Полезные_объекты0_Полезные_объекты0
        UI.Run(Sub()
                   helper.Show()
                   helper.Close()
               End Sub)
        Assert.False(UI.Get(Function() helper.Visible OrElse helper.IsDisposed))
        Dim main = CodeAlg.Окно10Окно10
        UI.Run(Sub()
                   ' With ForbidClose "Да" the main window must survive Close. The setting is
                   ' reset so it does not stay on.
                   main.Props.ForbidClose = "Да"
                   main.Close()
               End Sub)
        Assert.True(UI.Get(Function() main.Visible AndAlso Not main.IsDisposed))
        UI.Run(Sub() main.Props.ForbidClose = "Нет")
    End Sub

    <Fact>
    Public Sub TextField_TakesCharactersAsAllowInputAllows()
        Dim box = CodeAlg.Окно10Текст10
        ' By default the field takes the letter. With "Цифры" it rejects the letter and takes the
        ' digit.
        Dim letter As New KeyPressEventArgs("ж"c), digit As New KeyPressEventArgs("7"c)
        UI.Raise(box, "OnKeyPress", letter)
        Assert.False(letter.Handled)
        UI.Run(Sub() box.Props.AllowInput = "Цифры")
        letter = New KeyPressEventArgs("ж"c)
        UI.Raise(box, "OnKeyPress", letter)
        UI.Raise(box, "OnKeyPress", digit)
        ' The field is reset to "Все" before the asserts, so a failure leaves it unrestricted for
        ' other tests.
        UI.Run(Sub() box.Props.AllowInput = "Все")
        Assert.True(letter.Handled)
        Assert.False(digit.Handled)
    End Sub
End Class

''' <summary>
''' Runs App.exe in a process of its own and passes if closing its main window ends it within 15
''' seconds.
''' </summary>
Public Class BrowserProgramTests
    <Fact>
    Public Sub ClosingTheMainWindow_EndsTheProgram()
        Assert.True(Program.ClosingEnds("Интернет-браузер"))
    End Sub
End Class
