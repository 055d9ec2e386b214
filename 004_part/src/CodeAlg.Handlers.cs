/*
 * Builds the media player's window, its media control, its full-screen button and the
 * helper-objects form, then runs the window. Its handlers react to those controls. Initial keeps
 * RunProj.isINITIALIZATED true while it creates, registers, sizes and loads the objects. Every
 * guarded handler returns at once while that flag is set, so setup changes trigger no user logic.
 * Initial then clears the flag and raises Create, and the media control's handler opens and plays
 * its file. Closing or disposing the main window ends the program through Application.Exit, and
 * RunProj.proj.isCLOSING lets the other windows' closing handlers follow.
 */
using Microsoft.VisualBasic;
using MyTypes;
using Ext;
using System.Windows.Forms;
using Computer;
using Interrupt;
using peremens;

sealed partial class CodeAlg
{
    /// <summary>
    /// Assigning the main window wires FormClosing and Disposed. Setting null only detaches them.
    /// </summary>
    [System.Runtime.CompilerServices.AccessedThroughProperty("Окно10Окно10")]
    private static runF _Окно10Окно10;
    public static runF Окно10Окно10
    {
        get
        {
            return _Окно10Окно10;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        set
        {
            if (_Окно10Окно10 != null)
            {
                _Окно10Окно10.FormClosing -= Окно10Окно10_FormClosingNado;
                _Окно10Окно10.Disposed -= Окно10Окно10_DisposedEnd;

            }

            _Окно10Окно10 = value;
            if (_Окно10Окно10 != null)
            {
                _Окно10Окно10.FormClosing += Окно10Окно10_FormClosingNado;
                _Окно10Окно10.Disposed += Окно10Окно10_DisposedEnd;

            }
        }
    }

    /// <summary>
    /// Disposing the main window ends the program; isCLOSING lets the other windows close too.
    /// </summary>
    public static void Окно10Окно10_DisposedEnd(object sender, System.EventArgs e)
    {
        if (Functions.DaOrNet(Окно10Окно10.Props.MainForm)) { RunProj.proj.isCLOSING = true; Application.Exit(); }
    }

    /// <summary>
    /// ForbidClose cancels every close. The main window, or any window once the program is ending,
    /// hides and ends the program; any other window is only hidden, to be shown again.
    /// </summary>
    public static void Окно10Окно10_FormClosingNado(object sender, FormClosingEventArgs e)
    {
        if (Functions.DaOrNet(Окно10Окно10.Props.ForbidClose)) { e.Cancel = true; return; }
        // The main-window test uppercases both sides, so MainForm matches the translated "Да" in
        // any letter case. isCLOSING is set before Application.Exit so that any other window's
        // closing handler reached during the exit takes this branch rather than cancelling.
        if (Strings.UCase(Окно10Окно10.Props.MainForm) == Strings.UCase(Functions.trans("Да")) || RunProj.proj.isCLOSING) { Окно10Окно10.Hide(); RunProj.proj.isCLOSING = true; Application.Exit(); return; }
        // Cancelling keeps the form undisposed. Its field and event wiring stay valid, and Show
        // can bring it back.
        e.Cancel = true;
        Окно10Окно10.Hide();
    }

    /// <summary>
    /// Same rule as the main window's disposal handler, applied to the helper-objects form.
    /// </summary>
    public static void _Полезные_объекты0_Полезные_объекты0_DisposedEnd(object sender, System.EventArgs e)
    {
        if (Functions.DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.MainForm)) { RunProj.proj.isCLOSING = true; Application.Exit(); }
    }

    /// <summary>
    /// Initial sets only Name on this form, and the tests expect closing it to hide it without
    /// disposing it.
    /// </summary>
    public static void _Полезные_объекты0_Полезные_объекты0_FormClosingNado(object sender, FormClosingEventArgs e)
    {
        if (Functions.DaOrNet(_Полезные_объекты0_Полезные_объекты0.Props.ForbidClose)) { e.Cancel = true; return; }
        if (Strings.UCase(_Полезные_объекты0_Полезные_объекты0.Props.MainForm) == Strings.UCase(Functions.trans("Да")) || RunProj.proj.isCLOSING) { _Полезные_объекты0_Полезные_объекты0.Hide(); RunProj.proj.isCLOSING = true; Application.Exit(); return; }
        e.Cancel = true;
        _Полезные_объекты0_Полезные_объекты0.Hide();
    }

