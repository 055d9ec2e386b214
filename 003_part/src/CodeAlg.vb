''' <summary>
''' Builds a small web-browser window at run time and wires its events. The window holds an address
''' label, a browser, an address text box, a go button, a status label and a toolbar with back,
''' forward, refresh and home items; a second form holds a set of helper objects. Initial creates a
''' wrapper for every control, registers each form in RunProj.f and each object in its form's MyObjs
''' list, sets every property from text through perevesti, loads the controls and finally raises
''' their Create events. While Initial runs, RunProj.isINITIALIZATED is True and every handler in
''' the lower half returns at once, so the first user logic to run is the Create events raised after
''' the flag is cleared. The handlers find objects by unique names such as "Окно1.Браузер1" and read
''' or write their string-valued Props; that is how the button, toolbar and text box drive the
''' browser, and how browser state flows back into the toolbar and status label.
''' </summary>
Module CodeAlg

    
''' <summary>
''' Browser window form, created by its field initializer before Initial gives it a MyObj wrapper;
''' WithEvents is what lets the Handles clauses below attach to it.
''' </summary>
Public WithEvents Окно10Окно10 As New runF
''' <summary>
''' When the window is disposed and its MainForm value counts as yes for DaOrNet, the whole
''' application exits. isCLOSING is set first because Application.Exit raises FormClosing on every
''' open form, and with the flag set their closing handlers take the exit branch instead of
''' cancelling and hiding.
''' </summary>
Public Sub Окно10Окно10_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Окно10.Disposed
If DaOrNet(Окно10Окно10.Props.MainForm) Then
    proj.isCLOSING = True
    System.Windows.Forms.Application.Exit()
End If
End Sub
''' <summary>
''' Three-way closing rule. ForbidClose wins over everything, even during shutdown. A main form or a
''' close during shutdown hides the form and ends the application. Any other form cancels the close
''' and only hides. Example: the window gets MainForm "Да" and ForbidClose "Нет" in Initial, so its
''' close box hides it and exits the program.
''' </summary>
Public Sub Окно10Окно10_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Окно10Окно10.FormClosing
' Because this is checked before isCLOSING, a form with ForbidClose set also cancels the
' FormClosing that Application.Exit raises while the program is shutting down.
If DaOrNet(Окно10Окно10.Props.ForbidClose) Then
    e.Cancel = True
ElseIf UCase(Окно10Окно10.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
    Окно10Окно10.Hide()
    ' The flag is raised before Exit so that the FormClosing events Exit raises on other open
    ' forms also fall into this branch rather than cancelling.
    proj.isCLOSING = True
    System.Windows.Forms.Application.Exit()
Else
    ' Neither a main form nor a shutdown in progress: cancelling keeps the form from closing, so
    ' it is not disposed and its Disposed handler does not fire; the form is only hidden.
    e.Cancel = True
    Окно10Окно10.Hide()
End If
End Sub

    
Public WithEvents Окно10Надпись10 As New runLb

    
''' <summary>
''' Browser control wrapper. Two handlers in this module subscribe to its status-text event, this
''' one and Окно10Браузер10_Statustextchanged, because VB matches StatusTextChanged and
''' Statustextchanged without regard to case.
''' </summary>
Public WithEvents Окно10Браузер10 As New runW
''' <summary>
''' Keeps the last link-like status text on the browser object itself, in lastLink, independently of
''' the handler that copies the status text into the status label.
''' </summary>
Public Sub Окно10Браузер10_StatusTextChangedNado(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Браузер10.StatusTextChanged
' sender is typed Object, so StatusText and lastLink are reached late-bound. Empty text or text
' that IsWellFormedUriString rejects leaves the previous lastLink unchanged.
If sender.StatusText <> "" AndAlso System.Uri.IsWellFormedUriString(sender.StatusText, UriKind.RelativeOrAbsolute) Then
    sender.lastLink = sender.StatusText
End If
End Sub
''' <summary>
''' Passes the cancellable new-window request to the shared WebBrowser_NewWindowNado, so that
''' routine decides whether the link opens elsewhere. It receives e and can therefore cancel it.
''' Initial sets this browser's OpenNewWindowLink to "В данном браузере".
''' </summary>
Public Sub Окно10Браузер10_NewWindowNado(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Окно10Браузер10.NewWindow
WebBrowser_NewWindowNado(sender, e)
End Sub

    
''' <summary>
''' Address text box. Its KeyPress filter below decides which characters are accepted, and the
''' Keydown handler near the end turns Enter into a go-button click.
''' </summary>
Public WithEvents Окно10Текст10 As New runT
''' <summary>
''' Setting Handled to True on KeyPress stops WinForms from inserting the character. A True result
''' from TextBoxAllow therefore rejects the key; this box's AllowInput value is set to "Все" in
''' Initial.
''' </summary>
Public Sub Окно10Текст10_KeyPressNado(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Окно10Текст10.KeyPress
e.Handled = TextBoxAllow(sender, e)
End Sub

    
''' <summary>
''' Go button. Its Created and Click handlers near the end load the address box text into the
''' browser.
''' </summary>
Public WithEvents Окно10Кнопка10 As New runB

    
Public WithEvents Окно10Надпись20 As New runLb

    
''' <summary>
''' Toolbar panel. The four runMMs items are attached to it through addMMenuItem on its wrapper, not
''' through Controls.Add.
''' </summary>
Public WithEvents Окно10Панель_инструментов10 As New runTPl

    
''' <summary>
''' Back item. Initial sets Enabled to "Нет", and only the browser's Cangobackchanged handler turns
''' it on or off afterwards.
''' </summary>
Public WithEvents Окно10ИнструментНазад0 As New runMMs

    
''' <summary>
''' Forward item. It starts disabled like Back and is switched by the Cangoforwardchanged handler.
''' </summary>
Public WithEvents Окно10ИнструментВперед0 As New runMMs

    
''' <summary>
''' Refresh item, enabled from the start; its click asks the browser for a full refresh.
''' </summary>
Public WithEvents Окно10ИнструментОбновить0 As New runMMs

    
''' <summary>
''' Home item, enabled from the start; its click sends the browser to its home page.
''' </summary>
Public WithEvents Окно10ИнструментДомой0 As New runMMs

    
''' <summary>
''' Second form, holding the helper objects. Initial registers it in RunProj.f like the window, but
''' in the shown code it gets no Load or RaiseCreate call and only its Name property is assigned.
''' </summary>
Public WithEvents _Полезные_объекты0_Полезные_объекты0 As New runF
''' <summary>
''' Same disposal rule as the browser window. Since Initial never sets this form's MainForm, the
''' check sees whatever value its Props already holds.
''' </summary>
Public Sub _Полезные_объекты0_Полезные_объекты0_DisposedEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Полезные_объекты0_Полезные_объекты0.Disposed
If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) Then
    proj.isCLOSING = True
    System.Windows.Forms.Application.Exit()
End If
End Sub
''' <summary>
''' Same three-way closing rule as the browser window, applied to the helper form; ForbidClose and
''' MainForm here are also left at the values its Props already holds.
''' </summary>
Public Sub _Полезные_объекты0_Полезные_объекты0_FormClosingNado(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles _Полезные_объекты0_Полезные_объекты0.FormClosing
If DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose) Then
    e.Cancel = True
ElseIf UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) = UCase(trans("Да", False, False, False, False)) Or proj.isCLOSING Then
    _Полезные_объекты0_Полезные_объекты0.Hide()
    proj.isCLOSING = True
    System.Windows.Forms.Application.Exit()
Else
    e.Cancel = True
    _Полезные_объекты0_Полезные_объекты0.Hide()
End If
End Sub

    
''' <summary>
''' Each helper PoleznieObj is built with a name string. Initial later passes the same string to its
''' Poleznie wrapper and assigns it as its Props.Name.
''' </summary>
Public WithEvents _Полезные_объекты0_Экран0 As New PoleznieObj("_Экран")

    
Public WithEvents _Полезные_объекты0_Файлы_и_папки0 As New PoleznieObj("_Файлы и папки")

    
Public WithEvents _Полезные_объекты0_Прерывания0 As New PoleznieObj("_Прерывания")

    
Public WithEvents _Полезные_объекты0_Система0 As New PoleznieObj("_Система")

    
Public WithEvents _Полезные_объекты0_Реестр0 As New PoleznieObj("_Реестр")

    
Public WithEvents _Полезные_объекты0_Вызвать_событие0 As New PoleznieObj("_Вызвать событие")

    
Public WithEvents _Полезные_объекты0_Текст0 As New PoleznieObj("_Текст")

    
Public WithEvents _Полезные_объекты0_Показать_сообщение0 As New PoleznieObj("_Показать сообщение")

    
Public WithEvents _Полезные_объекты0_Дата0 As New PoleznieObj("_Дата")

    
Public WithEvents _Полезные_объекты0_Расширенные_возможности0 As New PoleznieObj("_Расширенные возможности")

    
''' <summary>
''' Builds the whole interface in a fixed order: wrappers and registration, parenting, z-order,
''' property values, Load, the settings pass, then Create events. Property assignments come only
''' after every wrapper has its proj, obj, VBname and MyForm set. Create events come only after the
''' initialization flag is cleared, because that flag is what silences every handler in this module.
''' </summary>
Sub Initial() 'Начало функции инициализации

