''' <summary>
''' Runs each conversion job of the main window end to end on short generated clips, then checks the
''' written file with Media.Probe, the status text in boxencode, the job count in fencode and that
''' no temp folder is left next to the result. Run lists a file, picks the job in ComboBox1, lets a
''' test change settings through its before action, presses demarrer and waits until demarrer is
''' enabled again, which these tests take as the end of the job. Questions go through Ui: answers
''' queued in Ui.Answers are used in turn, and Ui.Shown collects the messages shown. Form2's shared
''' jpgpixels and taille outlive a form, so the tests that set them put them back to Nothing. The
''' last tests feed ffmpeg lines straight to the progress worker, check what ComboBox2 offers for
''' each job, and drop files on ListBox1 through its private handler.
''' </summary>
Public Class ConversionTests
    ''' <summary>One 1 s 1920x1080 25 fps clip for the three DNxHD jobs (the sizes DNxHD accepts).</summary>
    Private Shared ReadOnly hd As New Lazy(Of String)(Function() Media.Clip("dnxhd", "1920x1080", 1))

    ''' <summary>The main window, CheckBox2 unticked as Mono cannot open folders.</summary>
    Private Shared Function Fresh() As FFMPEG.Form1
        Dim main = Ui.Forms.Form1
        main.Show()
        main.CheckBox2.Checked = False
        Return main
    End Function

    ''' <summary>Lists the file, picks the job in ComboBox1 and presses "demarrer" as a person would,
    ''' and waits for the job to end.</summary>
    Private Shared Function Run(job As String, file As String, Optional before As Action(Of FFMPEG.Form1) = Nothing) As FFMPEG.Form1
        Dim main = Fresh()
        main.ListBox1.Items.Add(file)
        main.ComboBox1.Text = job
        ' The action runs after the job is chosen and before the start, so anything it sets
        ' (destination folder, panel sizes) applies to this run.
        before?.Invoke(main)
        main.demarrer.PerformClick()
        ' demarrer comes back enabled only once the job is over, so a check made after this wait
        ' sees the finished file.
        Ui.WaitFor(Function() main.demarrer.Enabled)
        Return main
    End Function

    Private Shared Function NoTemp(folder As String) As Boolean
        ' A job works in a "temp" folder beside its output; finding none there means the job
        ' cleaned up after itself.
        Return Not Directory.Exists(Path.Combine(folder, "temp"))
    End Function

    <Fact>
    Public Sub WavJobWritesTheAudioNextToTheSource()
        Ui.Reset()
        Dim clip = Media.Clip("wav")
        Dim main = Ui.Forms.Form1
        main.Show()
        main.CheckBox2.Checked = False
        main.ListBox1.Items.Add(clip)
        main.ComboBox1.Text = "WAV"
        main.demarrer.PerformClick()
        ' This test waits on the wave worker rather than on demarrer, so it checks that the WAV
        ' job is done once that worker stops.
        Ui.WaitFor(Function() Not main.wave.IsBusy)
        Dim result = Path.ChangeExtension(clip, ".wav")
        Assert.Equal("pcm_s16le", Media.Probe(result, "stream=codec_name"))
        Assert.False(Directory.Exists(Path.Combine(Path.GetDirectoryName(clip), "temp")))
        ' fencode counts finished files; one listed file gives "1".
        Assert.Equal("1", main.fencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub Mp3JobWritesTheAudioNextToTheSource()
        Ui.Reset()
        Dim clip = Media.Clip("mp3")
        Dim main = Run("MP3", clip)
        Assert.Equal("mp3", Media.Probe(Path.ChangeExtension(clip, ".mp3"), "stream=codec_name"))
        Assert.True(NoTemp(Path.GetDirectoryName(clip)))
        Assert.Equal("Conversion en MP3 terminée !", main.boxencode.Text)
        Assert.Equal("1", main.fencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub Ac3JobCopiesTheVideoAndEncodesTheAudioToAac()
        Ui.Reset()
        Dim clip = Media.Clip("ac3")
        Dim source = Path.ChangeExtension(clip, ".mov")
        ' Builds a .mov with the clip's H.264 video copied and AC3 audio, then deletes the .mp4,
        ' so any clip.mp4 found afterwards can only have been written by the job.
        Process.Start(New ProcessStartInfo("ffmpeg", $"-v error -i ""{clip}"" -c:v copy -c:a ac3 ""{source}""") With {.UseShellExecute = False}).WaitForExit()
        File.Delete(clip)
        Dim main = Run("AC3 vers PCM", source)
        ' The job writes clip.mp4 from the .mov: the video stays H.264 and the audio becomes AAC.
        Assert.Equal("h264", Media.Probe(clip, "stream=codec_name", "v"))
        Assert.Equal("aac", Media.Probe(clip, "stream=codec_name", "a"))
        Assert.True(NoTemp(Path.GetDirectoryName(clip)))
        Assert.Equal("Conversion en PCM terminée !", main.boxencode.Text)
        main.Close()
    End Sub

    ''' <summary>Runs a DNxHD job on the HD clip; returns "codec,width,height,pix_fmt,bit_rate".</summary>
    Private Shared Function Dnxhd(job As String, suffix As String) As String
        ' Reset comes first in each DNxHD run, as the three tests share the one Lazy clip and each
        ' writes its own "clip" + suffix + ".mov".
        Ui.Reset()
        Dim main = Run(job, hd.Value)
        Dim result = Path.Combine(Path.GetDirectoryName(hd.Value), "clip" & suffix & ".mov")
        Assert.Equal($"Encodage en {job} terminé !", main.boxencode.Text)
        Assert.True(NoTemp(Path.GetDirectoryName(hd.Value)))
        main.Close()
        ' Probe gives one field a line, so joining with commas yields, for example,
        ' "dnxhd,1920,1080,yuv422p,36000000"; the callers check only the leading digits of the bit
        ' rate.
        Return Media.Probe(result, "stream=codec_name,width,height,pix_fmt,bit_rate").Replace(vbLf, ",")
    End Function

    <Fact>
    Public Sub DnxHd36JobWrites36MbitDnxhd()
        ' A prefix ending in "3" accepts any bit rate starting with 3, such as 36000000.
        Assert.StartsWith("dnxhd,1920,1080,yuv422p,3", Dnxhd("DNxHD 36", "_DNxHD_36"))
    End Sub

    <Fact>
    Public Sub DnxHd120JobWrites120MbitDnxhd()
        Assert.StartsWith("dnxhd,1920,1080,yuv422p,12", Dnxhd("DNxHD 120", "_DNxHD_120"))
    End Sub

    <Fact>
    Public Sub DnxHd185XJobWrites10BitDnxhd()
        ' The 185 X job differs from the others by its 10-bit pixel format as well as its rate.
        Assert.StartsWith("dnxhd,1920,1080,yuv422p10le,18", Dnxhd("DNxHD 185 X", "_DNxHD_185_X"))
    End Sub

    <Fact>
    Public Sub ProRes422JobWritesStandardProRes()
        Ui.Reset()
        Dim clip = Media.Clip("prores")
        Dim main = Run("Apple ProRes 422", clip)
        Dim result = Path.Combine(Path.GetDirectoryName(clip), "clip_ProRes_422.mov")
        ' ffprobe names the ProRes profile in the second line: "Standard" here, "HQ" for the HQ
        ' job.
        Assert.Equal("prores" & vbLf & "Standard", Media.Probe(result, "stream=codec_name,profile"))
        Assert.Equal("pcm_s24le", Media.Probe(result, "stream=codec_name", "a"))
        Assert.True(NoTemp(Path.GetDirectoryName(clip)))
        main.Close()
    End Sub

    <Fact>
    Public Sub ProRes422HqJobWritesHqProResInTheChosenFolder()
        Ui.Reset()
        Dim clip = Media.Clip("proreshq")
        Dim chosen = Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(clip), "chosen")).FullName
        ' Setting dest alone is not enough: CheckBox3 is ticked as well so the job writes into the
        ' chosen folder instead of next to the source.
        Dim main = Run("Apple ProRes 422 HQ", clip, Sub(f)
                                                       f.dest.Text = chosen
                                                       f.CheckBox3.Checked = True
                                                   End Sub)
        Assert.Equal("prores" & vbLf & "HQ", Media.Probe(Path.Combine(chosen, "clip_ProRes_422_HQ.mov"), "stream=codec_name,profile"))
        Assert.True(NoTemp(chosen))
        Assert.Equal("Encodage en Apple ProRes terminé !", main.boxencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub DvJobWritesPalDvWithTheAspectChosenInComboBox2()
        Ui.Reset()
        Dim clip = Media.Clip("dv")
        Dim result = Path.Combine(Path.GetDirectoryName(clip), "clip_DV.mov")
        ' With ComboBox2 left as it is, the DV job writes 16:9; the second run below sets "4/3"
        ' and writes the same file again.
        Dim main = Run("DV PAL", clip)
        Assert.Equal("dvvideo,720,576,16:9", Media.Probe(result, "stream=codec_name,width,height,display_aspect_ratio").Replace(vbLf, ","))
        main.ComboBox2.Text = "4/3"
        main.demarrer.PerformClick()
        Ui.WaitFor(Function() main.demarrer.Enabled)
        Assert.Equal("4:3", Media.Probe(result, "stream=display_aspect_ratio"))
        Assert.Equal("Encodage en DV PAL terminé !", main.boxencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub QtJpegJobAsksForTheResolutionThenWritesMjpegOfThatSize()
        Ui.Reset()
        ' jpgpixels is shared, so it is cleared first to make the job find no resolution and ask
        ' for one.
        FFMPEG.Form2.jpgpixels = Nothing
        Dim clip = Media.Clip("qtjpeg")
        Dim main = Run("QT JPEG", clip)
        ' Without a resolution the job stops at this message and opens the settings panel, whose
        ' button then reads "<< Paramètres".
        Assert.Equal({"Problème de résolution | Vous devez choisir une résolution"}, Ui.Shown)
        Assert.Equal("<< Paramètres", main.settings.Text)
        Dim panel = Ui.Forms.Form2
        ' qtjpeg is enabled only once the panel is ready, so the size is typed after this wait.
        Ui.WaitFor(Function() panel.qtjpeg.Enabled)
        panel.jpixels.Text = "640x360"
        panel.bjpeg.PerformClick()
        ' The second press runs the job again with the 640x360 set by bjpeg.
        main.demarrer.PerformClick()
        Ui.WaitFor(Function() main.demarrer.Enabled)
        Dim result = Path.Combine(Path.GetDirectoryName(clip), "clip_QT_JPEG.mov")
        Assert.Equal("mjpeg,640,360", Media.Probe(result, "stream=codec_name,width,height").Replace(vbLf, ","))
        Assert.Equal("Encodage en QT JPEG terminé !", main.boxencode.Text)
        ' Cleared again so later tests don't inherit this size.
        FFMPEG.Form2.jpgpixels = Nothing
        main.Close()
    End Sub

    <Fact>
    Public Sub ImageJobWritesAStillOfTheSizeSetInThePanel()
        Ui.Reset()
        Dim clip = Media.Clip("image")
        Dim main = Run("Image vidéo", clip, Sub(f)
                                                ' The panel is opened and its size saved with
                                                ' Button2 before demarrer is pressed, so this run
                                                ' already uses 320x180.
                                                f.settings.PerformClick()
                                                Dim panel = Ui.Forms.Form2
                                                Ui.WaitFor(Function() panel.vignettes.Enabled)
                                                panel.vsize.Text = "320x180"
                                                panel.Button2.PerformClick()
                                            End Sub)
        Dim result = Path.ChangeExtension(clip, ".jpg")
        Assert.Equal("mjpeg,320,180", Media.Probe(result, "stream=codec_name,width,height").Replace(vbLf, ","))
        Assert.True(NoTemp(Path.GetDirectoryName(clip)))
        Assert.Equal("Création d'image vidéo terminé !", main.boxencode.Text)
        ' taille is shared too, and is cleared so the size does not carry over to other tests.
        FFMPEG.Form2.taille = Nothing
        main.Close()
    End Sub

    <Fact>
    Public Sub ExistingResultIsKeptOnNoAndReplacedOnYes()
        Ui.Reset()
        Dim clip = Media.Clip("overwrite")
        Dim result = Path.ChangeExtension(clip, ".mp3")
        File.WriteAllText(result, "old")
        ' The queued No answers the overwrite question: the old file stays and the job ends as
        ' cancelled.
        Ui.Answers.Enqueue(DialogResult.No)
        Dim main = Run("MP3", clip)
        Assert.Equal({"Le fichier clip.mp3 existe déjà | Voulez-vous écraser le fichier ?"}, Ui.Shown)
        Assert.Equal("old", File.ReadAllText(result))
        Assert.True(NoTemp(Path.GetDirectoryName(clip)))
        Assert.Equal("Encodage annulé", main.boxencode.Text)
        ' Nothing is queued now; this second run still ends with the file replaced, as the probe
        ' finds MP3 in it, and exactly one more message is shown.
        main.demarrer.PerformClick()
        Ui.WaitFor(Function() main.demarrer.Enabled)
        Assert.Equal(2, Ui.Shown.Count)
        Assert.Equal("mp3", Media.Probe(result, "stream=codec_name"))
        main.Close()
    End Sub

    <Fact>
    Public Sub CancelStopsTheEncodeAndRemovesTheTempFolder()
        Ui.Reset()
        ' A 30 s clip keeps the ProRes encode running long enough to be cancelled part way.
        Dim clip = Media.Clip("cancel", seconds:=30)
        Dim main = Fresh()
        main.ListBox1.Items.Add(clip)
        main.ComboBox1.Text = "Apple ProRes 422 HQ"
        main.demarrer.PerformClick()
        ' A bar above 0 means the encode has started, so the cancel below stops a running job.
        Ui.WaitFor(Function() main.ProgressBar1.Value > 0)
        main.cancel.PerformClick()
        Ui.WaitFor(Function() main.demarrer.Enabled)
        ' Cancelling asks for confirmation first; the run then leaves no temp folder and no
        ' partial output.
        Assert.Equal({"Arrêt du processus | Êtes-vous sûr ?"}, Ui.Shown)
        Assert.True(NoTemp(Path.GetDirectoryName(clip)))
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(clip), "clip_ProRes_422_HQ.mov")))
        Assert.Equal("Encodage annulé", main.boxencode.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub ProgressLinesGivePercentAndTimeLeft()
        Ui.Reset()
        Dim main = Fresh()
        main.ComboBox1.Text = "WAV"
        ' Lines go straight to the progress worker: the Duration line sets the length, 2 min, that
        ' later time= lines are measured against.
        main.progress.ReportProgress(0, "  Duration: 00:02:00.00, start: 0.000000, bitrate: 1205 kb/s")
        main.progress.ReportProgress(0, "frame= 1000 fps= 12.5 q=2.0 size=    1024kB time=00:01:00.00 bitrate= 139.8kbits/s speed=0.5x")
        ' time=00:01:00 of a 2 min duration gives 50%, shown on the bar and at the head of the
        ' window title.
        Assert.Equal(50, main.ProgressBar1.Value)
        Assert.Equal("Temps restant : 2min 40s", main.tempsrestant.Text)
        Assert.StartsWith("50% - ", main.Text)
        ' A time of 3 min runs past the 2 min duration; the test expects that line to leave the
        ' bar and the time left as they were.
        main.progress.ReportProgress(0, "frame= 4500 fps= 12.5 q=2.0 size=    1024kB time=00:03:00.00 bitrate= 139.8kbits/s speed=0.5x")
        Assert.Equal(50, main.ProgressBar1.Value)
        Assert.Equal("Temps restant : 2min 40s", main.tempsrestant.Text)
        ' ffmpeg's DNxHD refusal line is turned into a message saying the file's format isn't
        ' handled.
        main.progress.ReportProgress(0, "[dnxhd @ 0x5] video parameters incompatible with DNxHD")
        Assert.Equal({"Problème d'encodage | Format du fichier non géré par cette fonction"}, Ui.Shown)
        main.Close()
    End Sub

    <Fact>
    Public Sub ComboBox2OffersAspectsForDvContainersForH264AndTheFilterOtherwise()
        Ui.Reset()
        Dim main = Fresh()
        ' Gives the items then the selected text, for example "16/9 4/3 = 16/9".
        Dim items = Function() String.Join(" ", main.ComboBox2.Items.Cast(Of String)()) & " = " & main.ComboBox2.Text
        Dim filter = "aucun .mp3 .wav .avi .mp4 .mov .mts .mpg .jpg .png .tif = aucun"
        main.ComboBox1.Text = "DV PAL"
        main.comboxbox2()
        ' With no file listed, DV PAL still gets the extension filter list, set to "aucun".
        Assert.Equal(filter, items())
        main.ListBox1.Items.Add("/x/a.mp4")
        main.comboxbox2()
        ' Once a file is listed, DV PAL offers the two aspects, 16/9 first and selected.
        Assert.Equal("16/9 4/3 = 16/9", items())
        main.ComboBox1.Text = "H.264 (bas débit)"
        main.comboxbox2()
        ' H.264 offers output containers instead, .mp4 selected.
        Assert.Equal(".mp4 .mov .avi = .mp4", items())
        main.ComboBox1.Text = "MP3"
        main.comboxbox2()
        Assert.Equal(filter, items())
        main.Close()
    End Sub

    <Fact>
    Public Sub DroppedFilesAndFoldersAreFilteredByTheExtensionInComboBox2()
        Ui.Reset()
        Dim root = Media.NewFolder("drop")
        Directory.CreateDirectory(Path.Combine(root, "sub", "deep"))
        Dim names = {"a.mp4", "b.wav", "sub/c.MP4", "sub/e.mov", "sub/deep/d.mp4"}
        For Each name In names : File.WriteAllText(Path.Combine(root, name), "") : Next
        Dim main = Fresh()
        ' The handler is private, so it is called by reflection with a FileDrop data object
        ' holding the given paths.
        Dim drop = Sub(paths As String()) GetType(FFMPEG.Form1).GetMethod("ListBox1_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {main.ListBox1, New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.All, DragDropEffects.All)})
        main.ComboBox2.Text = ".mp4"
        ' With ".mp4" chosen, the folder is searched through its subfolders and the extension is
        ' matched without regard to case (c.MP4 kept), while e.mov and the directly dropped b.wav
        ' are left out.
        drop({root, Path.Combine(root, "b.wav")})
        Assert.Equal({"a.mp4", "sub/c.MP4", "sub/deep/d.mp4"}.Select(Function(n) Path.Combine(root, n)), main.ListBox1.Items.Cast(Of String)())
        ' After a drop the filter goes back to "aucun".
        Assert.Equal("aucun", main.ComboBox2.Text)
        drop({Path.Combine(root, "b.wav")})
        ' With the filter at "aucun", a dropped WAV is listed.
        Assert.Contains(Path.Combine(root, "b.wav"), main.ListBox1.Items.Cast(Of String)())
        main.Close()
    End Sub
End Class
