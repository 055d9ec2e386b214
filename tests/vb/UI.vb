Imports System.Net
Imports System.Reflection
Imports System.Threading

''' <summary>
''' The tests' window thread: every control is made and used on this one thread, with its message
''' loop running, as in the program.
''' </summary>
Public Module UI
    ''' <summary>The tests' folder, where the program's files are copied too.</summary>
    Public ReadOnly Folder As String = IO.Path.GetDirectoryName(GetType(UI).Assembly.Location)
    Private ReadOnly Marshal As Form = StartThread()

    Private Function StartThread() As Form
        Dim made As Form = Nothing, ready As New ManualResetEventSlim
        Dim t As New Thread(Sub()
                                made = New Form()
                                Dim unused = made.Handle
                                ready.Set()
                                Application.Run()
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.Wait()
        Return made
    End Function

    Public Sub Run(action As Action)
        Marshal.Invoke(action)
    End Sub

    Public Function [Get](Of T)(value As Func(Of T)) As T
        Return DirectCast(Marshal.Invoke(value), T)
    End Function

    ''' <summary>Lets the program work (on its thread) until the condition holds.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        While Date.Now < until
            If [Get](condition) Then Return True
            Thread.Sleep(20)
        End While
        Return False
    End Function

    ''' <summary>Raises a control's event as the control itself does (OnClick, OnKeyDown, …).</summary>
    Public Sub Raise(target As Object, method As String, e As EventArgs)
        Run(Sub() target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
            Nothing, {e.GetType()}, Nothing).Invoke(target, {e}))
    End Sub

    ''' <summary>Serves the pages on a free port of 127.0.0.1; returns the address of the site.</summary>
    Public Function Serve(pages As Dictionary(Of String, String)) As String
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim site = "http://127.0.0.1:" & DirectCast(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        Dim listener As New HttpListener
        listener.Prefixes.Add(site)
        listener.Start()
        Dim t As New Thread(Sub()
                                While True
                                    Dim c = listener.GetContext()
                                    Dim page As String = Nothing
                                    Dim body = Text.Encoding.UTF8.GetBytes(If(pages.TryGetValue(c.Request.Url.AbsolutePath, page), page, "missing"))
                                    c.Response.StatusCode = If(page Is Nothing, 404, 200)
                                    c.Response.ContentType = "text/html; charset=utf-8"
                                    c.Response.OutputStream.Write(body, 0, body.Length)
                                    c.Response.Close()
                                End While
                            End Sub) With {.IsBackground = True}
        t.Start()
        Return site
    End Function
End Module

''' <summary>The program as the README starts it, in a process of its own.</summary>
Public Module Program
    ''' <summary>Runs tests/x11.py: "count" the windows whose title begins so, or "close" the newest.</summary>
    Public Function X11(command As String, title As String) As String
        Dim p = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format("""{0}"" {1} ""{2}""",
            IO.Path.Combine(Folder, "x11.py"), command, title)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output.Trim()
    End Function

    ''' <summary>Starts App.exe, waits for its window and closes it as a user would; True when
    ''' the program then ends.</summary>
    Public Function ClosingEnds(title As String) As Boolean
        Dim before = X11("count", title)
        Dim app = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(Folder, "App.exe") & """") With {.UseShellExecute = False})
        Try
            Dim until = Date.Now.AddSeconds(30)
            While X11("count", title) = before AndAlso Date.Now < until
                Threading.Thread.Sleep(200)
            End While
            X11("close", title)
            Return app.WaitForExit(15000)
        Finally
            If Not app.HasExited Then app.Kill()
        End Try
    End Function
End Module