' While this flag is True, each event handler below exits on its first line. Events fired by
' setting properties or loading controls therefore run no user logic. The flag is cleared only
' after GetAllObjects, just before the Create events.
RunProj.isINITIALIZATED = True
' Image folder. The Icon and Image values set below name files under a folder of this same name,
' and iPath is pPath with this short name appended.
RunProj.iPathShort = "\Рисунки"
RunProj.iPath = RunProj.pPath + RunProj.iPathShort


' Shows a progress form for the synchronous setup that follows; DoEvents lets it paint before the
' long run of work holds the UI thread.
ProgressForm.Label1.Text = "Load..."
ProgressForm.Show()
Application.DoEvents()

ProgressForm.ProgressBarValue = 1
' ProgressBar1 climbs from 0 to 97 in steps through Initial. These values only drive the display,
' and nothing in this module reads them back.
ProgressForm.ProgressBar1.Value = 0

Окно10Окно10.MyObj = New Forms(True, False, True, False)
Окно10Окно10.MyObj.proj = proj
Окно10Окно10.MyObj.obj = Окно10Окно10
Окно10Окно10.MyObj.VBname = "Окно10Окно10"
Окно10Окно10.MyObj.MyForm = Окно10Окно10.MyObj
' The window is a top-level form, so it is added to the project's form array RunProj.f and to its
' own object list. Each store writes the last slot after the resize call. Because MyForm points
' back at the form's own wrapper, the form is registered in its own MyObjs before any of its
' controls.
Call ReDims(RunProj.f, 0, 0)
RunProj.f(RunProj.f.Length - 1) = Окно10Окно10.MyObj
Call ReDimsO(Окно10Окно10.MyObj.MyForm.MyObjs, 0, 0)
Окно10Окно10.MyObj.MyForm.MyObjs(Окно10Окно10.MyObj.MyForm.MyObjs.Length - 1) = Окно10Окно10.MyObj

Окно10Надпись10.MyObj = New Label(True, True, False)
Окно10Надпись10.MyObj.proj = proj
Окно10Надпись10.MyObj.obj = Окно10Надпись10
Окно10Надпись10.MyObj.VBname = "Окно10Надпись10"
Окно10Надпись10.MyObj.MyForm = Окно10Окно10.MyObj
' Each control's MyForm is the window's wrapper, so this call works on the window's shared MyObjs
' list. The list order follows these blocks: form, Надпись1, browser, text box, button, Надпись2,
' toolbar, then the four toolbar items.
Call ReDimsO(Окно10Надпись10.MyObj.MyForm.MyObjs, 0, 0)
Окно10Надпись10.MyObj.MyForm.MyObjs(Окно10Надпись10.MyObj.MyForm.MyObjs.Length - 1) = Окно10Надпись10.MyObj

Окно10Браузер10.MyObj = New WBrowser(True, True, False)
Окно10Браузер10.MyObj.proj = proj
Окно10Браузер10.MyObj.obj = Окно10Браузер10
Окно10Браузер10.MyObj.VBname = "Окно10Браузер10"
Окно10Браузер10.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10Браузер10.MyObj.MyForm.MyObjs, 0, 0)
Окно10Браузер10.MyObj.MyForm.MyObjs(Окно10Браузер10.MyObj.MyForm.MyObjs.Length - 1) = Окно10Браузер10.MyObj

Окно10Текст10.MyObj = New TextBoks(True, True, False)
Окно10Текст10.MyObj.proj = proj
Окно10Текст10.MyObj.obj = Окно10Текст10
Окно10Текст10.MyObj.VBname = "Окно10Текст10"
Окно10Текст10.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10Текст10.MyObj.MyForm.MyObjs, 0, 0)
Окно10Текст10.MyObj.MyForm.MyObjs(Окно10Текст10.MyObj.MyForm.MyObjs.Length - 1) = Окно10Текст10.MyObj

Окно10Кнопка10.MyObj = New Button(True, True, False)
Окно10Кнопка10.MyObj.proj = proj
Окно10Кнопка10.MyObj.obj = Окно10Кнопка10
Окно10Кнопка10.MyObj.VBname = "Окно10Кнопка10"
Окно10Кнопка10.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10Кнопка10.MyObj.MyForm.MyObjs, 0, 0)
Окно10Кнопка10.MyObj.MyForm.MyObjs(Окно10Кнопка10.MyObj.MyForm.MyObjs.Length - 1) = Окно10Кнопка10.MyObj

' Progress updates are spread between blocks so the bar moves during wrapper creation; the numbers
' carry no other meaning.
ProgressForm.ProgressBar1.Value = 6

Окно10Надпись20.MyObj = New Label(True, True, False)
Окно10Надпись20.MyObj.proj = proj
Окно10Надпись20.MyObj.obj = Окно10Надпись20
Окно10Надпись20.MyObj.VBname = "Окно10Надпись20"
Окно10Надпись20.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10Надпись20.MyObj.MyForm.MyObjs, 0, 0)
Окно10Надпись20.MyObj.MyForm.MyObjs(Окно10Надпись20.MyObj.MyForm.MyObjs.Length - 1) = Окно10Надпись20.MyObj

Окно10Панель_инструментов10.MyObj = New TPanel(True, True, False)
Окно10Панель_инструментов10.MyObj.proj = proj
Окно10Панель_инструментов10.MyObj.obj = Окно10Панель_инструментов10
Окно10Панель_инструментов10.MyObj.VBname = "Окно10Панель_инструментов10"
Окно10Панель_инструментов10.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10Панель_инструментов10.MyObj.MyForm.MyObjs, 0, 0)
Окно10Панель_инструментов10.MyObj.MyForm.MyObjs(Окно10Панель_инструментов10.MyObj.MyForm.MyObjs.Length - 1) = Окно10Панель_инструментов10.MyObj

Окно10ИнструментНазад0.MyObj = New MMenus(True, True, False, False)
Окно10ИнструментНазад0.MyObj.proj = proj
Окно10ИнструментНазад0.MyObj.obj = Окно10ИнструментНазад0
Окно10ИнструментНазад0.MyObj.VBname = "Окно10ИнструментНазад0"
Окно10ИнструментНазад0.MyObj.MyForm = Окно10Окно10.MyObj
' Toolbar items are registered in the window's MyObjs like ordinary controls, even though they are
' attached to the toolbar panel rather than to the window's Controls.
Call ReDimsO(Окно10ИнструментНазад0.MyObj.MyForm.MyObjs, 0, 0)
Окно10ИнструментНазад0.MyObj.MyForm.MyObjs(Окно10ИнструментНазад0.MyObj.MyForm.MyObjs.Length - 1) = Окно10ИнструментНазад0.MyObj

Окно10ИнструментВперед0.MyObj = New MMenus(True, True, False, False)
Окно10ИнструментВперед0.MyObj.proj = proj
Окно10ИнструментВперед0.MyObj.obj = Окно10ИнструментВперед0
Окно10ИнструментВперед0.MyObj.VBname = "Окно10ИнструментВперед0"
Окно10ИнструментВперед0.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10ИнструментВперед0.MyObj.MyForm.MyObjs, 0, 0)
Окно10ИнструментВперед0.MyObj.MyForm.MyObjs(Окно10ИнструментВперед0.MyObj.MyForm.MyObjs.Length - 1) = Окно10ИнструментВперед0.MyObj

Окно10ИнструментОбновить0.MyObj = New MMenus(True, True, False, False)
Окно10ИнструментОбновить0.MyObj.proj = proj
Окно10ИнструментОбновить0.MyObj.obj = Окно10ИнструментОбновить0
Окно10ИнструментОбновить0.MyObj.VBname = "Окно10ИнструментОбновить0"
Окно10ИнструментОбновить0.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10ИнструментОбновить0.MyObj.MyForm.MyObjs, 0, 0)
Окно10ИнструментОбновить0.MyObj.MyForm.MyObjs(Окно10ИнструментОбновить0.MyObj.MyForm.MyObjs.Length - 1) = Окно10ИнструментОбновить0.MyObj

ProgressForm.ProgressBar1.Value = 11

