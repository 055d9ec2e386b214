' Stand-in for the Windows Media Player control (a renderer and a sound device that can't be had
' here). It plays a PCM WAV file for the length its header gives, showing the file's name and the
' position as it runs, and raises EndOfStream at the end; any other file it reports as not playable.

Public Class MediaEngine
    Inherits Windows.Forms.Label

    Public Event EndOfStream As EventHandler

    Private ReadOnly Clock As New Timer With {.Interval = 100}
    Private FileName As String = ""
    Private Length As Double = -1
    Private Started As Date
    ''' <summary>The position in the file, in seconds.</summary>
    Public ReadOnly Property Position As Double

    Public Sub New()
        TextAlign = ContentAlignment.MiddleCenter
        BackColor = Color.Black
        ForeColor = Color.White
        Font = New Font(Font.FontFamily, 12)
        AddHandler Clock.Tick, Sub() Tick()
    End Sub

    ''' <summary>Opens the file at its start; a file that is not a PCM WAV is reported on the picture.</summary>
    Public Sub Open(path As String)
        Clock.Stop()
        FileName = IO.Path.GetFileName(path)
        Length = WavSeconds(path)
        _Position = 0
        If Length < 0 Then Text = FileName & vbLf & "Файл не воспроизводится" Else Draw("Остановлено")
    End Sub

    Public Sub Play()
        If Length < 0 OrElse Clock.Enabled Then Return
        Started = Date.Now.AddSeconds(-Position)
        Clock.Start()
        Tick()
    End Sub

    ''' <summary>Stops and goes back to the start.</summary>
    Public Sub [Stop]()
        If Length < 0 Then Return
        Clock.Stop()
        _Position = 0
        Draw("Остановлено")
    End Sub

    Private Sub Tick()
        _Position = Math.Min((Date.Now - Started).TotalSeconds, Length)
        If Position < Length Then Draw("Воспроизведение") : Return
        Clock.Stop()
        Draw("Конец")
        RaiseEvent EndOfStream(Me, EventArgs.Empty)
    End Sub

    Private Sub Draw(state As String)
        Text = String.Format("{0}{1}{2}  {3:0.0} / {4:0.0} с", FileName, vbLf, state, Position, Length)
    End Sub

    ''' <summary>The seconds a PCM WAV file plays (its data size over its bytes per second), or -1.</summary>
    Private Shared Function WavSeconds(path As String) As Double
        Try
            Using r As New IO.BinaryReader(IO.File.OpenRead(path))
                Dim tag = Function(n As Integer) System.Text.Encoding.ASCII.GetString(r.ReadBytes(n))
                If Not tag(12) Like "RIFF????WAVE" Then Return -1
                Dim bytesPerSecond = 0
                Do
                    Dim id = tag(4), size = r.ReadInt32()
                    If id = "data" Then Return If(bytesPerSecond > 0, size / bytesPerSecond, -1)
                    If id = "fmt " Then
                        If r.ReadInt16() <> 1 Then Return -1 ' not PCM
                        r.ReadInt16() : r.ReadInt32() : bytesPerSecond = r.ReadInt32()
                        size -= 12
                    End If
                    r.BaseStream.Seek(size + (size And 1), IO.SeekOrigin.Current)
                Loop
            End Using
        Catch ex As IO.IOException
            Return -1
        End Try
    End Function
End Class
