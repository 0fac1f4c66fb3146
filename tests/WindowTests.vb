''' <summary>The main window's own helpers: cancel, the tool-output view, the help notes.</summary>
Public Class WindowTests
    ''' <summary>Starts a WAV job on a named pipe: ffmpeg waits on it until it is killed.</summary>
    Private Function BlockedJob(main As FFMPEG.Form1) As String
        Dim pipe = Path.Combine(Path.GetDirectoryName(Media.Clip("blocked")), "pipe.mp4")
        ' mkfifo makes pipe.mp4 a named pipe with no writer, so ffmpeg blocks when it opens it.
        Process.Start("mkfifo", $"""{pipe}""").WaitForExit()
        main.Show()
        main.CheckBox2.Checked = False
        main.ListBox1.Items.Add(pipe)
        main.ComboBox1.Text = "WAV"
        main.demarrer.PerformClick()
        ' The job counts as running once cancel is enabled and ffmpeg's banner, which includes a
        ' libpostproc line, has reached the tool-output view.
        Ui.WaitFor(Function() main.cancel.Enabled And main.ffmpeg.Text.Contains("libpostproc"))
        Return pipe
    End Function

    <Fact>
    Public Sub CancelAsksThenStopsTheToolAndRemovesTheTempFolder()
        Ui.Reset()
        Dim main = Ui.Forms.Form1
        Dim pipe = BlockedJob(main)
        ' The first confirmation is answered No, so the job must survive it. Later boxes get the
        ' default Yes.
        Ui.Answers.Enqueue(DialogResult.No)
        main.cancel.PerformClick()
        Ui.Pump(500)
        Assert.True(main.wave.IsBusy)
        main.cancel.PerformClick()
        Ui.WaitFor(Function() Not main.wave.IsBusy, 20)
        ' Both confirmations must have been shown: the refused one and the accepted one.
        Assert.Equal(2, Ui.Shown.Where(Function(s) s = "Arrêt du processus | Êtes-vous sûr ?").Count())
        ' The temp folder is looked for beside the pipe, where the job's source lies.
        Assert.False(Directory.Exists(Path.Combine(Path.GetDirectoryName(pipe), "temp")))
        Assert.Equal("Encodage annulé", main.boxencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub ToolOutputViewShowsTheToolsLineInsteadOfTheBars()
        Ui.Reset()
        Dim main = Ui.Forms.Form1
        BlockedJob(main)
        main.ffmpegshow.PerformClick()
        Assert.True(main.ffmpeg.Visible)
        Assert.False(main.ProgressBar1.Visible)
        ' The view holds ffmpeg's latest banner line, a library version line that begins "  lib".
        Assert.StartsWith("  lib", main.ffmpeg.Text)
        main.ffmpegshow.PerformClick()
        Assert.False(main.ffmpeg.Visible)
        Assert.True(main.ProgressBar1.Visible)
        ' The default Yes answer lets cancel kill the blocked ffmpeg before the window closes.
        main.cancel.PerformClick()
        Ui.WaitFor(Function() Not main.wave.IsBusy, 20)
        main.Close()
    End Sub

    ''' <summary>Form1's "?" opens the documentation PDF that ships in the run folder (this Mono
    ''' cannot open documents: see NOTES.md); Form6's and Form7's "?" show their notes.</summary>
    <Fact>
    Public Sub HelpButtonsOpenTheDocumentationAndShowTheNotes()
        Ui.Reset()
        Dim main = Ui.Forms.Form1
        main.Show()
        Dim opening = Record.Exception(Sub() CallPrivate(main, "OnHelpButtonClicked", New ComponentModel.CancelEventArgs()))
        ' Invoke through reflection wraps the thrown exception, so the Win32Exception is its
        ' InnerException.
        Assert.IsType(Of ComponentModel.Win32Exception)(opening?.InnerException)
        ' The file's first four bytes must be the PDF header.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes("Documentation Shutter Encoder.pdf"), 0, 4))
        For Each note As Form In {Ui.Forms.Form6, Ui.Forms.Form7}
            note.Show()
            CallPrivate(note, "OnHelpButtonClicked", New ComponentModel.CancelEventArgs())
            note.Close()
        Next
        ' The boxes arrive in loop order: Form6's note first, then Form7's.
        Assert.StartsWith("Téléchargement Web vidéo | Liste sites disponibles : ", Ui.Shown(0))
        Assert.Contains("- Youtube", Ui.Shown(0))
        Assert.StartsWith("Envoi sur serveur FTP | Non disponible avec les fonctions suivantes : ", Ui.Shown(1))
        Assert.Contains("- CD RIP", Ui.Shown(1))
        main.Close()
    End Sub
End Class