Окно10ИнструментДомой0.MyObj = New MMenus(True, True, False, False)
Окно10ИнструментДомой0.MyObj.proj = proj
Окно10ИнструментДомой0.MyObj.obj = Окно10ИнструментДомой0
Окно10ИнструментДомой0.MyObj.VBname = "Окно10ИнструментДомой0"
Окно10ИнструментДомой0.MyObj.MyForm = Окно10Окно10.MyObj
Call ReDimsO(Окно10ИнструментДомой0.MyObj.MyForm.MyObjs, 0, 0)
Окно10ИнструментДомой0.MyObj.MyForm.MyObjs(Окно10ИнструментДомой0.MyObj.MyForm.MyObjs.Length - 1) = Окно10ИнструментДомой0.MyObj

' The helper form repeats the window's pattern: its own Forms wrapper, a MyForm that points at
' itself, and registration in both lists.
_Полезные_объекты0_Полезные_объекты0.MyObj = New Forms(True, False, True, False)
_Полезные_объекты0_Полезные_объекты0.MyObj.proj = proj
_Полезные_объекты0_Полезные_объекты0.MyObj.obj = _Полезные_объекты0_Полезные_объекты0
_Полезные_объекты0_Полезные_объекты0.MyObj.VBname = "_Полезные_объекты0_Полезные_объекты0"
_Полезные_объекты0_Полезные_объекты0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
' Second append to RunProj.f, so the array ends with the browser window followed by the helper
' form.
Call ReDims(RunProj.f, 0, 0)
RunProj.f(RunProj.f.Length - 1) = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Полезные_объекты0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Полезные_объекты0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Полезные_объекты0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Полезные_объекты0.MyObj

' Each helper gets a Poleznie wrapper built with the same name string as its PoleznieObj. Its
' MyForm is the helper form's wrapper, so it joins that form's MyObjs and not the window's.
_Полезные_объекты0_Экран0.MyObj = New Poleznie("_Экран")
_Полезные_объекты0_Экран0.MyObj.proj = proj
_Полезные_объекты0_Экран0.MyObj.obj = _Полезные_объекты0_Экран0
_Полезные_объекты0_Экран0.MyObj.VBname = "_Полезные_объекты0_Экран0"
_Полезные_объекты0_Экран0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Экран0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Экран0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Экран0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Экран0.MyObj

_Полезные_объекты0_Файлы_и_папки0.MyObj = New Poleznie("_Файлы и папки")
_Полезные_объекты0_Файлы_и_папки0.MyObj.proj = proj
_Полезные_объекты0_Файлы_и_папки0.MyObj.obj = _Полезные_объекты0_Файлы_и_папки0
_Полезные_объекты0_Файлы_и_папки0.MyObj.VBname = "_Полезные_объекты0_Файлы_и_папки0"
_Полезные_объекты0_Файлы_и_папки0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Файлы_и_папки0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Файлы_и_папки0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Файлы_и_папки0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Файлы_и_папки0.MyObj

_Полезные_объекты0_Прерывания0.MyObj = New Poleznie("_Прерывания")
_Полезные_объекты0_Прерывания0.MyObj.proj = proj
_Полезные_объекты0_Прерывания0.MyObj.obj = _Полезные_объекты0_Прерывания0
_Полезные_объекты0_Прерывания0.MyObj.VBname = "_Полезные_объекты0_Прерывания0"
_Полезные_объекты0_Прерывания0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Прерывания0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Прерывания0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Прерывания0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Прерывания0.MyObj

ProgressForm.ProgressBar1.Value = 17

_Полезные_объекты0_Система0.MyObj = New Poleznie("_Система")
_Полезные_объекты0_Система0.MyObj.proj = proj
_Полезные_объекты0_Система0.MyObj.obj = _Полезные_объекты0_Система0
_Полезные_объекты0_Система0.MyObj.VBname = "_Полезные_объекты0_Система0"
_Полезные_объекты0_Система0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Система0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Система0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Система0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Система0.MyObj

_Полезные_объекты0_Реестр0.MyObj = New Poleznie("_Реестр")
_Полезные_объекты0_Реестр0.MyObj.proj = proj
_Полезные_объекты0_Реестр0.MyObj.obj = _Полезные_объекты0_Реестр0
_Полезные_объекты0_Реестр0.MyObj.VBname = "_Полезные_объекты0_Реестр0"
_Полезные_объекты0_Реестр0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Реестр0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Реестр0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Реестр0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Реестр0.MyObj

_Полезные_объекты0_Вызвать_событие0.MyObj = New Poleznie("_Вызвать событие")
_Полезные_объекты0_Вызвать_событие0.MyObj.proj = proj
_Полезные_объекты0_Вызвать_событие0.MyObj.obj = _Полезные_объекты0_Вызвать_событие0
_Полезные_объекты0_Вызвать_событие0.MyObj.VBname = "_Полезные_объекты0_Вызвать_событие0"
_Полезные_объекты0_Вызвать_событие0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Вызвать_событие0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Вызвать_событие0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Вызвать_событие0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Вызвать_событие0.MyObj

_Полезные_объекты0_Текст0.MyObj = New Poleznie("_Текст")
_Полезные_объекты0_Текст0.MyObj.proj = proj
_Полезные_объекты0_Текст0.MyObj.obj = _Полезные_объекты0_Текст0
_Полезные_объекты0_Текст0.MyObj.VBname = "_Полезные_объекты0_Текст0"
_Полезные_объекты0_Текст0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Текст0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Текст0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Текст0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Текст0.MyObj

_Полезные_объекты0_Показать_сообщение0.MyObj = New Poleznie("_Показать сообщение")
_Полезные_объекты0_Показать_сообщение0.MyObj.proj = proj
_Полезные_объекты0_Показать_сообщение0.MyObj.obj = _Полезные_объекты0_Показать_сообщение0
_Полезные_объекты0_Показать_сообщение0.MyObj.VBname = "_Полезные_объекты0_Показать_сообщение0"
_Полезные_объекты0_Показать_сообщение0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Показать_сообщение0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Показать_сообщение0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Показать_сообщение0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Показать_сообщение0.MyObj

ProgressForm.ProgressBar1.Value = 23

_Полезные_объекты0_Дата0.MyObj = New Poleznie("_Дата")
_Полезные_объекты0_Дата0.MyObj.proj = proj
_Полезные_объекты0_Дата0.MyObj.obj = _Полезные_объекты0_Дата0
_Полезные_объекты0_Дата0.MyObj.VBname = "_Полезные_объекты0_Дата0"
_Полезные_объекты0_Дата0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Дата0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Дата0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Дата0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Дата0.MyObj

_Полезные_объекты0_Расширенные_возможности0.MyObj = New Poleznie("_Расширенные возможности")
_Полезные_объекты0_Расширенные_возможности0.MyObj.proj = proj
_Полезные_объекты0_Расширенные_возможности0.MyObj.obj = _Полезные_объекты0_Расширенные_возможности0
_Полезные_объекты0_Расширенные_возможности0.MyObj.VBname = "_Полезные_объекты0_Расширенные_возможности0"
_Полезные_объекты0_Расширенные_возможности0.MyObj.MyForm = _Полезные_объекты0_Полезные_объекты0.MyObj
Call ReDimsO(_Полезные_объекты0_Расширенные_возможности0.MyObj.MyForm.MyObjs, 0, 0)
_Полезные_объекты0_Расширенные_возможности0.MyObj.MyForm.MyObjs(_Полезные_объекты0_Расширенные_возможности0.MyObj.MyForm.MyObjs.Length - 1) = _Полезные_объекты0_Расширенные_возможности0.MyObj

' With every wrapper in place, the six visible controls are parented to the window. The four
' toolbar items go to the panel through addMMenuItem, which takes their MyObj wrappers rather than
' the controls, in the order Back, Forward, Refresh, Home.
ProgressForm.ProgressBar1.Value = 25

Окно10Окно10.Controls.Add(Окно10Надпись10)

Окно10Окно10.Controls.Add(Окно10Браузер10)

Окно10Окно10.Controls.Add(Окно10Текст10)

Окно10Окно10.Controls.Add(Окно10Кнопка10)

ProgressForm.ProgressBar1.Value = 27

Окно10Окно10.Controls.Add(Окно10Надпись20)

Окно10Окно10.Controls.Add(Окно10Панель_инструментов10)

Окно10Панель_инструментов10.MyObj.addMMenuItem(Окно10ИнструментНазад0.MyObj)

Окно10Панель_инструментов10.MyObj.addMMenuItem(Окно10ИнструментВперед0.MyObj)

Окно10Панель_инструментов10.MyObj.addMMenuItem(Окно10ИнструментОбновить0.MyObj)

ProgressForm.ProgressBar1.Value = 30

Окно10Панель_инструментов10.MyObj.addMMenuItem(Окно10ИнструментДомой0.MyObj)

ProgressForm.ProgressBar1.Value = 32

ProgressForm.ProgressBar1.Value = 34