    /// <summary>
    /// The player inside the media control is sized with the control, so its picture fills it on
    /// the window and on the whole screen alike.
    /// </summary>
    public static void Окно10Медиа10_SizeChangedNado(object sender, System.EventArgs e)
    {
        // The control is anchored on all four sides, so growing the window's client area by 120 by
        // 80 turns 400 by 260 into 520 by 340. This line passes that size on to the player.
        Окно10Медиа10.Player.Size = Окно10Медиа10.ClientSize;
    }

    public static void Окно10КнопкаНаВесьЭкран0_Click(object sender, System.EventArgs e)
    {
        // Initial holds this flag true while it builds the objects, so a click raised during setup
        // does nothing.
        if (RunProj.isINITIALIZATED) return;
        // Each handler opens a PropertysSobyt with its control, its event arguments and its event
        // name, and calls Zavershit after the body. New handler code belongs between the two.
        var Sobyt = new PropertysSobyt(Окно10КнопкаНаВесьЭкран0.MyObj, e, null, "Клик");

        // The lookup string joins the Name values Initial sets, "Окно1" and "Медиа1". If either is
        // renamed there, this string must change too.
        RunProj.GetObjFromUniqName("Окно1.Медиа1").Props.Fullscreen = "Да";

        Sobyt.Zavershit();
    }

    public static void Окно10Медиа10_Doubleclick(object sender, System.EventArgs e)
    {
        if (RunProj.isINITIALIZATED) return;
        var Sobyt = new PropertysSobyt(Окно10Медиа10.MyObj, e, null, "Двойной клик");

        // Setting "Нет" undoes the button's "Да", and the tests expect the control back in the
        // window at its old bounds.
        RunProj.GetObjFromUniqName("Окно1.Медиа1").Props.Fullscreen = "Нет";

        Sobyt.Zavershit();
    }

    /// <summary>
    /// At start the player opens the file set for it in Initial and plays it.
    /// </summary>
    public static void Окно10Медиа10_Created(object sender, System.EventArgs e)
    {
        if (RunProj.isINITIALIZATED) return;
        var Sobyt = new PropertysSobyt(Окно10Медиа10.MyObj, e, null, "Создание");

        // Open takes the control's own FileName, so changing FileName and raising Create again
        // plays the new file.
        RunProj.GetObjFromUniqName("Окно1.Медиа1").Props.Open(RunProj.GetObjFromUniqName("Окно1.Медиа1").Props.FileName);
        RunProj.GetObjFromUniqName("Окно1.Медиа1").Props.Play();

        Sobyt.Zavershit();
    }

    /// <summary>
    /// At the end of the file the player stops at its start, ready to play it again.
    /// </summary>
    public static void Окно10Медиа10_Onend(object sender, System.EventArgs e)
    {
        if (RunProj.isINITIALIZATED) return;
        var Sobyt = new PropertysSobyt(Окно10Медиа10.MyObj, e, null, "Конец воспроизведения");

        RunProj.GetObjFromUniqName("Окно1.Медиа1").Props.Stop();

        Sobyt.Zavershit();
    }

