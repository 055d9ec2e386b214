/*
 * Drives the media player through the UI helper on the tests' window thread. The static
 * constructor runs Initial once, waits until playback moves and keeps the player's first text. All
 * tests share those static objects. Each one therefore restores what it changes: full screen,
 * window size, ForbidClose and FileName.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using MyTypes;
using peremens;
using Xunit;

/// <summary>The media player (004_part), built by its own Initial on the tests' window thread.</summary>
public class MediaTests
{
    /// <summary>
    /// Captured once while the file is still playing, because later tests stop it or open another
    /// file.
    /// </summary>
    private static readonly string FirstPicture;

    static MediaTests()
    {
        UI.Run(() => { RunProj.pPath = UI.Folder; CodeAlg.Initial(); });
        // (Only CodeAlg here: this class is not ready for the window thread until this ends.)
        var player = CodeAlg.Окно10Медиа10.Player;
        // A position above zero shows that Create opened and started the file.
        UI.WaitFor(() => player.Position > 0);
        FirstPicture = UI.Get(() => player.Text);
    }

    private static runMd Media => CodeAlg.Окно10Медиа10;
    private static MediaEngine Player => CodeAlg.Окно10Медиа10.Player;

    [Fact]
    public void Start_OpensTheWindowWithTheMediaAndTheButton_AndPlaysTheWav()
    {
        var window = CodeAlg.Окно10Окно10;
        Assert.True(UI.Get(() => window.Visible && window.Text == "Медиаплеер"));
        Assert.True(UI.Get(() => Media.Parent == window && CodeAlg.Окно10КнопкаНаВесьЭкран0.Parent == window));
        Assert.Equal("На весь экран", UI.Get(() => CodeAlg.Окно10КнопкаНаВесьЭкран0.Text));
        Assert.StartsWith("Звук.wav\nВоспроизведение", FirstPicture);
        // Commas become dots, so a culture that writes "1,5" passes too.
        Assert.EndsWith("/ 1.5 с", FirstPicture.Replace(',', '.'));
    }

    [Fact]
    public void FullScreenButton_PutsTheMediaOnTheWholeScreen_DoubleClickOrClosingItBringsItBack()
    {
        var window = CodeAlg.Окно10Окно10;
        var place = UI.Get(() => Media.Bounds);
        // Pressing the button sets Fullscreen to "Да", which moves the control onto a separate
        // screen-sized form.
        UI.Run(() => CodeAlg.Окно10КнопкаНаВесьЭкран0.PerformClick());
        // (Mono takes the new size from the X server a moment later.)
        Assert.True(UI.WaitFor(() => Media.FindForm() != window && Media.FindForm().Visible
            && Media.RectangleToScreen(Media.ClientRectangle) == Screen.PrimaryScreen.Bounds && Player.Size == Media.ClientSize));
        UI.Raise(Player, "OnDoubleClick", EventArgs.Empty);
        Assert.True(UI.WaitFor(() => Media.Parent == window && Media.Bounds == place && Player.Size == place.Size));
        UI.Run(() => CodeAlg.Окно10КнопкаНаВесьЭкран0.PerformClick());
        // Closing the full-screen form is the second way back. It must leave the player
        // undisposed.
        UI.Run(() => Media.FindForm().Close());
        Assert.True(UI.WaitFor(() => Media.Parent == window && Media.Bounds == place && !Player.IsDisposed));
        // Ends by entering and leaving full screen once more, so later tests find the control in
        // the window.
        UI.Run(() => CodeAlg.Окно10КнопкаНаВесьЭкран0.PerformClick());
        Assert.True(UI.Get(() => Media.FindForm() != window));
        UI.Raise(Player, "OnDoubleClick", EventArgs.Empty);
    }

    [Fact]
    public void End_StopsThePlayerAtTheStart_ReadyToPlayAgain()
    {
        // Raising Create again reopens the file and plays it. The Onend handler must then leave it
        // stopped at position 0.
        UI.Run(() => Media.RaiseCreate());
        Assert.True(UI.WaitFor(() => Player.Position > 0));
        Assert.True(UI.WaitFor(() => Player.Text.Contains("Остановлено")), UI.Get(() => Player.Text));
        Assert.Equal(0, UI.Get(() => Player.Position));
    }

    [Fact]
    public void ResizingTheWindow_KeepsTheMediaFitted()
    {
        var window = CodeAlg.Окно10Окно10;
        var size = UI.Get(() => window.ClientSize);
        UI.Run(() => window.ClientSize = size + new Size(120, 80));
        Assert.True(UI.WaitFor(() => Media.Size == new Size(520, 340) && Player.Size == Media.Size
            && CodeAlg.Окно10КнопкаНаВесьЭкран0.Bottom == size.Height + 80 - 7));
        // The original size is restored, and the media control shrinks back to 400 by 260.
        UI.Run(() => window.ClientSize = size);
        UI.WaitFor(() => Media.Size == new Size(400, 260));
    }

    [Fact]
    public void Closing_HidesTheHelperObjectsWindow_AndForbidCloseKeepsTheMainWindowOpen()
    {
        var helper = CodeAlg._Полезные_объекты0_Полезные_объекты0;
        UI.Run(() => { helper.Show(); helper.Close(); });
        Assert.False(UI.Get(() => helper.Visible || helper.IsDisposed));
        var main = CodeAlg.Окно10Окно10;
        // ForbidClose is set back to "Нет" afterwards, so other tests can close the window.
        UI.Run(() => { main.Props.ForbidClose = "Да"; main.Close(); });
        Assert.True(UI.Get(() => main.Visible && !main.IsDisposed));
        UI.Run(() => main.Props.ForbidClose = "Нет");
    }

    [Fact]
    public void AFileThatIsNotAPcmWav_IsReportedAndNotPlayed()
    {
        UI.Run(() => { Media.Props.FileName = "App.exe"; Media.RaiseCreate(); });
        // The sleep gives the player time to report the file.
        Thread.Sleep(300);
        Assert.Equal("App.exe\nФайл не воспроизводится", UI.Get(() => Player.Text));
        Assert.Equal(0, UI.Get(() => Player.Position));
        // The original file is restored for later tests that raise Create.
        UI.Run(() => Media.Props.FileName = "Звук.wav");
    }
}

public class MediaProgramTests
{
    [Fact]
    public void ClosingTheMainWindow_EndsTheProgram()
    {
        Assert.True(Program.ClosingEnds("Медиаплеер"));
    }
}