' In WinForms each BringToFront moves a control to the front of its parent's z-order. The last
' call wins, so the text box ends on top and the Home item, called first, ends furthest back among
' these.
ProgressForm.ProgressBar1.Value = 35

'Костыль, чтоб все элементы там где не надо не бросались в глаза
Окно10ИнструментДомой0.BringToFront()
Окно10Браузер10.BringToFront()
Окно10Кнопка10.BringToFront()
Окно10Надпись10.BringToFront()
Окно10ИнструментОбновить0.BringToFront()
Окно10Надпись20.BringToFront()
Окно10ИнструментВперед0.BringToFront()
Окно10ИнструментНазад0.BringToFront()
Окно10Панель_инструментов10.BringToFront()
Окно10Текст10.BringToFront()

ProgressForm.ProgressBar1.Value = 37

ProgressForm.ProgressBar1.Value = 40

ProgressForm.ProgressBar1.Value = 42

ProgressForm.ProgressBar1.Value = 44

' Every property value below is display text passed through perevesti with 1, and the Props
' setters take strings such as "Да", "Нет", "Никакой" or numbers written as text. The window gets
' MainForm "Да", which makes closing or disposing it end the program through the handlers above.
' Its size is 365 by 301.
ProgressForm.ProgressBar1.Value = 45

Окно10Окно10.Props.X = perevesti("0", 1)
Окно10Окно10.Props.Y = perevesti("0", 1)
Окно10Окно10.Props.AssociateWithExtensions = perevesti("", 1)
Окно10Окно10.Props.Dock = perevesti("Никакой", 1)
Окно10Окно10.Props.Tag = perevesti("", 1)
Окно10Окно10.Props.MainForm = perevesti("Да", 1)
Окно10Окно10.Props.MainMenuStrip = perevesti("Никакой", 1)
Окно10Окно10.Props.AutoRun = perevesti("Нет", 1)
Окно10Окно10.Props.ForbidClose = perevesti("Нет", 1)
Окно10Окно10.Props.ForbidMinimize = perevesti("Нет", 1)
Окно10Окно10.Props.ForbidMaximize = perevesti("Нет", 1)
Окно10Окно10.Props.Icon = perevesti("Рисунки\globe.ico", 1)
Окно10Окно10.Props.Name = perevesti("Окно1", 1)
Окно10Окно10.Props.Cursor = perevesti("Обычный", 1)
Окно10Окно10.Props.MaximumHeight = perevesti("0", 1)
Окно10Окно10.Props.MaximumWidth = perevesti("0", 1)
Окно10Окно10.Props.MinimumHeight = perevesti("0", 1)
Окно10Окно10.Props.MinimumWidth = perevesti("0", 1)
Окно10Окно10.Props.Index = perevesti("0", 1)
Окно10Окно10.Props.ControlBox = perevesti("Да", 1)
Окно10Окно10.Props.ShowInTaskbar = perevesti("Да", 1)
Окно10Окно10.Props.ShowInTray = perevesti("Нет", 1)
Окно10Окно10.Props.TopMost = perevesti("Нет", 1)
Окно10Окно10.Props.ToolTip = perevesti("", 1)
Окно10Окно10.Props.ShowIcon = perevesti("Да", 1)
Окно10Окно10.Props.Opacity = perevesti("100", 1)
Окно10Окно10.Props.TransparentcyKey = perevesti("Никакой", 1)
Окно10Окно10.Props.Scroll = perevesti("Нет", 1)
Окно10Окно10.Props.AutoScrollMinSizeHeight = perevesti("0", 1)
Окно10Окно10.Props.AutoScrollMinSizeWidth = perevesti("0", 1)
Окно10Окно10.Props.AutoScrollPositionX = perevesti("0", 1)
Окно10Окно10.Props.AutoScrollPositionY = perevesti("0", 1)
Окно10Окно10.Props.Enabled = perevesti("Да", 1)
Окно10Окно10.Props.AllowRunCopies = perevesti("Да", 1)
Окно10Окно10.Props.StartPosition = perevesti("Заданная координатами", 1)
Окно10Окно10.StatusTemp = "Нормальный"
Окно10Окно10.Props.FormBorderStyle = perevesti("Нормальный", 1)
Окно10Окно10.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10Окно10.Props.TabIndex = perevesti("0", 1)
Окно10Окно10.Props.TabStop = perevesti("Да", 1)
Окно10Окно10.Props.Text = perevesti("Интернет-браузер", 1)
Окно10Окно10.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10Окно10.Props.BackColor = perevesti("Системный", 1)
Окно10Окно10.Props.ForeColor = perevesti("Черный", 1)
Окно10Окно10.Props.Height = perevesti("301", 1)
Окно10Окно10.Props.Width = perevesti("365", 1)
Окно10Окно10.Props.Visible = perevesti("Да", 1)
Окно10Окно10.Props.Height = perevesti("301", 1)
Окно10Окно10.Props.Width = perevesti("365", 1)

' Address label at X 123, exactly where the 123-wide toolbar at X 0 ends. It is 45 wide, and its
' text is aligned right so it reads against the address box that starts at X 167.
ProgressForm.ProgressBar1.Value = 47

Окно10Надпись10.Props.X = perevesti("123", 1)
Окно10Надпись10.Props.Y = perevesti("8", 1)
Окно10Надпись10.Props.AutoEllipsis = perevesti("Да", 1)
Окно10Надпись10.Props.Dock = perevesti("Никакой", 1)
Окно10Надпись10.Props.Tag = perevesti("", 1)
Окно10Надпись10.Props.Name = perevesti("Надпись1", 1)
Окно10Надпись10.Props.Cursor = perevesti("Обычный", 1)
Окно10Надпись10.Props.MaximumHeight = perevesti("0", 1)
Окно10Надпись10.Props.MaximumWidth = perevesti("0", 1)
Окно10Надпись10.Props.MinimumHeight = perevesti("0", 1)
Окно10Надпись10.Props.MinimumWidth = perevesti("0", 1)
Окно10Надпись10.Props.Index = perevesti("0", 1)
Окно10Надпись10.Props.ToolTip = perevesti("", 1)
Окно10Надпись10.Props.PaddingTop = perevesti("0", 1)
Окно10Надпись10.Props.PaddingLeft = perevesti("0", 1)
Окно10Надпись10.Props.PaddingBottom = perevesti("0", 1)
Окно10Надпись10.Props.PaddingRight = perevesti("0", 1)
Окно10Надпись10.Props.ImageAlign = perevesti("Центр", 1)
Окно10Надпись10.Props.TextAlign = perevesti("справа", 1)
Окно10Надпись10.Props.Anchor = perevesti("Слева_Сверху", 1)
Окно10Надпись10.Props.Enabled = perevesti("Да", 1)
Окно10Надпись10.Props.Dock = perevesti("Никакой", 1)
Окно10Надпись10.Props.Image = perevesti("Никакой", 1)
Окно10Надпись10.Props.BorderStyle = perevesti("Никакой", 1)
Окно10Надпись10.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10Надпись10.Props.TabIndex = perevesti("0", 1)
Окно10Надпись10.Props.TabStop = perevesti("Да", 1)
Окно10Надпись10.Props.Text = perevesti("Адрес:", 1)
Окно10Надпись10.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10Надпись10.Props.BackColor = perevesti("Никакой", 1)
Окно10Надпись10.Props.ForeColor = perevesti("Черный", 1)
Окно10Надпись10.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10Надпись10.Props.FontBold = perevesti("Нет", 1)
Окно10Надпись10.Props.FontStrikeout = perevesti("Нет", 1)
Окно10Надпись10.Props.FontItalic = perevesti("Нет", 1)
Окно10Надпись10.Props.FontUnderline = perevesti("Нет", 1)
Окно10Надпись10.Props.FontSize = perevesti("8", 1)
Окно10Надпись10.Props.Height = perevesti("13", 1)
Окно10Надпись10.Props.Width = perevesti("45", 1)
Окно10Надпись10.Props.Visible = perevesti("Да", 1)
Окно10Надпись10.Props.Height = perevesti("13", 1)
Окно10Надпись10.Props.Width = perevesti("45", 1)

' The browser sits under the 30-high toolbar at Y 30 and is 253 high, so it ends at Y 283, just
' above the status label at Y 286. Its Anchor lists all four sides. Url "Никакой" leaves it empty
' until the button's Created handler navigates.
ProgressForm.ProgressBar1.Value = 50

