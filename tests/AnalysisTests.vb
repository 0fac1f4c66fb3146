''' <summary>
''' Drives the main window through its analysis features and checks what they show and save. The
''' loudness test starts the job with demarrer, lets SaveAs fill in the save dialog through
''' Ui.OnDialog, and compares the shown and saved figures with those Ebur128 gets from ffmpeg
''' directly. The second test calls the private analyse on a report that has no ALBUM line. The
''' third opens a MediaInfo report in Form5 and checks its tab's text and HTML views. Each test
''' starts with Ui.Reset and closes the forms it opened.
''' </summary>
Public Class AnalysisTests
    <Fact>
    Public Sub LoudnessJobShowsFfmpegsFiguresAndSavesTheReport()
        Ui.Reset()
        Dim clip = Media.Clip("loudness")
        Dim report = Path.Combine(Path.GetDirectoryName(clip), "rapport")
        ' Every dialog the job opens is passed to SaveAs, so the report is saved under this name;
        ' the check below finds it with ".txt" added.
        Ui.OnDialog = Function(f) SaveAs(f, report)
        Dim main = Ui.Forms.Form1
        main.Show()
        main.ListBox1.Items.Add(clip)
        main.ComboBox1.Text = "Loudness & True Peak"
        main.demarrer.PerformClick()
        Ui.WaitFor(Function() Not main.truepeak.IsBusy)
        ' The message box separates the two figures with vbLf then vbCr, while the saved file has
        ' vbCrLf there, hence the Replace in the file check.
        Dim figures = $"Loudness :  {Ebur128(clip, "I")} LUFS{vbLf}{vbCr}True Peak :  {Ebur128(clip, "Peak")} dBFS"
        Assert.Equal({"Analyse Loudness & True Peak | " & figures, "Analyse terminée | Voulez-vous enregistrer le résultat ?"}, Ui.Shown)
        Assert.Equal("Analyse du fichier : clip.mp4" & vbCrLf & vbCrLf & figures.Replace(vbLf & vbCr, vbCrLf), File.ReadAllText(report & ".txt"))
        Assert.False(Directory.Exists(Path.Combine(Path.GetDirectoryName(clip), "temp")))
        Assert.Equal("Analyse terminée !", main.boxencode.Text)
        main.Close()
    End Sub

    ''' <summary>analyse() keeps nothing when r128gain's report has no ALBUM line (here: no such
    ''' file), and counts the file all the same.</summary>
    <Fact>
    Public Sub AnalyseKeepsNothingWithoutAnAlbumLineButCounts()
        Ui.Reset()
        Dim main = Ui.Forms.Form1
        main.fencode.Text = "0"
        CType(PrivateField(main, "objlufs"), Process).StartInfo.Arguments = "--r128 --traditional --overwrite --range=off ""/nowhere/Loudness.wav"""
        CallPrivate(main, "analyse")
        Assert.Null(PrivateField(main, "analyselufs"))
        Assert.Null(PrivateField(main, "analysedbfs"))
        ' fencode was set to 0, so "1" shows the file was counted although nothing was kept.
        Assert.Equal("1", main.fencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub MediaInfoShowsTextAndHtmlReportsInATab()
        Ui.Reset()
        Dim clip = Media.Clip("mediainfo")
        Dim main = Ui.Forms.Form1
        main.Show()
        main.ListBox1.Items.Add(clip)
        main.ListBox1.SelectedIndex = 0
        main.mediainfo.PerformClick()
        Dim info = Ui.Forms.Form5
        Dim page = info.TabControl1.TabPages.Cast(Of TabPage)().Single()
        Dim text = page.Controls.OfType(Of TextBox)().Single()
        Assert.Equal("clip.mp4", page.Text)
        Assert.StartsWith("clip.mp4", text.Text)
        Assert.Contains("Format                                   : AVC", text.Text)
        page.Controls.OfType(Of WebBrowser)().Single()
        info.html.Checked = True
        Assert.False(text.Visible)
        info.html.Checked = False
        Assert.True(text.Visible)
        ' OnKeyDown is protected, so it is called directly: Delete closes the open tab.
        CallPrivate(info.TabControl1, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Equal(0, info.TabControl1.TabPages.Count)
        info.Close()
        main.Close()
    End Sub

    ''' <summary>ffmpeg's own ebur128 summary figure ("I" or "Peak") for the file.</summary>
    Private Function Ebur128(file As String, name As String) As String
        Dim p = Process.Start(New ProcessStartInfo("ffmpeg", $"-nostats -i ""{file}"" -vn -filter_complex ebur128=peak=true -f null -") With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim summary = p.StandardError.ReadToEnd()
        p.WaitForExit()
        ' LastIndexOf takes the final Summary block, after all the per-frame lines ffmpeg prints.
        summary = summary.Substring(summary.LastIndexOf("Summary:"))
        ' The first token after the name: a line "    I:         -23.0 LUFS" gives "-23.0", and
        ' "Peak:" gives the true peak figure.
        Return Text.RegularExpressions.Regex.Match(summary, name & ":\s+(\S+)").Groups(1).Value
    End Function

    ''' <summary>Types the name into Mono's save dialog (a form) and presses its Save button.</summary>
    Private Function SaveAs(f As Form, file As String) As Boolean
        ' Any other form gives False and is left alone.
        If f.GetType().Name <> "DialogForm" Then Return False
        ' BeginInvoke runs the typing and the click later on the dialog's thread, after this
        ' handler has returned.
        f.BeginInvoke(Sub()
                          f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                          CType(f.AcceptButton, Button).PerformClick()
                      End Sub)
        Return True
    End Function
End Class
