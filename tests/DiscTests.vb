''' <summary>
''' The disc jobs (DVD, DVD RIP, CD RIP) with the stand-in drive: the folder FFMPEG_DRIVE names
''' (by default "drive" in the run folder), whose "disc" folder is the disc in the drive and whose
''' "tray" folder is a disc in the open tray.
''' </summary>
Public Class DiscTests
    Private Shared Function Drive(name As String) As String
        Dim root = Environment.GetEnvironmentVariable("FFMPEG_DRIVE")
        Return Path.Combine(If(String.IsNullOrEmpty(root), Path.Combine(Environment.CurrentDirectory, "drive"), root), name)
    End Function

    ''' <summary>Starts each test with fresh windows, the drive empty and the tray closed.</summary>
    Private Shared Function Start(job As String) As FFMPEG.Form1
        Ui.Reset()
        For Each folder In {Drive("disc"), Drive("tray")}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        Dim main = Ui.Forms.Form1
        main.Show()
        main.CheckBox2.Checked = False
        main.ComboBox1.Text = job
        Return main
    End Function

    ''' <summary>Closes the main window, and the settings panel that the job choice made: its
    ''' timer would otherwise make a new main window while the next test runs.</summary>
    Private Shared Sub Finish(main As FFMPEG.Form1)
        Ui.Forms.Form2 = Nothing
        main.Close()
    End Sub

    ''' <summary>Starts the job as "demarrer" does and waits for its worker.</summary>
    Private Shared Sub RunJob(main As FFMPEG.Form1, worker As ComponentModel.BackgroundWorker, Optional meanwhile As Action = Nothing)
        main.demarrer.PerformClick()
        Ui.WaitFor(Function()
                       meanwhile?.Invoke()
                       Return Not worker.IsBusy
                   End Function)
    End Sub

    ''' <summary>Answers the program's save dialogs ("Sauvegarde fichier") with this name, and
    ''' closes the reminder window (message) shown before an in/out job.</summary>
    Private Shared Sub AnswerDialogs(Optional saveAs As String = Nothing)
        Ui.OnDialog = Function(f)
                          If f.GetType().Name = "message" Then
                              f.BeginInvoke(Sub() f.Close())
                          ElseIf f.Text = "Sauvegarde fichier" Then
                              f.BeginInvoke(Sub()
                                                Dim all = Descendants(f)
                                                all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = saveAs
                                                all.OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick()
                                            End Sub)
                          Else
                              Return False
                          End If
                          Return True
                      End Function
    End Sub

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>Authors a VIDEO_TS into the folder from a 2 s clip (HandBrake finds no title in a
    ''' shorter one) with the program's own template.</summary>
    Private Shared Sub Author(name As String, folder As String)
        Dim clip = Media.Clip(name, "160x120", 2)
        Dim mpg = Path.ChangeExtension(clip, ".mpg"), xml = Path.ChangeExtension(clip, ".xml")
        Media.Run("ffmpeg", $"-v error -i ""{clip}"" -target pal-dvd -aspect 16:9 -y ""{mpg}""")
        File.WriteAllText(xml, File.ReadAllText("dvdauthor/dvd.xml").Replace("path", mpg))
        Media.Run("dvdauthor", $"-x ""{xml}"" -o ""{folder}""")
    End Sub

    ''' <summary>A disc in the drive holding one WAV a track, 2 s each, at 200, 400, 600 Hz.</summary>
    Private Shared Sub AudioCd()
        Directory.CreateDirectory(Drive("disc"))
        For track = 1 To 3
            Media.Run("ffmpeg", $"-v error -f lavfi -i sine=f={200 * track}:sample_rate=44100 -t 2 -ac 2 -y ""{Drive("disc")}/Track0{track}.wav""")
        Next
    End Sub

    ''' <summary>The pitch of a 44.1 kHz stereo WAV's left channel, from its zero crossings.</summary>
    Private Shared Function Pitch(file As String) As Double
        Dim data = IO.File.ReadAllBytes(file)
        Dim start = Text.Encoding.ASCII.GetString(data).IndexOf("data") + 8, crossings = 0
        Dim samples = Enumerable.Range(0, (data.Length - start) \ 4).Select(Function(i) BitConverter.ToInt16(data, start + i * 4)).ToList()
        For i = 1 To samples.Count - 1
            If samples(i - 1) < 0 AndAlso samples(i) >= 0 Then crossings += 1
        Next
        Return crossings / (samples.Count / 44100)
    End Function

    <Fact>
    Public Sub DvdJobSavesTheAuthoredFolderWhereTheUserSays()
        Dim main = Start("DVD")
        Dim clip = Media.Clip("dvd", "160x120", 1)
        Dim saved = Path.Combine(Path.GetDirectoryName(clip), "MonDVD")
        Ui.Answers.Enqueue(DialogResult.No)
        AnswerDialogs(saved)
        main.ListBox1.Items.Add(clip)
        RunJob(main, main.dvd)
        Assert.Equal("mpeg2video", Media.Probe(Path.Combine(saved, "VIDEO_TS", "VTS_01_1.VOB"), "stream=codec_name", "v"))
        Assert.True(File.Exists(Path.Combine(saved, "VIDEO_TS", "VIDEO_TS.IFO")))
        Assert.False(Directory.Exists(Path.Combine(Path.GetDirectoryName(clip), "temp")))
        Assert.Equal("Création DVD terminé !", main.boxencode.Text)
        Finish(main)
    End Sub

    <Fact>
    Public Sub DvdJobBurnsTheDiscAndANewCopy()
        Dim main = Start("DVD")
        Dim clip = Media.Clip("burn", "160x120", 1)
        ' Burn? Yes; new copy? Yes; insert a new DVD: OK; new copy? No; keep the file? No.
        For Each answer In {DialogResult.Yes, DialogResult.Yes, DialogResult.OK, DialogResult.No, DialogResult.No}
            Ui.Answers.Enqueue(answer)
        Next
        main.ListBox1.Items.Add(clip)
        ' Each burnt disc comes out in the tray; it is taken away so that a blank one goes in.
        Dim burnt As New List(Of String)
        RunJob(main, main.dvd, Sub()
                                   If Not Directory.Exists(Drive("tray")) Then Return
                                   burnt.Add(Drive("copy" & burnt.Count))
                                   Directory.Move(Drive("tray"), burnt.Last())
                               End Sub)
        Assert.Equal(2, burnt.Count)
        For Each disc In burnt
            Assert.Equal("mpeg2video", Media.Probe(Path.Combine(disc, "VIDEO_TS", "VTS_01_1.VOB"), "stream=codec_name", "v"))
            Directory.Delete(disc, True)
        Next
        Assert.Equal(2, Ui.Shown.Where(Function(s) s = "DVD terminé | Voulez-vous faire une nouvelle copie ?").Count())
        Assert.Equal("2", main.fencode.Text)
        Assert.False(Directory.Exists(Path.Combine(Path.GetDirectoryName(clip), "temp")))
        Finish(main)
    End Sub

    <Fact>
    Public Sub DvdJobBurnsAListedVideoTsFolderAsItIs()
        Dim film = Media.NewFolder("ifo")
        Author("ifo", film)
        Dim main = Start("DVD")
        Ui.Answers.Enqueue(DialogResult.No)
        main.ListBox1.Items.Add(Path.Combine(film, "VIDEO_TS", "VIDEO_TS.IFO"))
        RunJob(main, main.dvd)
        Dim names = Function(folder As String) Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f) & New FileInfo(f).Length).OrderBy(Function(n) n)
        Assert.Equal(names(Path.Combine(film, "VIDEO_TS")), names(Path.Combine(Drive("tray"), "VIDEO_TS")))
        Assert.Equal({"DVD terminé | Voulez-vous faire une nouvelle copie ?"}, Ui.Shown)
        Assert.Equal("Création DVD terminé !", main.boxencode.Text)
        Finish(main)
    End Sub

    <Fact>
    Public Sub DvdRipMakesTheNamedMp4()
        Dim main = Start("DVD RIP")
        Author("rip", Drive("disc"))
        Dim folder = Media.NewFolder("rip")
        AnswerDialogs(Path.Combine(folder, "film"))
        RunJob(main, main.rip)
        Dim ripped = Path.Combine(folder, "film.mp4")
        Assert.Equal("h264", Media.Probe(ripped, "stream=codec_name", "v"))
        Assert.Equal("aac", Media.Probe(ripped, "stream=codec_name", "a"))
        Assert.Equal("Récupération du DVD terminé !", main.boxencode.Text)
        Finish(main)
    End Sub

    <Fact>
    Public Sub CdRipWritesEveryTrack()
        Dim main = Start("CD RIP")
        AudioCd()
        Dim folder = Media.NewFolder("cd")
        main.dest.Text = folder
        RunJob(main, main.ripcd)
        For track = 1 To 3
            Dim ripped = Path.Combine(folder, $"Titre_0{track}.wav")
            Assert.Equal("pcm_s16le", Media.Probe(ripped, "stream=codec_name"))
            Assert.InRange(Pitch(ripped), 200 * track - 2, 200 * track + 2)
        Next
        Assert.False(Directory.Exists(Path.Combine(folder, "temp")))
        Assert.Equal("Récupération du CD terminé !", main.boxencode.Text)
        Finish(main)
    End Sub

    <Fact>
    Public Sub CdRipWithInOutTakesThatRangeOfTheChosenTrack()
        Dim main = Start("CD RIP")
        AudioCd()
        Dim folder = Media.NewFolder("cdinout")
        main.dest.Text = folder
        ' What Form3 keeps for track 2, from 00:00:01.00 for 00:00:01.00.
        FFMPEG.Form2.inout = 1
        FFMPEG.Form3.index = 2
        FFMPEG.Form3.start1 = "00" : FFMPEG.Form3.start2 = "00" : FFMPEG.Form3.start3 = "01" : FFMPEG.Form3.start4 = "00"
        FFMPEG.Form3.length1 = "00" : FFMPEG.Form3.length2 = "00" : FFMPEG.Form3.length3 = "01" : FFMPEG.Form3.length4 = "00"
        Try
            AnswerDialogs()
            RunJob(main, main.ripcd)
        Finally
            FFMPEG.Form2.inout = Nothing
            FFMPEG.Form3.index = 1
            FFMPEG.Form3.start1 = Nothing : FFMPEG.Form3.start2 = Nothing : FFMPEG.Form3.start3 = Nothing : FFMPEG.Form3.start4 = Nothing
            FFMPEG.Form3.length1 = Nothing : FFMPEG.Form3.length2 = Nothing : FFMPEG.Form3.length3 = Nothing : FFMPEG.Form3.length4 = Nothing
        End Try
        Dim ripped = Path.Combine(folder, "Titre_02.wav")
        Assert.Equal("1.000000", Media.Probe(ripped, "format=duration"))
        Assert.InRange(Pitch(ripped), 398, 402)
        Assert.Equal({"Titre_02.wav"}, Directory.GetFileSystemEntries(folder).Select(AddressOf Path.GetFileName))
        Finish(main)
    End Sub

    <Fact>
    Public Sub DriveIsFoundCheckedEjectedLoadedAndItsTracksCounted()
        Dim main = Start("DVD")
        main.device()
        Assert.Equal(Drive("disc") & "/", FFMPEG.Form1.drive)
        ' Burning wants an empty drive: a disc in it is ejected and a blank one asked for.
        main.checkdisk()
        Assert.False(FFMPEG.Form1.check)
        AudioCd()
        main.checkdisk()
        Assert.True(FFMPEG.Form1.check)
        Assert.True(Directory.Exists(Drive("tray")))
        Assert.False(Directory.Exists(Drive("disc")))
        Assert.Equal({"Lecteur DVD | Veuillez insérer un DVD vierge"}, Ui.Shown)
        main.closes()
        Assert.True(Directory.Exists(Drive("disc")))
        ' Ripping wants a disc: an empty drive is opened and a disc asked for.
        main.ComboBox1.Text = "DVD RIP"
        Directory.Move(Drive("disc"), Drive("tray"))
        main.checkdisk()
        Assert.False(FFMPEG.Form1.check)
        Assert.Equal("Lecteur DVD | Veuillez insérer un DVD", Ui.Shown.Last())
        main.closes()
        main.tracksaudio()
        Assert.Equal("3", FFMPEG.Form1.tracks)
        Finish(main)
    End Sub
End Class