Окно10Браузер10.Props.X = perevesti("0", 1)
Окно10Браузер10.Props.Y = perevesti("30", 1)
Окно10Браузер10.Props.Dock = perevesti("Никакой", 1)
Окно10Браузер10.Props.isWebBrowserContextMunuEnabled = perevesti("Да", 1)
Окно10Браузер10.Props.Tag = perevesti("", 1)
Окно10Браузер10.Props.WebBrowserShortcutsEnabled = perevesti("Да", 1)
Окно10Браузер10.Props.Name = perevesti("Браузер1", 1)
Окно10Браузер10.Props.DocumentEncoding = perevesti("unicode utf-8", 1)
Окно10Браузер10.Props.Cookie = perevesti("", 1)
Окно10Браузер10.Props.MaximumHeight = perevesti("0", 1)
Окно10Браузер10.Props.MaximumWidth = perevesti("0", 1)
Окно10Браузер10.Props.MinimumHeight = perevesti("0", 1)
Окно10Браузер10.Props.MinimumWidth = perevesti("0", 1)
Окно10Браузер10.Props.Index = perevesti("0", 1)
Окно10Браузер10.Props.OpenNewWindowLink = perevesti("В данном браузере", 1)
Окно10Браузер10.Props.ScriptErrorsSuppressed = perevesti("Нет", 1)
Окно10Браузер10.Props.AllowNavigation = perevesti("Да", 1)
Окно10Браузер10.Props.ToolTip = perevesti("", 1)
Окно10Браузер10.Props.ScrollBarsEnabled = perevesti("Да", 1)
Окно10Браузер10.Props.Anchor = perevesti("справа_слева_сверху_снизу", 1)
Окно10Браузер10.Props.Enabled = perevesti("Да", 1)
Окно10Браузер10.Props.AllowWebBrowserDrop = perevesti("Да", 1)
Окно10Браузер10.Props.Dock = perevesti("Никакой", 1)
Окно10Браузер10.Props.TabIndex = perevesti("0", 1)
Окно10Браузер10.Props.TabStop = perevesti("Да", 1)
Окно10Браузер10.Props.DocumentText = perevesti("", 1)
Окно10Браузер10.Props.Height = perevesti("253", 1)
Окно10Браузер10.Props.Width = perevesti("365", 1)
Окно10Браузер10.Props.Visible = perevesti("Да", 1)
Окно10Браузер10.Props.Height = perevesti("253", 1)
Окно10Браузер10.Props.Width = perevesti("365", 1)
Окно10Браузер10.Props.Url = perevesti("Никакой", 1)

' Address box spanning X 167 to 294, with an Anchor of right, left and top. Its Text holds the
' start address; through the Created-to-Click chain at the end of Initial, that text becomes the
' first page loaded.
ProgressForm.ProgressBar1.Value = 53

Окно10Текст10.Props.X = perevesti("167", 1)
Окно10Текст10.Props.Y = perevesti("5", 1)
Окно10Текст10.Props.Dock = perevesti("Никакой", 1)
Окно10Текст10.Props.Tag = perevesti("", 1)
Окно10Текст10.Props.SelectedText = perevesti("", 1)
Окно10Текст10.Props.SelectionLength = perevesti("0", 1)
Окно10Текст10.Props.Name = perevesti("Текст1", 1)
Окно10Текст10.Props.MaximumHeight = perevesti("0", 1)
Окно10Текст10.Props.MaximumLength = perevesti("32767", 1)
Окно10Текст10.Props.MaximumWidth = perevesti("0", 1)
Окно10Текст10.Props.MinimumHeight = perevesti("0", 1)
Окно10Текст10.Props.MinimumWidth = perevesti("0", 1)
Окно10Текст10.Props.MultiLine = perevesti("Нет", 1)
Окно10Текст10.Props.SelectionStart = perevesti("1", 1)
Окно10Текст10.Props.Index = perevesti("0", 1)
Окно10Текст10.Props.WordWrap = perevesti("Да", 1)
Окно10Текст10.Props.ToolTip = perevesti("", 1)
Окно10Текст10.Props.ScrollBars = perevesti("Нет", 1)
Окно10Текст10.Props.Anchor = perevesti("справа_слева_сверху", 1)
Окно10Текст10.Props.Enabled = perevesti("Да", 1)
Окно10Текст10.Props.AllowInput = perevesti("Все", 1)
Окно10Текст10.Props.TextPosition = perevesti("Слева", 1)
Окно10Текст10.Props.Dock = perevesti("Никакой", 1)
Окно10Текст10.Props.PasswordChar = perevesti("", 1)
Окно10Текст10.Props.HideSelection = perevesti("Нет", 1)
Окно10Текст10.Props.BorderStyle = perevesti("объем", 1)
Окно10Текст10.Props.TabIndex = perevesti("0", 1)
Окно10Текст10.Props.TabStop = perevesti("Да", 1)
Окно10Текст10.Props.Text = perevesti("browser-home.example", 1)
Окно10Текст10.Props.ReadOnly = perevesti("Нет", 1)
Окно10Текст10.Props.BackColor = perevesti("Белый", 1)
Окно10Текст10.Props.ForeColor = perevesti("Черный", 1)
Окно10Текст10.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10Текст10.Props.FontBold = perevesti("Нет", 1)
Окно10Текст10.Props.FontStrikeout = perevesti("Нет", 1)
Окно10Текст10.Props.FontItalic = perevesti("Нет", 1)
Окно10Текст10.Props.FontUnderline = perevesti("Нет", 1)
Окно10Текст10.Props.FontSize = perevesti("8", 1)
Окно10Текст10.Props.Height = perevesti("20", 1)
Окно10Текст10.Props.Width = perevesti("127", 1)
Окно10Текст10.Props.Visible = perevesti("Да", 1)
Окно10Текст10.Props.Height = perevesti("20", 1)
Окно10Текст10.Props.Width = perevesti("127", 1)

' Go button spanning X 299 to 360 on the 365-wide window, five pixels right of the address box's
' end at 294. Its Anchor of right and top keeps it beside the box's right edge.
ProgressForm.ProgressBar1.Value = 55

Окно10Кнопка10.Props.X = perevesti("299", 1)
Окно10Кнопка10.Props.Y = perevesti("4", 1)
Окно10Кнопка10.Props.AutoEllipsis = perevesti("Да", 1)
Окно10Кнопка10.Props.Dock = perevesti("Никакой", 1)
Окно10Кнопка10.Props.Tag = perevesti("", 1)
Окно10Кнопка10.Props.Name = perevesti("Кнопка1", 1)
Окно10Кнопка10.Props.Cursor = perevesti("Обычный", 1)
Окно10Кнопка10.Props.MaximumHeight = perevesti("0", 1)
Окно10Кнопка10.Props.MaximumWidth = perevesti("0", 1)
Окно10Кнопка10.Props.MinimumHeight = perevesti("0", 1)
Окно10Кнопка10.Props.MinimumWidth = perevesti("0", 1)
Окно10Кнопка10.Props.Index = perevesti("0", 1)
Окно10Кнопка10.Props.ToolTip = perevesti("", 1)
Окно10Кнопка10.Props.PaddingTop = perevesti("0", 1)
Окно10Кнопка10.Props.PaddingLeft = perevesti("0", 1)
Окно10Кнопка10.Props.PaddingBottom = perevesti("0", 1)
Окно10Кнопка10.Props.PaddingRight = perevesti("0", 1)
Окно10Кнопка10.Props.ImageAlign = perevesti("Центр", 1)
Окно10Кнопка10.Props.TextAlign = perevesti("центр", 1)
Окно10Кнопка10.Props.Anchor = perevesti("справа_сверху", 1)
Окно10Кнопка10.Props.Enabled = perevesti("Да", 1)
Окно10Кнопка10.Props.Dock = perevesti("Никакой", 1)
Окно10Кнопка10.Props.Image = perevesti("Никакой", 1)
Окно10Кнопка10.Props.FlatStyle = perevesti("Обычный", 1)
Окно10Кнопка10.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10Кнопка10.Props.TabIndex = perevesti("0", 1)
Окно10Кнопка10.Props.TabStop = perevesti("Да", 1)
Окно10Кнопка10.Props.Text = perevesti("Перейти", 1)
Окно10Кнопка10.Props.TextImageRelation = perevesti("Поверх", 1)
Окно10Кнопка10.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10Кнопка10.Props.BackColor = perevesti("Никакой", 1)
Окно10Кнопка10.Props.ForeColor = perevesti("Черный", 1)
Окно10Кнопка10.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10Кнопка10.Props.FontBold = perevesti("Нет", 1)
Окно10Кнопка10.Props.FontStrikeout = perevesti("Нет", 1)
Окно10Кнопка10.Props.FontItalic = perevesti("Нет", 1)
Окно10Кнопка10.Props.FontUnderline = perevesti("Нет", 1)
Окно10Кнопка10.Props.FontSize = perevesti("8", 1)
Окно10Кнопка10.Props.Height = perevesti("23", 1)
Окно10Кнопка10.Props.Width = perevesti("61", 1)
Окно10Кнопка10.Props.Visible = perevesti("Да", 1)
Окно10Кнопка10.Props.Height = perevesti("23", 1)
Окно10Кнопка10.Props.Width = perevesti("61", 1)

