Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>The chat (002_part), built by its own Initial on the tests' window thread; its server
''' moved to a free port, and Аня, Борис and Вера connected in Окно2, Окно3 and Окно4.</summary>
Public Class ChatTests
    ''' <summary>
    ''' Chosen when the shared constructor starts, before its body runs, so Port already holds a
    ''' free loopback port when the body reads it.
    ''' </summary>
    Private Shared ReadOnly Port As Integer = FreePort()
    ''' <summary>
    ''' Holds the three ports as Initial left them, captured before the server is moved, so the
    ''' start test can check them afterwards.
    ''' </summary>
    Private Shared ReadOnly StartPorts As String

    ''' <summary>
    ''' The order matters. Initial builds the windows, then the starting ports are read, then the
    ''' server is moved to Port and connected. Last, windows 2, 3 and 4 join one at a time: each
    ''' waits until the server's list holds n - 1 names, so n = 4 waits for 3.
    ''' </summary>
    Shared Sub New()
        UI.Run(Sub()
                   ' Points the program at the tests' folder, where its files are copied, before
                   ' Initial builds it.
                   RunProj.pPath = UI.Folder
                   CodeAlg.Initial()
               End Sub)
        ' (Only CodeAlg and locals on the window thread here: this class is not ready for it.)
        StartPorts = UI.Get(Function() CodeAlg.Окно10КлиентСервер10.Port & " " & CodeAlg.Окно20ТекстПорт0.Text & " " & CodeAlg.Окно40ТекстПорт0.Text)
        ' Copied to a local so the window-thread lambda never reads a shared field of ChatTests.
        ' That read would wait for this constructor, and the constructor waits on Invoke.
        Dim p = Port
        UI.Run(Sub()
                   CodeAlg.Окно10КлиентСервер10.Props.Port = p
                   CodeAlg.Окно10КлиентСервер10.Props.Connect()
               End Sub)
        For Each n In {2, 3, 4}
            ' The index n - 2 maps window 2, 3 and 4 to the first, second and third name.
            Join(n, {"Аня", "Борис", "Вера"}(n - 2), p)
            ' WaitFor's result is not checked here, so a slow join shows up only in the tests that
            ' follow.
            UI.WaitFor(Function() CodeAlg.Окно10Большой_список10.Items.Count = n - 1)
        Next
    End Sub

    ''' <summary>
    ''' Port 0 lets the system pick a free port, which is read and then released for the chat server
    ''' to take.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = DirectCast(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>Types the port and the name in window n and clicks Кнопка1.</summary>
    Private Shared Sub Join(n As Integer, name As String, port As Integer)
        UI.Run(Sub()
                   ' The port is assigned as an integer to Text, and the click starts the
                   ' connection.
                   RunProj.GetObjFromUniqName("Окно" & n & ".ТекстПорт").Props.Text = port
                   RunProj.GetObjFromUniqName("Окно" & n & ".ТекстИмя").Props.Text = name
                   RunProj.GetObjFromUniqName("Окно" & n & ".Кнопка1").obj.PerformClick()
               End Sub)
    End Sub

    ''' <summary>
    ''' Controls are found by their unique name "Окно&lt;n&gt;.&lt;name&gt;". The result is Object,
    ''' so callers reach members such as Text or Input late-bound.
    ''' </summary>
    Private Shared Function Obj(n As Integer, name As String) As Object
        Return UI.Get(Function() RunProj.GetObjFromUniqName("Окно" & n & "." & name).obj)
    End Function

    Private Shared Function Log(n As Integer) As String
        ' Obj's own UI.Get runs inside this one on the window thread, where Invoke calls directly
        ' instead of queueing.
        Return UI.Get(Function() CStr(Obj(n, "Текст1").Text))
    End Function

    Private Shared Function Input(n As Integer) As String
        Return UI.Get(Function() CStr(Obj(n, "КлиентСервер1").Input.Text))
    End Function

    Private Shared Function Name(n As Integer) As String
        Return UI.Get(Function() CStr(Obj(n, "КлиентСервер1").NetName))
    End Function

    ''' <summary>The names window n's list shows, in order.</summary>
    Private Shared Function Names(n As Integer) As String
        ' Sorting makes the result independent of the list's order, so a list holding "Вера",
        ' "Аня" gives "Аня,Вера".
        Return UI.Get(Function() String.Join(",", CType(Obj(n, "Большой список1").Items, ListBox.ObjectCollection).Cast(Of String).OrderBy(Function(s) s)))
    End Function

    ''' <summary>Types the text after what window n's input line has, and presses Enter.</summary>
    Private Shared Sub Say(n As Integer, text As String)
        ' The input line already starts with "name: ", so appending gives "name: text" before
        ' Enter sends it.
        Dim box As TextBox = Obj(n, "КлиентСервер1").Input
        UI.Run(Sub() box.Text &= text)
        UI.Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Private Shared Sub Shows(n As Integer, text As String)
        ' Requiring vbCrLf after the text means only a logged line ending with it counts. On
        ' failure the message shows the window number and its log.
        Assert.True(UI.WaitFor(Function() Log(n).Contains(text & vbCrLf)), n & ": " & Log(n))
    End Sub

    Private Shared Function Received(n As Integer, file As String) As String
        ' Files a client receives land under its current name in "Принятые файлы". After 5 seconds
        ' without the file, "" is returned.
        Dim path = IO.Path.Combine(UI.Folder, "Принятые файлы", Name(n), file)
        Return If(UI.WaitFor(Function() IO.File.Exists(path), 5), IO.File.ReadAllText(path), "")
    End Function

    <Fact>
    Public Sub Start_OpensTheFourWindowsSideBySide_AndTheServerListens()
        Dim windows = UI.Get(Function() RunProj.f.Take(4).Select(Function(f) CType(f.obj, runF)).ToArray())
        ' Counts the objects whose form-qualified unique name resolves back to the same object.
        Assert.Equal(52, UI.Get(Function() RunProj.GetAllObjects().Count(Function(o) RunProj.GetObjFromUniqName(o.MyForm.Props.Name & "." & o.Props.Name) Is o)))
        Assert.True(UI.Get(Function() windows.All(Function(w) w.Visible)))
        ' Each window's right edge must not pass the next one's left edge, so the four sit left to
        ' right without overlap.
        Assert.True(UI.Get(Function() Enumerable.Range(0, 3).All(Function(i) windows(i).Right <= windows(i + 1).Left)))
        Assert.Equal("Да Нет", UI.Get(Function() windows(0).Props.MainForm & " " & windows(1).Props.MainForm))
        Assert.Contains("введите IP, порт и имя", UI.Get(Function() windows(3).Text))
        Assert.Equal("127.0.0.1", UI.Get(Function() Obj(3, "ТекстIp").Text))
        Assert.Equal("8001 8001 8001", StartPorts)
        Assert.True(UI.Get(Function() Obj(1, "Текст1").ReadOnly AndAlso Obj(1, "Текст1").Multiline))
        ' A TCP connection to Port shows the server listens where the shared constructor moved it.
        Using client As New TcpClient("127.0.0.1", Port)
            Assert.True(client.Connected)
        End Using
    End Sub

    <Fact>
    Public Sub Connecting_StartsTheInputLineWithTheName_AndEveryListShowsTheNames()
        ' Names are read live, because other tests rename the clients.
        Dim old = Name(2)
        Join(2, "Гена", Port)
        Assert.True(UI.WaitFor(Function() Input(2) = "Гена: "), Input(2))
        Dim all = String.Join(",", {"Гена", Name(3), Name(4)}.OrderBy(Function(s) s))
        Assert.True(UI.WaitFor(Function() {1, 2, 3, 4}.All(Function(n) Names(n) = all)), Names(1) & " " & Names(3))
        ' After reconnecting under a new name, the old name must leave the other windows' lists.
        Assert.DoesNotContain(old, Names(4))
    End Sub

    <Fact>
    Public Sub ClientMessage_GoesThroughTheServerToTheOtherClients()
        Say(2, "привет из двух")
        ' The sender's log marks its own line with "ВЫ:", and the others get the line as is. The
        ' input line then falls back to the name prefix.
        Dim line = Name(2) & ": привет из двух"
        Shows(2, "ВЫ:" & line)
        Shows(1, line)
        Shows(3, line)
        Shows(4, line)
        Assert.Equal(Name(2) & ": ", Input(2))
    End Sub

    <Fact>
    Public Sub ServerMessage_GoesToEveryClient()
        Say(1, "сервер всем")
        For Each n In {1, 2, 3, 4}
            Shows(n, "сервер всем")
        Next
        ' The server's input line has no name prefix, so it is empty once the message is sent.
        Assert.Equal("", Input(1))
    End Sub

    <Fact>
    Public Sub ClientFile_IsLogged_AndSavedByTheOtherClients()
        ' A GUID in the name keeps files saved by earlier runs from matching.
        Dim file = Path.Combine(Path.GetTempPath(), "чат-" & Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(file, "содержимое")
        UI.Run(Sub() Obj(2, "КлиентСервер1").SendFile(file))
        Dim shortName = Path.GetFileName(file)
        Shows(2, shortName)
        Shows(1, shortName)
        Assert.Equal("содержимое", Received(3, shortName))
        Assert.Equal("содержимое", Received(4, shortName))
        ' The sender does not save a copy of its own file.
        Assert.False(IO.File.Exists(Path.Combine(UI.Folder, "Принятые файлы", Name(2), shortName)))
    End Sub

    <Fact>
    Public Sub Windows3And4_ConnectAndChatLikeWindow2()
        Join(3, "Дина", Port)
        Join(4, "Егор", Port)
        Assert.True(UI.WaitFor(Function() Input(3) = "Дина: " AndAlso Input(4) = "Егор: " AndAlso Names(3).Contains("Егор") AndAlso Names(4).Contains("Дина")))
        Say(3, "три")
        Say(4, "четыре")
        Shows(3, "ВЫ:Дина: три")
        Shows(4, "Дина: три")
        Shows(4, "ВЫ:Егор: четыре")
        Shows(3, "Егор: четыре")
        For Each n In {3, 4}
            Dim file = Path.Combine(Path.GetTempPath(), "файл" & n & "-" & Guid.NewGuid().ToString("N"))
            IO.File.WriteAllText(file, "x")
            UI.Run(Sub() Obj(n, "КлиентСервер1").SendFile(file))
            Shows(n, Path.GetFileName(file))
            ' 7 - n gives the other client, so 3 sends to 4 and 4 to 3.
            Assert.Equal("x", Received(7 - n, Path.GetFileName(file)))
        Next
    End Sub

    <Fact>
    Public Sub ConnectingWhereNothingListens_IsToldInTheInputLine_AndTheWindowStaysUsable()
        Dim lines = Log(3)
        ' A port this test holds without listening: nothing can listen there.
        Using nobody As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            nobody.Bind(New IPEndPoint(IPAddress.Loopback, 0))
            Join(3, "Жора", DirectCast(nobody.LocalEndPoint, IPEndPoint).Port)
        End Using
        ' Read without waiting, because Join returns only after the click has been handled on the
        ' window thread.
        Assert.StartsWith("Нет связи", Input(3))
        Say(3, "в пустоту")
        ' Saying something while disconnected must leave the log unchanged.
        Assert.Equal(lines, Log(3))
        Assert.True(UI.Get(Function() Obj(3, "Окно3").Visible))
        ' Reconnects to the real server so later tests find window 3 joined.
        Join(3, "Жора", Port)
        Assert.True(UI.WaitFor(Function() Input(3) = "Жора: " AndAlso Names(1).Contains("Жора")))
    End Sub

    <Fact>
    Public Sub ClosingAClientWindow_OnlyHidesIt_AndFieldsTakeWhatAllowInputAllows()
        Dim window As Form = Obj(4, "Окно4")
        ' Close must only hide the window. Show brings it back for the other tests.
        UI.Run(Sub() window.Close())
        Assert.False(UI.Get(Function() window.Visible OrElse window.IsDisposed))
        UI.Run(Sub() window.Show())
        Dim letter As New KeyPressEventArgs("ж"c), digit As New KeyPressEventArgs("7"c), named As New KeyPressEventArgs("ж"c)
        UI.Raise(Obj(2, "ТекстПорт"), "OnKeyPress", letter)
        UI.Raise(Obj(2, "ТекстПорт"), "OnKeyPress", digit)
        UI.Raise(Obj(2, "ТекстИмя"), "OnKeyPress", named)
        ' ТекстПорт rejects the letter but takes the digit, and ТекстИмя takes the letter.
        Assert.Equal("True False False", letter.Handled & " " & digit.Handled & " " & named.Handled)
    End Sub
End Class

''' <summary>
''' Starts App.exe in a process of its own, closes the window titled "Сервер чата" as a user would,
''' and passes if the process then exits within 15 seconds.
''' </summary>
Public Class ChatProgramTests
    <Fact>
    Public Sub ClosingTheServerWindow_EndsTheProgram()
        Assert.True(Program.ClosingEnds("Сервер чата"))
    End Sub
End Class
