Imports System.IO

Namespace peremens

    ''' <summary>
    ''' An object's properties in the environment's words ("Да"/"Нет", "Черный", "Слева_Сверху", …).
    ''' One class serves every kind of object: what the owner control has is applied to it and read
    ''' back from it (late-bound, so a form, a control and a toolbar item all take Text or Width);
    ''' the rest is kept as set.
    ''' </summary>
    Partial Public Class Props
        ''' <summary>
        ''' The wrapped form, control or toolbar item, fixed for this Props' life; every member is
        ''' reached late-bound, so a member the owner lacks fails only when that property is used.
        ''' </summary>
        Private ReadOnly o As Object

        Public Sub New(owner As Object)
            o = owner
        End Sub

        ' Kept as Initial sets them: the names the program finds objects by, the closing rules, how
        ' text fields take keys, how the browser opens new windows, and settings left at the
        ' control's own default.
        Public Name, MainForm, ForbidClose, AllowInput, OpenNewWindowLink As String
        Public Tag, Index, Cursor, ToolTip, AssociateWithExtensions, MainMenuStrip, AutoRun, ShowInTray,
            ForbidMinimize, ForbidMaximize, ControlBox, ShowInTaskbar, TopMost, ShowIcon, Opacity, TransparentcyKey,
            Scroll, AutoScrollMinSizeHeight, AutoScrollMinSizeWidth, AutoScrollPositionX, AutoScrollPositionY,
            AllowRunCopies, FormBorderStyle, BackgroundImageLayout, BackgroundImage, TabIndex, TabStop,
            MaximumHeight, MaximumWidth, MinimumHeight, MinimumWidth, PaddingTop, PaddingLeft, PaddingBottom,
            PaddingRight, ImageAlign, AutoEllipsis, BorderStyle, FlatStyle, TextImageRelation, TextDirection,
            OrientationTools,
            isWebBrowserContextMunuEnabled, WebBrowserShortcutsEnabled, DocumentEncoding, Cookie,
            ScriptErrorsSuppressed, AllowNavigation, ScrollBarsEnabled, AllowWebBrowserDrop, DocumentText,
            SelectedText, SelectionLength, SelectionStart, MaximumLength, WordWrap, ScrollBars, TextPosition,
            PasswordChar, HideSelection, ToolTipText, ShortcutKeys, CheckOnClick, ShowShortcutKeys, AutoToolTip,
            ImageTransparentColor, Alignment, ImageScaling As String
        ''' <summary>
        ''' The Visible value of a window whose handle does not exist yet; it starts at "Да", so a
        ''' window reads as visible before Load unless it was set otherwise.
        ''' </summary>
        Private vis As String = "Да"

        ''' <summary>
        ''' Any value DaOrNet does not read as "Да" inverts to "Да": "да" gives "Нет", while "",
        ''' "Нет" or "abc" give "Да".
        ''' </summary>
        Public Shared Function Invert(value As String) As String
            Return If(DaOrNet(value), "Нет", "Да")
        End Function

        ''' <summary>
        ''' Turns a Boolean read from the control back into the environment's words, the reverse of
        ''' DaOrNet for "Да" and "Нет".
        ''' </summary>
        Private Shared Function DN(value As Boolean) As String
            Return If(value, "Да", "Нет")
        End Function

        ''' <summary>A picture named from the program's folder ("Рисунки\globe.ico").</summary>
        Private Shared Function FilePath(value As String) As String
            ' Backslashes become the platform's separator before joining with pPath, so
            ' "Рисунки\globe.ico" also resolves where the separator is "/"; as with Path.Combine,
            ' a rooted value ignores pPath.
            Return Path.Combine(pPath, value.Replace("\"c, Path.DirectorySeparatorChar))
        End Function

        Public Property X As String
            Get
                ' The control's Integer Left comes back as text through late binding; the setter's
                ' CInt takes "12" but throws on text that is not a number.
                Return o.Left
            End Get
            Set(value As String)
                ' For a window, Left only sticks when StartPosition is Manual, which Chat sets
                ' before X.
                o.Left = CInt(value)
            End Set
        End Property

        Public Property Y As String
            Get
                Return o.Top
            End Get
            Set(value As String)
                o.Top = CInt(value)
            End Set
        End Property

        ''' <summary>A window's Width and Height are those of its inside (client area).</summary>
        Public Property Width As String
            Get
                ' For a window this is the inside, not counting border and title. Chat's window is
                ' 300 wide and 360 high inside, so КлиентСервер1 at Y 336 with height 24 ends
                ' exactly at 360.
                Return If(TypeOf o Is Form, o.ClientSize.Width, o.Width)
            End Get
            Set(value As String)
                ' ClientSize is a structure read as a copy, so a new Size is built. It keeps the
                ' other dimension unchanged.
                If TypeOf o Is Form Then o.ClientSize = New Size(CInt(value), o.ClientSize.Height) Else o.Width = CInt(value)
            End Set
        End Property

        Public Property Height As String
            Get
                Return If(TypeOf o Is Form, o.ClientSize.Height, o.Height)
            End Get
            Set(value As String)
                ' Mirrors Width: a window keeps its inside width and takes the new inside height.
                If TypeOf o Is Form Then o.ClientSize = New Size(o.ClientSize.Width, CInt(value)) Else o.Height = CInt(value)
            End Set
        End Property

        Public Property Text As String
            Get
                Return o.Text
            End Get
            Set(value As String)
                o.Text = value
                ' A log (a text box of many lines) shows its last line.
                If TypeOf o Is TextBox AndAlso o.Multiline Then o.Select(o.TextLength, 0) : o.ScrollToCaret()
            End Set
        End Property

        Public Property Enabled As String
            Get
                Return DN(o.Enabled)
            End Get
            Set(value As String)
                o.Enabled = DaOrNet(value)
            End Set
        End Property

        ''' <summary>A window shows only when its Load runs or later; anything else at once.</summary>
        Public Property Visible As String
            Get
                ' Before the handle exists, a window's own Visible is not used. The kept vis is
                ' returned, so a window set to "Нет" in Initial reads "Нет". After Show, the real
                ' state is read.
                Return If(TypeOf o Is Form AndAlso Not o.IsHandleCreated, vis, DN(o.Visible))
            End Get
            Set(value As String)
                ' vis always records the last value, so it is still there when the window is shown
                ' later.
                vis = value
                ' Setting Visible on a window without a handle would show it at once, in the
                ' middle of Initial. Such a window is left alone, and only vis changes.
                If Not TypeOf o Is Form OrElse o.IsHandleCreated Then o.Visible = DaOrNet(value)
            End Set
        End Property

        Public Property MultiLine As String
            Get
                Return DN(o.Multiline)
            End Get
            Set(value As String)
                o.Multiline = DaOrNet(value)
            End Set
        End Property

        Public Property [ReadOnly] As String
            Get
                Return DN(o.ReadOnly)
            End Get
            Set(value As String)
                ' The grid's Readonlytable also comes through here, with the same yes/no words.
                o.ReadOnly = DaOrNet(value)
            End Set
        End Property

        Public Property Checked As String
            Get
                Return DN(o.Checked)
            End Get
            Set(value As String)
                o.Checked = DaOrNet(value)
            End Set
        End Property

        ''' <summary>Sides the control keeps its distance to: "справа_слева_сверху_снизу".</summary>
        Public WriteOnly Property Anchor As String
            Set(value As String)
                ' A value made up only of unknown words leaves the control anchored to no side.
                Dim sides = AnchorStyles.None
                For Each side In LCase(value).Split("_"c)
                    ' Words are lowercased and split on "_". For example, "справа_слева_снизу"
                    ' gives Right, Left and Bottom: КлиентСервер1 stretches with the window's
                    ' width and stays at its bottom. Unknown words add nothing.
                    sides = sides Or If(side = "сверху", AnchorStyles.Top, If(side = "снизу", AnchorStyles.Bottom,
                        If(side = "слева", AnchorStyles.Left, If(side = "справа", AnchorStyles.Right, AnchorStyles.None))))
                Next
                o.Anchor = sides
            End Set
        End Property

        ''' <summary>The edge the control fills, or "Никакой"; "Заполнение" fills what is left.</summary>
        Public WriteOnly Property Dock As String
            Set(value As String)
                ' The list's order must stay the same as DockStyle's numbering (None 0, Top 1,
                ' Bottom 2, Left 3, Right 4, Fill 5). For example, "Заполнение" gives 5, which is
                ' Fill.
                o.Dock = Array.IndexOf({"никакой", "сверху", "снизу", "слева", "справа", "заполнение"}, LCase(value))
            End Set
        End Property

        ''' <summary>"Черный" and "Белый" are applied; "Системный" and "Никакой" keep the default.</summary>
        Public WriteOnly Property BackColor As String
            Set(value As String)
                ' The match is exact and case-sensitive, so "белый" also keeps the default.
                If value = "Черный" Or value = "Белый" Then o.BackColor = If(value = "Черный", Color.Black, Color.White)
            End Set
        End Property

        Public WriteOnly Property ForeColor As String
            Set(value As String)
                If value = "Черный" Or value = "Белый" Then o.ForeColor = If(value = "Черный", Color.Black, Color.White)
            End Set
        End Property

        Public WriteOnly Property TextAlign As String
            Set(value As String)
                ' Lowercased. Any value other than "справа" or "слева", including "", centres the
                ' text.
                o.TextAlign = If(LCase(value) = "справа", ContentAlignment.MiddleRight,
                    If(LCase(value) = "слева", ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter))
            End Set
        End Property

        Public WriteOnly Property StartPosition As String
            Set(value As String)
                ' Any other value, including "", centres the window on the screen. Only Manual
                ' lets X and Y place it.
                o.StartPosition = If(value = "Заданная координатами", FormStartPosition.Manual, FormStartPosition.CenterScreen)
            End Set
        End Property

        Public WriteOnly Property Icon As String
            Set(value As String)
                ' "Никакой" or "" keeps the current icon. Otherwise the file under pPath is read
                ' at once, so it must exist.
                If value <> "Никакой" And value <> "" Then o.Icon = New Icon(FilePath(value))
            End Set
        End Property

        Public WriteOnly Property Image As String
            Set(value As String)
                ' Unlike Icon, "Никакой" or "" clears the image.
                o.Image = If(value = "Никакой" Or value = "", Nothing, Drawing.Image.FromFile(FilePath(value)))
            End Set
        End Property

        ''' <summary>A toolbar item shows its "Рисунок", its "Текст", or both.</summary>
        Public WriteOnly Property DisplayStyle As String
            Set(value As String)
                ' Any other value, including "", shows both picture and text.
                o.DisplayStyle = If(value = "Рисунок", ToolStripItemDisplayStyle.Image,
                    If(value = "Текст", ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText))
            End Set
        End Property

        ''' <summary>A toolbar item's place on its bar, from 0.</summary>
        Public Property Position As String
            Get
                Return o.Owner.Items.IndexOf(o)
            End Get
            Set(value As String)
                ' On a bar of 4 items, moving the item at 1 to 9: after the removal 3 remain,
                ' Math.Min(9, 3) gives 3, and it goes last. Without the Min, Insert past the count
                ' would throw.
                Dim items As ToolStripItemCollection = o.Owner.Items
                items.Remove(o)
                items.Insert(Math.Min(CInt(value), items.Count), o)
            End Set
        End Property

        ' The font, set a part at a time.

        Public WriteOnly Property FontFamily As String
            Set(value As String)
                ' A Font cannot be changed, so a new one is built from the old size and style; the
                ' other font setters do the same with their own part.
                Dim font As Font = o.Font
                o.Font = New Font(value, font.Size, font.Style)
            End Set
        End Property

        Public WriteOnly Property FontSize As String
            Set(value As String)
                Dim font As Font = o.Font
                o.Font = New Font(font.FontFamily, CSng(ToDouble(value)), font.Style)
            End Set
        End Property

        Public WriteOnly Property FontBold As String
            Set(value As String)
                FontStyleSet(FontStyle.Bold, value)
            End Set
        End Property

        Public WriteOnly Property FontItalic As String
            Set(value As String)
                FontStyleSet(FontStyle.Italic, value)
            End Set
        End Property

        Public WriteOnly Property FontUnderline As String
            Set(value As String)
                FontStyleSet(FontStyle.Underline, value)
            End Set
        End Property

        Public WriteOnly Property FontStrikeout As String
            Set(value As String)
                FontStyleSet(FontStyle.Strikeout, value)
            End Set
        End Property

        Private Sub FontStyleSet(style As FontStyle, value As String)
            Dim font As Font = o.Font
            ' "Да" adds the flag and anything else removes it. For example, Bold and Italic with
            ' FontItalic "Нет" leave Bold; the family and size are kept.
            o.Font = New Font(font, If(DaOrNet(value), font.Style Or style, font.Style And Not style))
        End Sub

        Public Sub Show()
            ' Showing a window creates its handle. From then on Visible reads and sets the window
            ' itself, not vis.
            o.Show()
        End Sub

        ' The browser.

        ''' <summary>Opens the address; "Никакой" opens nothing.</summary>
        Public Property Url As String
            Get
                Return o.Address
            End Get
            Set(value As String)
                ' "Никакой" and "" keep the current page. Any other text goes to Navigate as it
                ' is.
                If value <> "Никакой" And value <> "" Then o.Navigate(value)
            End Set
        End Property

        Public ReadOnly Property Statustext As String
            Get
                Return o.StatusText
            End Get
        End Property

        Public ReadOnly Property Cangoback As String
            Get
                ' Read back as "Да"/"Нет", as with Cangoforward.
                Return DN(o.CanGoBack)
            End Get
        End Property

        Public ReadOnly Property Cangoforward As String
            Get
                Return DN(o.CanGoForward)
            End Get
        End Property

        Public Sub Goback()
            o.GoBack()
        End Sub

        Public Sub Goforward()
            o.GoForward()
        End Sub

        Public Sub Gohome()
            o.GoHome()
        End Sub

        ''' <summary>Loads the page again; the mode ("полностью") asks for the whole page.</summary>
        Public Sub Refreshpage(mode As String)
            ' The mode is not read: every call does the same Reload.
            o.Reload()
        End Sub
    End Class
End Namespace