' Status label that receives the browser's status text. At Y 286 with height 13 it ends at 299,
' inside the window's 301 height; it is 354 wide and anchored right, left and bottom.
ProgressForm.ProgressBar1.Value = 57

Окно10Надпись20.Props.X = perevesti("3", 1)
Окно10Надпись20.Props.Y = perevesti("286", 1)
Окно10Надпись20.Props.AutoEllipsis = perevesti("Да", 1)
Окно10Надпись20.Props.Dock = perevesti("Никакой", 1)
Окно10Надпись20.Props.Tag = perevesti("", 1)
Окно10Надпись20.Props.Name = perevesti("Надпись2", 1)
Окно10Надпись20.Props.Cursor = perevesti("Обычный", 1)
Окно10Надпись20.Props.MaximumHeight = perevesti("0", 1)
Окно10Надпись20.Props.MaximumWidth = perevesti("0", 1)
Окно10Надпись20.Props.MinimumHeight = perevesti("0", 1)
Окно10Надпись20.Props.MinimumWidth = perevesti("0", 1)
Окно10Надпись20.Props.Index = perevesti("0", 1)
Окно10Надпись20.Props.ToolTip = perevesti("", 1)
Окно10Надпись20.Props.PaddingTop = perevesti("0", 1)
Окно10Надпись20.Props.PaddingLeft = perevesti("0", 1)
Окно10Надпись20.Props.PaddingBottom = perevesti("0", 1)
Окно10Надпись20.Props.PaddingRight = perevesti("0", 1)
Окно10Надпись20.Props.ImageAlign = perevesti("Центр", 1)
Окно10Надпись20.Props.TextAlign = perevesti("центр", 1)
Окно10Надпись20.Props.Anchor = perevesti("справа_слева_снизу", 1)
Окно10Надпись20.Props.Enabled = perevesti("Да", 1)
Окно10Надпись20.Props.Dock = perevesti("Никакой", 1)
Окно10Надпись20.Props.Image = perevesti("Никакой", 1)
Окно10Надпись20.Props.BorderStyle = perevesti("Никакой", 1)
Окно10Надпись20.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10Надпись20.Props.TabIndex = perevesti("0", 1)
Окно10Надпись20.Props.TabStop = perevesti("Да", 1)
Окно10Надпись20.Props.Text = perevesti("Надпись2", 1)
Окно10Надпись20.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10Надпись20.Props.BackColor = perevesti("Никакой", 1)
Окно10Надпись20.Props.ForeColor = perevesti("Черный", 1)
Окно10Надпись20.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10Надпись20.Props.FontBold = perevesti("Нет", 1)
Окно10Надпись20.Props.FontStrikeout = perevesti("Нет", 1)
Окно10Надпись20.Props.FontItalic = perevesti("Нет", 1)
Окно10Надпись20.Props.FontUnderline = perevesti("Нет", 1)
Окно10Надпись20.Props.FontSize = perevesti("8", 1)
Окно10Надпись20.Props.Height = perevesti("13", 1)
Окно10Надпись20.Props.Width = perevesti("354", 1)
Окно10Надпись20.Props.Visible = perevesti("Да", 1)
Окно10Надпись20.Props.Height = perevesti("13", 1)
Окно10Надпись20.Props.Width = perevesti("354", 1)

' Toolbar at the origin, 123 by 30, with horizontal orientation; its four items carry Position
' values 0 to 3 in the order they were attached.
ProgressForm.ProgressBar1.Value = 60

Окно10Панель_инструментов10.Props.X = perevesti("0", 1)
Окно10Панель_инструментов10.Props.Y = perevesti("0", 1)
Окно10Панель_инструментов10.Props.Dock = perevesti("Никакой", 1)
Окно10Панель_инструментов10.Props.Tag = perevesti("", 1)
Окно10Панель_инструментов10.Props.Name = perevesti("Панель инструментов1", 1)
Окно10Панель_инструментов10.Props.Cursor = perevesti("Обычный", 1)
Окно10Панель_инструментов10.Props.MaximumHeight = perevesti("0", 1)
Окно10Панель_инструментов10.Props.MaximumWidth = perevesti("0", 1)
Окно10Панель_инструментов10.Props.MinimumHeight = perevesti("0", 1)
Окно10Панель_инструментов10.Props.MinimumWidth = perevesti("0", 1)
Окно10Панель_инструментов10.Props.Index = perevesti("0", 1)
Окно10Панель_инструментов10.Props.OrientationTools = perevesti("Горизонтальная", 1)
Окно10Панель_инструментов10.Props.ToolTip = perevesti("", 1)
Окно10Панель_инструментов10.Props.Anchor = perevesti("Слева_Сверху", 1)
Окно10Панель_инструментов10.Props.Enabled = perevesti("Да", 1)
Окно10Панель_инструментов10.Props.Dock = perevesti("Никакой", 1)
Окно10Панель_инструментов10.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10Панель_инструментов10.Props.TabIndex = perevesti("0", 1)
Окно10Панель_инструментов10.Props.TabStop = perevesti("Да", 1)
Окно10Панель_инструментов10.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10Панель_инструментов10.Props.BackColor = perevesti("Системный", 1)
Окно10Панель_инструментов10.Props.Height = perevesti("30", 1)
Окно10Панель_инструментов10.Props.Width = perevesti("123", 1)
Окно10Панель_инструментов10.Props.Visible = perevesti("Да", 1)
Окно10Панель_инструментов10.Props.Height = perevesti("30", 1)
Окно10Панель_инструментов10.Props.Width = perevesti("123", 1)

' Back starts with Enabled "Нет", so it stays inactive until the browser reports that going back
' is possible. DisplayStyle "Рисунок" shows only its image, a file under the Рисунки folder.
ProgressForm.ProgressBar1.Value = 63

Окно10ИнструментНазад0.Props.Dock = perevesti("Никакой", 1)
Окно10ИнструментНазад0.Props.ToolTipText = perevesti("", 1)
Окно10ИнструментНазад0.Props.Tag = perevesti("", 1)
Окно10ИнструментНазад0.Props.ShortcutKeys = perevesti("Никакой", 1)
Окно10ИнструментНазад0.Props.Name = perevesti("ИнструментНазад", 1)
Окно10ИнструментНазад0.Props.TextDirection = perevesti("Горизонтальный", 1)
Окно10ИнструментНазад0.Props.Index = perevesti("0", 1)
Окно10ИнструментНазад0.Props.CheckOnClick = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.Checked = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.ShowShortcutKeys = perevesti("Да", 1)
Окно10ИнструментНазад0.Props.Position = perevesti("0", 1)
Окно10ИнструментНазад0.Props.AutoToolTip = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.PaddingTop = perevesti("0", 1)
Окно10ИнструментНазад0.Props.PaddingLeft = perevesti("10", 1)
Окно10ИнструментНазад0.Props.PaddingBottom = perevesti("0", 1)
Окно10ИнструментНазад0.Props.PaddingRight = perevesti("0", 1)
Окно10ИнструментНазад0.Props.ImageAlign = perevesti("Центр", 1)
Окно10ИнструментНазад0.Props.ImageTransparentColor = perevesti("Никакой", 1)
Окно10ИнструментНазад0.Props.Enabled = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.Alignment = perevesti("Да", 1)
Окно10ИнструментНазад0.Props.Image = perevesti("Рисунки\GoToPrevious.png", 1)
Окно10ИнструментНазад0.Props.ImageScaling = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.DisplayStyle = perevesti("Рисунок", 1)
Окно10ИнструментНазад0.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10ИнструментНазад0.Props.Text = perevesti("Панель инструментов1 Пункт1", 1)
Окно10ИнструментНазад0.Props.TextImageRelation = perevesti("Поверх", 1)
Окно10ИнструментНазад0.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10ИнструментНазад0.Props.BackColor = perevesti("Никакой", 1)
Окно10ИнструментНазад0.Props.ForeColor = perevesti("Черный", 1)
Окно10ИнструментНазад0.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10ИнструментНазад0.Props.FontBold = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.FontStrikeout = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.FontItalic = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.FontUnderline = perevesti("Нет", 1)
Окно10ИнструментНазад0.Props.FontSize = perevesti("8", 1)
Окно10ИнструментНазад0.Props.Visible = perevesti("Да", 1)

' Forward mirrors Back: Position 1, Enabled "Нет" until the Cangoforwardchanged handler turns it
' on, and an image from the same folder.
ProgressForm.ProgressBar1.Value = 65

