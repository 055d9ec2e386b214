Namespace MyTypes

    ' The run* classes are the program's objects: each is the real control, with its record
    ' (MyObj), its properties in the environment's words (Props), Load, and a Created event that
    ' RaiseCreate raises once Initial has built everything.

    Public Class runF
        Inherits Form
        Public MyObj As Forms
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler

        Public Shadows Sub Load()
        End Sub

        ''' <summary>Shows the window, if its Visible says so, once the program is built (so the
        ''' focus it gives a control reaches that control's handler); then raises its creation.</summary>
        Public Sub RaiseCreate()
            If DaOrNet(Props.Visible) Then Show()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Mono's Application.Exit asks every open window to close, the one whose closing
        ''' called it too: that inner request closes it without asking its handler again.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If InFormClosing Then Return
            InFormClosing = True
            Try
                MyBase.OnFormClosing(e)
            Finally
                InFormClosing = False
            End Try
        End Sub
        Private InFormClosing As Boolean

        ''' <summary>The window's state: "Нормальный", "Свернутый" or "Развернутый".</summary>
        Public WriteOnly Property StatusTemp As String
            Set(value As String)
                WindowState = If(value = "Свернутый", FormWindowState.Minimized, If(value = "Развернутый", FormWindowState.Maximized, FormWindowState.Normal))
            End Set
        End Property
    End Class

    Public Class runLb
        Inherits Windows.Forms.Label
        Public MyObj As Label
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class runT
        Inherits TextBox
        Public MyObj As TextBoks
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class runB
        Inherits Windows.Forms.Button
        Public MyObj As Button
        Public ReadOnly Props As New Props(Me)
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>The browser; lastLink is the last well-formed link its status line showed.</summary>
    Public Class runW
        Inherits WebEngine
        Public MyObj As WBrowser
        Public ReadOnly Props As New Props(Me)
        Public lastLink As String = ""
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class runTPl
        Inherits ToolStrip
        Public MyObj As TPanel
        Public ReadOnly Props As New Props(Me)
        ''' <summary>Declared because the compiler can't choose between ToolStrip's two constructors
        ''' that take no arguments.</summary>
        Public Sub New()
            MyBase.New()
        End Sub
        Public Shadows Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>An item of a toolbar or a menu.</summary>
    Public Class runMMs
        Inherits ToolStripMenuItem
        Public MyObj As MMenus
        Public ReadOnly Props As New Props(Me)
        Public Event Created As EventHandler
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub

        ''' <summary>An item whose text is "-" is a separator: a line that can't be clicked.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Text <> "-" Then MyBase.OnPaint(e) : Return
            e.Graphics.DrawLine(SystemPens.ControlDark, 28, Height \ 2, Width - 4, Height \ 2)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            If Text <> "-" Then MyBase.OnClick(e)
        End Sub

        Public Overrides Function GetPreferredSize(constrainingSize As Size) As Size
            Dim size = MyBase.GetPreferredSize(constrainingSize)
            Return If(Text = "-", New Size(size.Width, 7), size)
        End Function

        ''' <summary>An item is drawn by its bar, in the bar's order: it has no z-order to change.</summary>
        Public Sub BringToFront()
        End Sub
    End Class
End Namespace

Namespace Computer

    ''' <summary>A helper object of the helper-objects window (screen, files, system, …).</summary>
    Public Class PoleznieObj
        Public MyObj As Poleznie
        Public ReadOnly Props As New Props(Me)
        Public ReadOnly Name As String
        Public Event Created As EventHandler
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Sub Load()
        End Sub
        Public Sub RaiseCreate()
            RaiseEvent Created(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