    /// <summary>
    /// Creates every object, registers (RunProj.Register) the window, the media control, the button
    /// and the helper-objects form, sets their Props, loads them, and raises Create (controls first).
    /// </summary>
    public static void Initial()
    {
        // Set first, so events raised by the assignments and Props writes below reach no user
        // logic.
        RunProj.isINITIALIZATED = true;

        // Each assignment goes through the property setters, which attach the event handlers.
        // Assigning the fields directly would leave the controls unwired.
        Окно10Окно10 = new runF();
        Окно10Медиа10 = new runMd();
        Окно10КнопкаНаВесьЭкран0 = new runB();
        Окно10ПамятьБегунок0 = new runM();
        _Полезные_объекты0_Полезные_объекты0 = new runF();
        _Полезные_объекты0_Экран0 = new PoleznieObj("_Экран");
        _Полезные_объекты0_Файлы_и_папки0 = new PoleznieObj("_Файлы и папки");
        _Полезные_объекты0_Прерывания0 = new PoleznieObj("_Прерывания");
        _Полезные_объекты0_Система0 = new PoleznieObj("_Система");
        _Полезные_объекты0_Реестр0 = new PoleznieObj("_Реестр");
        _Полезные_объекты0_Вызвать_событие0 = new PoleznieObj("_Вызвать событие");
        _Полезные_объекты0_Текст0 = new PoleznieObj("_Текст");
        _Полезные_объекты0_Показать_сообщение0 = new PoleznieObj("_Показать сообщение");
        _Полезные_объекты0_Дата0 = new PoleznieObj("_Дата");
        _Полезные_объекты0_Расширенные_возможности0 = new PoleznieObj("_Расширенные возможности");

        RunProj.Register(Окно10Окно10, new Forms(true, false, true, false), "Окно10Окно10");
        // Child controls are registered with the main window's MyObj as their parent.
        RunProj.Register(Окно10Медиа10, new Media(true, true, false), "Окно10Медиа10", Окно10Окно10.MyObj);
        RunProj.Register(Окно10КнопкаНаВесьЭкран0, new Button(true, true, false), "Окно10КнопкаНаВесьЭкран0", Окно10Окно10.MyObj);
        RunProj.Register(_Полезные_объекты0_Полезные_объекты0, new Forms(true, false, true, false), "_Полезные_объекты0_Полезные_объекты0");

        // The media control and the button become children of the window. Their X, Y and Anchor
        // values below are relative to it.
        Окно10Окно10.Controls.Add(Окно10Медиа10);
        Окно10Окно10.Controls.Add(Окно10КнопкаНаВесьЭкран0);

        Окно10Окно10.Props.Name = Functions.perevesti("Окно1", 1);
        Окно10Окно10.Props.MainForm = Functions.perevesti("Да", 1);
        Окно10Окно10.Props.ForbidClose = Functions.perevesti("Нет", 1);
        Окно10Окно10.Props.StartPosition = Functions.perevesti("Центр экрана", 1);
        Окно10Окно10.Props.Text = Functions.perevesti("Медиаплеер", 1);
        Окно10Окно10.Props.Width = Functions.perevesti("400", 1);
        Окно10Окно10.Props.Height = Functions.perevesti("300", 1);
        Окно10Окно10.Props.Visible = Functions.perevesti("Да", 1);

        Окно10Медиа10.Props.Name = Functions.perevesti("Медиа1", 1);
        Окно10Медиа10.Props.FileName = Functions.perevesti("Звук.wav", 1);
        Окно10Медиа10.Props.X = Functions.perevesti("0", 1);
        Окно10Медиа10.Props.Y = Functions.perevesti("0", 1);
        Окно10Медиа10.Props.Width = Functions.perevesti("400", 1);
        // The media control takes the top 260 of the window's 300. The button below starts at 268
        // and ends at 293.
        Окно10Медиа10.Props.Height = Functions.perevesti("260", 1);
        Окно10Медиа10.Props.Anchor = Functions.perevesti("справа_слева_сверху_снизу", 1);

        Окно10КнопкаНаВесьЭкран0.Props.Name = Functions.perevesti("КнопкаНаВесьЭкран", 1);
        Окно10КнопкаНаВесьЭкран0.Props.Text = Functions.perevesti("На весь экран", 1);
        Окно10КнопкаНаВесьЭкран0.Props.X = Functions.perevesti("8", 1);
        Окно10КнопкаНаВесьЭкран0.Props.Y = Functions.perevesti("268", 1);
        Окно10КнопкаНаВесьЭкран0.Props.Width = Functions.perevesti("130", 1);
        Окно10КнопкаНаВесьЭкран0.Props.Height = Functions.perevesti("25", 1);
        // Anchored left and bottom, the button keeps its distance from the window's bottom edge
        // when the window is resized.
        Окно10КнопкаНаВесьЭкран0.Props.Anchor = Functions.perevesti("Слева_Снизу", 1);

        // Only Name is set here, and it is written directly without Functions.perevesti.
        _Полезные_объекты0_Полезные_объекты0.Props.Name = "_Полезные объекты";

        // The helper-objects form is not loaded here.
        Окно10Окно10.Load();
        Окно10Медиа10.Load();
        Окно10КнопкаНаВесьЭкран0.Load();

        // Cleared before the Create events. With the flag still set, the Created handler would
        // return and nothing would play.
        RunProj.isINITIALIZATED = false;

        // The media control's Create is raised first, so playback starts before the window's own
        // Create.
        Окно10Медиа10.RaiseCreate();
        Окно10КнопкаНаВесьЭкран0.RaiseCreate();
        Окно10Окно10.RaiseCreate();
    }

    [System.STAThread]
    static void Main()
    {
        // pPath is set before Initial runs. The tests do the same with their own folder.
        RunProj.pPath = Application.StartupPath;
        Initial();
        // The message loop lasts until a closing or disposal handler calls Application.Exit.
        Application.Run(Окно10Окно10);
    }
}