Окно10ИнструментВперед0.Props.Dock = perevesti("Никакой", 1)
Окно10ИнструментВперед0.Props.ToolTipText = perevesti("", 1)
Окно10ИнструментВперед0.Props.Tag = perevesti("", 1)
Окно10ИнструментВперед0.Props.ShortcutKeys = perevesti("Никакой", 1)
Окно10ИнструментВперед0.Props.Name = perevesti("ИнструментВперед", 1)
Окно10ИнструментВперед0.Props.TextDirection = perevesti("Горизонтальный", 1)
Окно10ИнструментВперед0.Props.Index = perevesti("0", 1)
Окно10ИнструментВперед0.Props.CheckOnClick = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.Checked = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.ShowShortcutKeys = perevesti("Да", 1)
Окно10ИнструментВперед0.Props.Position = perevesti("1", 1)
Окно10ИнструментВперед0.Props.AutoToolTip = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.PaddingTop = perevesti("0", 1)
Окно10ИнструментВперед0.Props.PaddingLeft = perevesti("10", 1)
Окно10ИнструментВперед0.Props.PaddingBottom = perevesti("0", 1)
Окно10ИнструментВперед0.Props.PaddingRight = perevesti("0", 1)
Окно10ИнструментВперед0.Props.ImageAlign = perevesti("Центр", 1)
Окно10ИнструментВперед0.Props.ImageTransparentColor = perevesti("Никакой", 1)
Окно10ИнструментВперед0.Props.Enabled = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.Alignment = perevesti("Да", 1)
Окно10ИнструментВперед0.Props.Image = perevesti("Рисунки\GoToNextHS.png", 1)
Окно10ИнструментВперед0.Props.ImageScaling = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.DisplayStyle = perevesti("Рисунок", 1)
Окно10ИнструментВперед0.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10ИнструментВперед0.Props.Text = perevesti("Панель инструментов1 Пункт2", 1)
Окно10ИнструментВперед0.Props.TextImageRelation = perevesti("Поверх", 1)
Окно10ИнструментВперед0.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10ИнструментВперед0.Props.BackColor = perevesti("Никакой", 1)
Окно10ИнструментВперед0.Props.ForeColor = perevesti("Черный", 1)
Окно10ИнструментВперед0.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10ИнструментВперед0.Props.FontBold = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.FontStrikeout = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.FontItalic = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.FontUnderline = perevesti("Нет", 1)
Окно10ИнструментВперед0.Props.FontSize = perevesti("8", 1)
Окно10ИнструментВперед0.Props.Visible = perevesti("Да", 1)

' Refresh uses Position 2 and, unlike Back and Forward, starts enabled because it needs no
' history.
ProgressForm.ProgressBar1.Value = 67

Окно10ИнструментОбновить0.Props.Dock = perevesti("Никакой", 1)
Окно10ИнструментОбновить0.Props.ToolTipText = perevesti("", 1)
Окно10ИнструментОбновить0.Props.Tag = perevesti("", 1)
Окно10ИнструментОбновить0.Props.ShortcutKeys = perevesti("Никакой", 1)
Окно10ИнструментОбновить0.Props.Name = perevesti("ИнструментОбновить", 1)
Окно10ИнструментОбновить0.Props.TextDirection = perevesti("Горизонтальный", 1)
Окно10ИнструментОбновить0.Props.Index = perevesti("0", 1)
Окно10ИнструментОбновить0.Props.CheckOnClick = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.Checked = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.ShowShortcutKeys = perevesti("Да", 1)
Окно10ИнструментОбновить0.Props.Position = perevesti("2", 1)
Окно10ИнструментОбновить0.Props.AutoToolTip = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.PaddingTop = perevesti("0", 1)
Окно10ИнструментОбновить0.Props.PaddingLeft = perevesti("10", 1)
Окно10ИнструментОбновить0.Props.PaddingBottom = perevesti("0", 1)
Окно10ИнструментОбновить0.Props.PaddingRight = perevesti("0", 1)
Окно10ИнструментОбновить0.Props.ImageAlign = perevesti("Центр", 1)
Окно10ИнструментОбновить0.Props.ImageTransparentColor = perevesti("Никакой", 1)
Окно10ИнструментОбновить0.Props.Enabled = perevesti("Да", 1)
Окно10ИнструментОбновить0.Props.Alignment = perevesti("Да", 1)
Окно10ИнструментОбновить0.Props.Image = perevesti("Рисунки\RefreshDocViewHS.png", 1)
Окно10ИнструментОбновить0.Props.ImageScaling = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.DisplayStyle = perevesti("Рисунок", 1)
Окно10ИнструментОбновить0.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10ИнструментОбновить0.Props.Text = perevesti("Панель инструментов1 Пункт3", 1)
Окно10ИнструментОбновить0.Props.TextImageRelation = perevesti("Поверх", 1)
Окно10ИнструментОбновить0.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10ИнструментОбновить0.Props.BackColor = perevesti("Никакой", 1)
Окно10ИнструментОбновить0.Props.ForeColor = perevesti("Черный", 1)
Окно10ИнструментОбновить0.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10ИнструментОбновить0.Props.FontBold = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.FontStrikeout = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.FontItalic = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.FontUnderline = perevesti("Нет", 1)
Окно10ИнструментОбновить0.Props.FontSize = perevesti("8", 1)
Окно10ИнструментОбновить0.Props.Visible = perevesti("Да", 1)

' Home uses Position 3 and is also enabled from the start.
ProgressForm.ProgressBar1.Value = 70

Окно10ИнструментДомой0.Props.Dock = perevesti("Никакой", 1)
Окно10ИнструментДомой0.Props.ToolTipText = perevesti("", 1)
Окно10ИнструментДомой0.Props.Tag = perevesti("", 1)
Окно10ИнструментДомой0.Props.ShortcutKeys = perevesti("Никакой", 1)
Окно10ИнструментДомой0.Props.Name = perevesti("ИнструментДомой", 1)
Окно10ИнструментДомой0.Props.TextDirection = perevesti("Горизонтальный", 1)
Окно10ИнструментДомой0.Props.Index = perevesti("0", 1)
Окно10ИнструментДомой0.Props.CheckOnClick = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.Checked = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.ShowShortcutKeys = perevesti("Да", 1)
Окно10ИнструментДомой0.Props.Position = perevesti("3", 1)
Окно10ИнструментДомой0.Props.AutoToolTip = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.PaddingTop = perevesti("0", 1)
Окно10ИнструментДомой0.Props.PaddingLeft = perevesti("10", 1)
Окно10ИнструментДомой0.Props.PaddingBottom = perevesti("0", 1)
Окно10ИнструментДомой0.Props.PaddingRight = perevesti("0", 1)
Окно10ИнструментДомой0.Props.ImageAlign = perevesti("Центр", 1)
Окно10ИнструментДомой0.Props.ImageTransparentColor = perevesti("Никакой", 1)
Окно10ИнструментДомой0.Props.Enabled = perevesti("Да", 1)
Окно10ИнструментДомой0.Props.Alignment = perevesti("Да", 1)
Окно10ИнструментДомой0.Props.Image = perevesti("Рисунки\HomeHS.png", 1)
Окно10ИнструментДомой0.Props.ImageScaling = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.DisplayStyle = perevesti("Рисунок", 1)
Окно10ИнструментДомой0.Props.BackgroundImageLayout = perevesti("Плитка", 1)
Окно10ИнструментДомой0.Props.Text = perevesti("Панель инструментов1 Пункт4", 1)
Окно10ИнструментДомой0.Props.TextImageRelation = perevesti("Поверх", 1)
Окно10ИнструментДомой0.Props.BackgroundImage = perevesti("Никакой", 1)
Окно10ИнструментДомой0.Props.BackColor = perevesti("Никакой", 1)
Окно10ИнструментДомой0.Props.ForeColor = perevesti("Черный", 1)
Окно10ИнструментДомой0.Props.FontFamily = perevesti("Microsoft Sans Serif", 1)
Окно10ИнструментДомой0.Props.FontBold = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.FontStrikeout = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.FontItalic = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.FontUnderline = perevesti("Нет", 1)
Окно10ИнструментДомой0.Props.FontSize = perevesti("8", 1)
Окно10ИнструментДомой0.Props.Visible = perevesti("Да", 1)

' The helper form and its objects get only a Name, each equal to the string given to its
' constructor, instead of the full property list the window's controls receive.
ProgressForm.ProgressBar1.Value = 73

_Полезные_объекты0_Полезные_объекты0.Props.Name = "_Полезные объекты"

ProgressForm.ProgressBar1.Value = 75

_Полезные_объекты0_Экран0.Props.Name = "_Экран"

ProgressForm.ProgressBar1.Value = 77

_Полезные_объекты0_Файлы_и_папки0.Props.Name = "_Файлы и папки"

ProgressForm.ProgressBar1.Value = 80

_Полезные_объекты0_Прерывания0.Props.Name = "_Прерывания"

ProgressForm.ProgressBar1.Value = 83

_Полезные_объекты0_Система0.Props.Name = "_Система"

ProgressForm.ProgressBar1.Value = 85

_Полезные_объекты0_Реестр0.Props.Name = "_Реестр"

ProgressForm.ProgressBar1.Value = 87

_Полезные_объекты0_Вызвать_событие0.Props.Name = "_Вызвать событие"

ProgressForm.ProgressBar1.Value = 90

_Полезные_объекты0_Текст0.Props.Name = "_Текст"

ProgressForm.ProgressBar1.Value = 93

_Полезные_объекты0_Показать_сообщение0.Props.Name = "_Показать сообщение"

ProgressForm.ProgressBar1.Value = 95

_Полезные_объекты0_Дата0.Props.Name = "_Дата"

ProgressForm.ProgressBar1.Value = 97

_Полезные_объекты0_Расширенные_возможности0.Props.Name = "_Расширенные возможности"

Окно10Окно10.Load()

Окно10Надпись10.Load()

Окно10Браузер10.Load()

Окно10Текст10.Load()

Окно10Кнопка10.Load()

Окно10Надпись20.Load()

Окно10Панель_инструментов10.Load()

Окно10ИнструментНазад0.Load()

Окно10ИнструментВперед0.Load()

Окно10ИнструментОбновить0.Load()

Окно10ИнструментДомой0.Load()

' Runs after every Load call and while isINITIALIZATED is still True, so whatever it changes fires
' no handler logic. Load is called only for the window and its ten child objects, not for the
' helper form or its objects.
RunProj.GetAllObjects() 'Загрузка объектов настроек
' Clearing the flag before RaiseCreate is what lets Create events reach their handlers. The
' controls are raised first and the window last. The button's Created handler clicks it, so the
' browser loads the address box text, browser-home.example, as the last step of startup.
RunProj.isINITIALIZATED = False

Окно10Надпись10.RaiseCreate()

Окно10Браузер10.RaiseCreate()

Окно10Текст10.RaiseCreate()

Окно10Кнопка10.RaiseCreate()

Окно10Надпись20.RaiseCreate()

Окно10Панель_инструментов10.RaiseCreate()

Окно10ИнструментНазад0.RaiseCreate()

Окно10ИнструментВперед0.RaiseCreate()

Окно10ИнструментОбновить0.RaiseCreate()

Окно10ИнструментДомой0.RaiseCreate()

Окно10Окно10.RaiseCreate()

' The progress form is hidden only after the window's own Create event has run.
ProgressForm.Hide()

End Sub 'Конец функции инициализации

''' <summary>
''' Copies the browser's status text into the status label Надпись2 whenever it changes, so the
''' bottom line of the window mirrors what the browser reports.
''' </summary>
Sub Окно10Браузер10_Statustextchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Браузер10.Statustextchanged 'Начало функции изменения статусного текста в браузере

' The flag is True only inside Initial, so status changes during setup are ignored; each handler
' below uses the same first-line check.
If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

' Each handler wraps its action in a PropertysSobyt built from the wrapper, the event args and an
' event label, then calls Zavershit on it. There is no Try/Finally, so Zavershit runs only when
' the action returns normally.
Dim propsysF As New PropertysSobyt(Окно10Браузер10.MyObj, e, Nothing, "Статусная строка изменилась") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
' Objects are found by unique names made from the form Name "Окно1" and the control Name values
' set in Initial; these strings must keep matching those Name values.
RunProj.GetObjFromUniqName("Окно1.Надпись2").Props.Text = RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Statustext

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции изменения статусного текста в браузере

''' <summary>
''' Keeps the Forward toolbar item in step with the browser's ability to go forward.
''' </summary>
Sub Окно10Браузер10_Cangoforwardchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Браузер10.Cangoforwardchanged 'Начало функции изменения возможности перехода "Вперед"

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10Браузер10.MyObj, e, Nothing, "Вперед можно изменилось") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
' The comparison ignores case. "да" or "Да" enables Forward, "нет" disables it, and any other
' value leaves Enabled as it was.
If UCase(RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Cangoforward) = UCase("Да") Then RunProj.GetObjFromUniqName("Окно1.ИнструментВперед").Props.Enabled = "Да" Else If UCase(RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Cangoforward) = UCase("Нет") Then RunProj.GetObjFromUniqName("Окно1.ИнструментВперед").Props.Enabled = "Нет"

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции изменения возможности перехода "Вперед"

''' <summary>
''' Keeps the Back toolbar item in step with the browser's ability to go back.
''' </summary>
Sub Окно10Браузер10_Cangobackchanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Браузер10.Cangobackchanged 'Начало функции изменения возможности перехода "Назад"

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10Браузер10.MyObj, e, Nothing, "Назад можно изменилось") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
' Same rule as for Forward: Cangoback "Да" enables Back, "Нет" disables it, and other text changes
' nothing.
If UCase(RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Cangoback) = UCase("Да") Then RunProj.GetObjFromUniqName("Окно1.ИнструментНазад").Props.Enabled = "Да" Else If UCase(RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Cangoback) = UCase("Нет") Then RunProj.GetObjFromUniqName("Окно1.ИнструментНазад").Props.Enabled = "Нет"

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции изменения возможности перехода "Назад"

''' <summary>
''' Lets Enter in the address box act like the go button.
''' </summary>
Sub Окно10Текст10_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Окно10Текст10.Keydown 'Начало функции нажатия вниз на кнопку

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10Текст10.MyObj, e, Nothing, "Нажатие вниз кнопки") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
' The pressed key is read back from PropertysSobyt as a named parameter. When it equals "enter" in
' any case, the click handler is called directly with Nothing for e; other keys do nothing here.
' The click handler opens its own PropertysSobyt inside this one.
If UCase(propsysF.ParamyUp(MyZnak + "НАЖАТАЯ КЛАВИША")) = UCase("enter") Then Окно10Кнопка10_Click(Окно10Кнопка10, Nothing)

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции нажатия вниз на кнопку

''' <summary>
''' Runs once, when Initial raises the button's Create event after clearing the flag; it performs a
''' click so the browser opens the address box's starting text.
''' </summary>
Sub Окно10Кнопка10_Created(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Кнопка10.Created 'Начало функции создания

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

' Opening this handler's PropertysSobyt before the direct call gives the nested Click its own
' PropertysSobyt inside this one, which is closed afterwards.
Dim propsysF As New PropertysSobyt(Окно10Кнопка10.MyObj, e, Nothing, "Создание") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
Окно10Кнопка10_Click(Окно10Кнопка10, Nothing)

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции создания

''' <summary>
''' Loads whatever is in the address box into the browser. It is reached by a real click, by Enter
''' in the address box, and once at startup through the Created handler.
''' </summary>
Sub Окно10Кнопка10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10Кнопка10.Click 'Начало функции клик

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10Кнопка10.MyObj, e, Nothing, "Клик") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
' The text is assigned to Url as typed; no check or completion happens in this handler.
RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Url = RunProj.GetObjFromUniqName("Окно1.Текст1").Props.Text

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции клик

''' <summary>
''' Steps the browser back one page; the item is clickable only when the Cangobackchanged handler
''' has enabled it.
''' </summary>
Sub Окно10ИнструментНазад0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ИнструментНазад0.Click 'Начало функции клик

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10ИнструментНазад0.MyObj, e, Nothing, "Клик") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Goback()

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции клик

''' <summary>
''' Steps the browser forward one page; the item is enabled only after the browser reports that
''' going forward is possible.
''' </summary>
Sub Окно10ИнструментВперед0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ИнструментВперед0.Click 'Начало функции клик

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10ИнструментВперед0.MyObj, e, Nothing, "Клик") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Goforward()

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции клик

Sub Окно10ИнструментОбновить0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ИнструментОбновить0.Click 'Начало функции клик

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10ИнструментОбновить0.MyObj, e, Nothing, "Клик") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
' Refreshpage receives the argument "полностью" for a full page reload.
RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Refreshpage("полностью")

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции клик

''' <summary>
''' Sends the browser to its home page; unlike Back and Forward, this item is enabled from the
''' start.
''' </summary>
Sub Окно10ИнструментДомой0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Окно10ИнструментДомой0.Click 'Начало функции клик

If RunProj.isINITIALIZATED Then Exit Sub 'Если инициализация, то выходим

Dim propsysF As New PropertysSobyt(Окно10ИнструментДомой0.MyObj, e, Nothing, "Клик") 'Проверяем, чтобы не было зацикливания, и устанавливаем переменные
RunProj.GetObjFromUniqName("Окно1.Браузер1").Props.Gohome()

propsysF.Zavershit() 'Завершаем
End Sub 'Конец функции клик

End Module
