' Handles the main window's file intake, media probing and encode monitoring. Dropped files and
' folders fill ListBox1, filtered by the extension chosen in ComboBox2, and comboxbox2 then
' rebuilds that combo's choices from the output format in ComboBox1. data and framedata run
' ffprobe and leave what they parse in shared fields (tc, the crop values, duree, entrelace, tff,
' dnxhdwidth) for later steps. start runs ffmpeg and passes each stderr line through the progress
' worker, whose handler turns it into a percentage and a remaining time based on k. comboxbox
' locks the controls and zeroes the fencode counter before a run, and start then advances that
' counter.
Imports System.ComponentModel
Imports System
Imports System.IO
Imports DevComponents.DotNetBar

Partial Public Class Form1
    Inherits Office2007Form

    ''' <summary>
    ''' Opens or closes the settings panel hosted in Form2 by switching between the form's minimum
    ''' and maximum size, and uses the button caption as the open/closed state.
    ''' </summary>
    Private Sub settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles settings.Click

        ' Ticks Form2's checkboxes when rate or inout already hold a value, so the panel reflects
        ' options chosen earlier.
        If Not Form2.rate = Nothing Then
            Form2.fps.Checked = True
        End If

        If Not Form2.inout = Nothing Then
            Form2.inandout.Checked = True
        End If

        If settings.Text = "<< Paramètres" Then
            Me.Size = Me.MinimumSize
            Form2.Visible = False
            settings.Text = "Paramètres >>"
        Else
            Me.Size = Me.MaximumSize
            Form2.MdiParent = Me
            Form2.Visible = True
            settings.Text = "<< Paramètres"
        End If

        ' Runs only when the panel has just been opened. A fixed H.264 preset is turned into the
        ' parametrable mode, and its values are pushed through Form2's own buttons. Each text is
        ' set before its button is clicked so that the click handler reads the new value. Presets
        ' are video 1400/audio 192, 8000/256, 20000/320 and 50000/320.
        If ComboBox1.Text = "H.264 (très bas débit)" And settings.Text = "<< Paramètres" Then
            ComboBox1.Text = "H.264 (paramétrable)"
            Form2.h264.Enabled = True
            Form2.Button4.Enabled = True
            Form2.Button3.Enabled = True
            Form2.Button5.Enabled = True
            Form2.vpixels.Text = "Source"
            Form2.Button4.PerformClick()
            Form2.vdebit.Text = "1400"
            Form2.Button3.PerformClick()
            Form2.vaudio.Text = "192"
            Form2.Button5.PerformClick()
        ElseIf ComboBox1.Text = "H.264 (bas débit)" And settings.Text = "<< Paramètres" Then
            ComboBox1.Text = "H.264 (paramétrable)"
            Form2.h264.Enabled = True
            Form2.Button4.Enabled = True
            Form2.Button3.Enabled = True
            Form2.Button5.Enabled = True
            Form2.vpixels.Text = "Source"
            Form2.Button4.PerformClick()
            Form2.vdebit.Text = "8000"
            Form2.Button3.PerformClick()
            Form2.vaudio.Text = "256"
            Form2.Button5.PerformClick()
        ElseIf ComboBox1.Text = "H.264 (débit standard)" And settings.Text = "<< Paramètres" Then
            ComboBox1.Text = "H.264 (paramétrable)"
            Form2.h264.Enabled = True
            Form2.Button4.Enabled = True
            Form2.Button3.Enabled = True
            Form2.Button5.Enabled = True
            Form2.vpixels.Text = "Source"
            Form2.Button4.PerformClick()
            Form2.vdebit.Text = "20000"
            Form2.Button3.PerformClick()
            Form2.vaudio.Text = "320"
            Form2.Button5.PerformClick()
        ElseIf ComboBox1.Text = "H.264 (très haut débit)" And settings.Text = "<< Paramètres" Then
            ComboBox1.Text = "H.264 (paramétrable)"
            Form2.h264.Enabled = True
            Form2.Button4.Enabled = True
            Form2.Button3.Enabled = True
            Form2.Button5.Enabled = True
            Form2.vpixels.Text = "Source"
            Form2.Button4.PerformClick()
            Form2.vdebit.Text = "50000"
            Form2.Button3.PerformClick()
            Form2.vaudio.Text = "320"
            Form2.Button5.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Accepts a drag only when it carries file paths, so other dragged data shows the no-drop
    ''' cursor.
    ''' </summary>
    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Adds dropped items to ListBox1. A path with an extension is treated as a file, and one
    ''' without is treated as a folder, whose whole tree is scanned.
    ''' </summary>
    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        Dim TheFiles() As String ' créée un tableau pour y appliquer les noms
        TheFiles = e.Data.GetData("FileDrop", False) ' récupération des infos de fichier

        For i As Integer = 0 To TheFiles.Length - 1 ' pour chaque fichiers
            Dim sFileType As String ' création d'un var FileType de type chaine de caractére
            Dim dirInfo As DirectoryInfo
            Dim filesInDir As FileInfo
            sFileType = Path.GetExtension(TheFiles(i)) ' Le type de fichier est stockée dans la variable

            If sFileType <> Nothing Then ' si un type de fichier à été éxtrait
                ' A file passes when its lower-cased extension equals the ComboBox2 choice, when
                ' the choice is "aucun", or when the filter label reads "Ext. :" or "Format :".
                ' Each of these last three accepts everything.
                If Path.GetExtension(TheFiles(i)).ToLower = ComboBox2.Text Or ComboBox2.Text = "aucun" Or filter.Text = "Ext. :" Or filter.Text = "Format :" Then
                    ListBox1.Items.Add(TheFiles(i)) ' ajout à la liste
                End If
            Else
                ' Adds the folder's own files here, because FindFiles only looks inside
                ' subfolders.
                dirInfo = New DirectoryInfo(TheFiles(i))
                For Each filesInDir In dirInfo.GetFiles
                    If Path.GetExtension(filesInDir.Name).ToLower = ComboBox2.Text Or ComboBox2.Text = "aucun" Or filter.Text = "Ext. :" Or filter.Text = "Format :" Then
                        ListBox1.Items.Add(filesInDir.FullName)
                    End If
                Next

                Dim pathFolder = TheFiles(i)
                FindFiles(pathFolder)

            End If
        Next i ' fini

        ' Rebuilds ComboBox2 now that the list may have gone from empty to filled, which changes
        ' which choice set applies.
        comboxbox2()
    End Sub

    ''' <summary>
    ''' Unlike ListBox1, no effect is reset when the data holds no files.
    ''' </summary>
    Private Sub dest_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dest.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub dest_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dest.DragDrop
        Dim TheFiles() As String
        TheFiles = e.Data.GetData("FileDrop", True)

        ' With several dropped paths, the last one ends up in dest. CheckBox3 is ticked so that
        ' the dropped destination is marked as chosen.
        For Each MyFile As String In TheFiles
            dest.Text = MyFile
            CheckBox3.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Adds matching files from every subfolder of dossier. It recurses only into subfolders that
    ''' have children of their own, which still reaches every level, because each call lists the
    ''' files of the folders one level down. The same filter rule as the drop handler applies.
    ''' </summary>
    Function FindFiles(ByVal dossier As String) As Boolean
        Dim dirInfo As New DirectoryInfo(dossier)
        For Each dir As DirectoryInfo In dirInfo.GetDirectories
            ' aller chercher les fichiers du répertoire
            For Each file As FileInfo In dir.GetFiles
                If Path.GetExtension(file.Name).ToLower = ComboBox2.Text Or ComboBox2.Text = "aucun" Or filter.Text = "Ext. :" Or filter.Text = "Format :" Then
                    ListBox1.Items.Add(file.FullName)
                End If
            Next
            If dir.GetDirectories.Length > 0 Then
                FindFiles(dir.FullName)
            End If
        Next dir
    End Function

    ''' <summary>
    ''' Puts the form in its encoding state: it shows the fencode counter at 0 and disables every
    ''' input control so that the list and options stay fixed during a run.
    ''' </summary>
    Public Function comboxbox()

        slash.Visible = True
        fencode.Visible = True
        fencode.Text = 0
        parcourir.Enabled = False
        demarrer.Enabled = False
        vider.Enabled = False
        CheckBox2.Enabled = False
        CheckBox3.Enabled = False
        ComboBox1.Enabled = False
        ComboBox2.Enabled = False
        dest.Enabled = False
        Return 0

    End Function

    ''' <summary>
    ''' Picks the ComboBox2 choices. Containers are offered for H.264 and aspect ratios for DV PAL,
    ''' both only once ListBox1 has items. Otherwise it offers the full extension filter list
    ''' defaulting to "aucun", so an empty list keeps accepting any dropped file.
    ''' </summary>
    Public Function comboxbox2()

        If ComboBox1.Text.Contains("H.264") = True And ListBox1.Items.Count > 0 Then

            ComboBox2.Items.Clear()
            ComboBox2.Items.Add(".mp4")
            ComboBox2.Items.Add(".mov")
            ComboBox2.Items.Add(".avi")
            ComboBox2.Text = ".mp4"

        ElseIf ComboBox1.Text = "DV PAL" And ListBox1.Items.Count > 0 Then

            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("16/9")
            ComboBox2.Items.Add("4/3")
            ComboBox2.Text = "16/9"

        Else

            ComboBox2.Items.Clear()
            ComboBox2.Items.Add("aucun")
            ComboBox2.Items.Add(".mp3")
            ComboBox2.Items.Add(".wav")
            ComboBox2.Items.Add(".avi")
            ComboBox2.Items.Add(".mp4")
            ComboBox2.Items.Add(".mov")
            ComboBox2.Items.Add(".mts")
            ComboBox2.Items.Add(".mpg")
            ComboBox2.Items.Add(".jpg")
            ComboBox2.Items.Add(".png")
            ComboBox2.Items.Add(".tif")
            ComboBox2.Text = "aucun"
        End If
        Return 0

    End Function

    ''' <summary>
    ''' For each selected file, runs MediaInfo twice, once for plain text and once with HTML output,
    ''' and adds a Form5 tab holding both. The progress bar advances one step per file.
    ''' </summary>
    Public Function videoinfo()
        Form5.ProgressBar1.Value = 0
        Me.Cursor = Cursors.WaitCursor
        For Each Path As String In ListBox1.SelectedItems
            ' The maximum is reassigned on every pass, but it is always the selected count, so the
            ' bar ends full.
            Form5.ProgressBar1.Maximum = ListBox1.SelectedItems.Count
            Dim name As String = System.IO.Path.GetFileName(Path)
            Dim Mediainfoconsole = ("mediainfo " + Chr(34) + Path + Chr(34))
            Dim Mediainfoconsole2 = ("mediainfo " + Chr(34) + Path + Chr(34) + " --Output=HTML")
            objinfo.StartInfo.Arguments = Mediainfoconsole
            objinfo.StartInfo.FileName = "mediainfo\MediaInfo.exe"
            objinfo.StartInfo.UseShellExecute = False
            objinfo.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            objinfo.StartInfo.RedirectStandardOutput = True
            objinfo.StartInfo.CreateNoWindow = True
            objinfo.Start()
            Dim sortieinfo As System.IO.StreamReader = objinfo.StandardOutput
            Dim ligneinfo As String = sortieinfo.ReadToEnd
            Dim infovideo As String = ligneinfo

            ' Cuts the text report so it starts at the first occurrence of the file name.
            infovideo = infovideo.Substring(infovideo.IndexOf(name))

            Dim tp As TabPage = New TabPage(name)
            Form5.TabControl1.TabPages.Add(tp)
            Dim tb As TextBox = New TextBox()
            tb.Multiline = True
            tb.ForeColor = Color.White
            tb.ScrollBars = ScrollBars.Vertical
            tb.BackColor = Color.DimGray
            tb.Size = New System.Drawing.Size(404, 303)
            tb.Location = New System.Drawing.Point(0, 0)
            tb.Text = infovideo
            tp.Controls.Add(tb)

            objinfo2.StartInfo.Arguments = Mediainfoconsole2
            objinfo2.StartInfo.FileName = "mediainfo\MediaInfo.exe"
            objinfo2.StartInfo.UseShellExecute = False
            objinfo2.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            objinfo2.StartInfo.RedirectStandardOutput = True
            objinfo2.StartInfo.CreateNoWindow = True
            objinfo2.Start()
            Dim sortieinfo2 As System.IO.StreamReader = objinfo2.StandardOutput
            Dim ligneinfo2 As String = sortieinfo2.ReadToEnd

            Dim infovideo2 As String = ligneinfo2

            Dim i As Integer
            ' Each search starts one past the previous hit, so i lands on the third "<head>" in
            ' the HTML output.
            i = infovideo2.IndexOf("<head>")
            i = infovideo2.IndexOf("<head>", i + 1)
            i = infovideo2.IndexOf("<head>", i + 1)

            Dim infovideo3 As String = infovideo2.Substring(infovideo2.IndexOf("<head>") + (i - 10))

            Dim MyWebBrowser As WebBrowser = New WebBrowser()
            MyWebBrowser.Size = New Point(404, 303)
            MyWebBrowser.Location = New Point(0, 0)
            MyWebBrowser.DocumentText = infovideo3
            tp.Controls.Add(MyWebBrowser)

            Form5.ProgressBar1.Value += 1

            Form5.Show()

        Next Path
        Me.Cursor = Cursors.Default
        Return 0

    End Function

    ''' <summary>
    ''' Probes a file with ffprobe and reads its stderr report line by line. It stores the scaling
    ''' factor tc, the crop values and the duration duree. The input argument is set only when calc
    ''' has a value and the list is not empty; otherwise the arguments from an earlier call are
    ''' reused.
    ''' </summary>
    Public Function data()
        Dim ligne As String

        If Not Form2.calc = Nothing And Not ListBox1.Items.Count = 0 Then
            Dim ffmpegconsoletail As String = ("-i " & Chr(34) & ListBox1.Items.Item(0) & Chr(34))
            objdata.StartInfo.Arguments = ffmpegconsoletail
        End If

        objdata.StartInfo.FileName = "FFMPEG\ffprobe.exe"
        objdata.StartInfo.UseShellExecute = False
        objdata.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objdata.StartInfo.RedirectStandardError = True
        objdata.StartInfo.RedirectStandardOutput = True
        objdata.StartInfo.CreateNoWindow = True

        If Form2.inout = Nothing Then
            boxencode.Text = "Analyse en cours..."
        End If

        objdata.Start()

        Do
            Dim sortiedata As System.IO.StreamReader = objdata.StandardError
            ligne = sortiedata.ReadLine
            ffmpeg.Text = ligne
            ' A null line means the stream has ended. The function returns here, so the Close call
            ' below is reached only when ReadLine gives an empty string.
            If ligne = Nothing Then
                Return 0
            End If
            If ligne.Contains("Video:") Then
                Dim resolution As String = ligne
                resolution = resolution.Substring(resolution.IndexOf("Video:"))
                ' Example line "Video: h264 (High), yuv420p, 1920x1080 [SAR 1:1 DAR 16:9]" gives
                ' the field " 1920x1080 [SAR 1:1 DAR 16:9]" at index 2. Text after the "x" and
                ' before "[" is the height, 1080.
                Dim resolution2() As String = System.Text.RegularExpressions.Regex.Split(resolution, ",(?![^(]*\))") ' commas inside "(...)" (newer ffprobe) do not split
                Dim resolution3 As String = resolution2(2).Substring((resolution2(2).IndexOf("x") + 1))
                Dim resolution4() As String = resolution3.Split("[")
                Dim facteur = "0,075"
                ' The factor is the string "0,075", converted with the current culture, so it
                ' reads as 0.075 where the comma is the decimal separator. A height of 1080 gives
                ' 81 for tc.
                Dim calc As String = CDbl(resolution4(0)) * facteur
                tc = Int(calc)
                Dim ratio As String = resolution2(2)
                Dim ratio2() As String = ratio.Split("x")
                Dim cwidth As Integer
                ' Divides the width by 1.77 when widescreen is set and by 2.39 otherwise. For
                ' width 1920 this gives 1085 or 803 after the Integer conversion rounds.
                If Not Form2.widescreen = Nothing Then
                    cwidth = ratio2(0) / 1.77
                Else
                    cwidth = ratio2(0) / 2.39
                End If
                cropwidth = cwidth
                cropheight = ratio2(0).Replace(" ", "")
                Dim croppixels2 As String = resolution4(0) - cwidth
                ' Half the difference between the height and cwidth, floored. Height 1080 with
                ' cwidth 803 gives Int(277 / 2) = 138.
                croppixels = Int(croppixels2 / 2)
            End If

            If ligne.Contains("Duration:") Then
                ' Skips "Duration" and ": ". "Duration: 00:01:23.45, start: ..." leaves
                ' "00:01:23.45, ...", which parses as 83.45 seconds once cut at the comma.
                Dim dur As String = ligne.Substring(ligne.IndexOf(":") + 2)
                If Not Form2.inout = Nothing And Form3.manuelinout = Nothing Then
                    ' With in/out points set and no manual entry, the duration comes from Form3's
                    ' hours, minutes, seconds and milliseconds. For example, 0, 1, 30 and 500 give
                    ' 90.5.
                    Dim dur_input As String = CDbl(Form3.length1) * 3600 + CDbl(Form3.length2) * 60 + CDbl(Form3.length3) + CDbl(Form3.length4) / 1000
                    duree = dur_input
                Else
                    Dim duration As String = TimeSpan.Parse(dur.Remove(dur.IndexOf(","))).TotalSeconds
                    duree = duration
                End If
            End If
        Loop Until ligne = ""
        objdata.Close()
        Return 0

    End Function

    ''' <summary>
    ''' Reads ffprobe's stdout, using whatever arguments objframe already carries. It looks for
    ''' "key=value" lines for width, interlaced_frame and top_field_first, and clears the three
    ''' fields first so that values from a previous file cannot end the search early.
    ''' </summary>
    Private Function framedata()

        entrelace = Nothing
        tff = Nothing
        dnxhdwidth = Nothing

        objframe.StartInfo.FileName = "FFMPEG\ffprobe.exe"
        objframe.StartInfo.UseShellExecute = False
        objframe.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objframe.StartInfo.RedirectStandardError = True
        objframe.StartInfo.RedirectStandardOutput = True
        objframe.StartInfo.CreateNoWindow = True

        If Form2.inout = Nothing Then
            boxencode.Text = "Analyse en cours..."
        End If

        objframe.Start()

        Dim compteur = 0

        Do
            Dim sortieframe As System.IO.StreamReader = objframe.StandardOutput
            Dim ligneframe As String = sortieframe.ReadLine
            ffmpeg.Text = ligneframe
            If ligneframe = Nothing Then
                Return 0
            End If
            If ligneframe.Contains("width") Then
                ' Each offset is the key length plus one, so it skips the key and its "=" sign.
                ' "width=1920" gives "1920".
                Dim dnxhd As String = ligneframe.Substring(ligneframe.IndexOf("width") + 6)
                dnxhdwidth = dnxhd
            End If
            If ligneframe.Contains("interlaced_frame") Then
                Dim interlace As String = ligneframe.Substring(ligneframe.IndexOf("interlaced_frame") + 17)
                entrelace = interlace
            End If
            If ligneframe.Contains("top_field_first") Then
                Dim field As String = ligneframe.Substring(ligneframe.IndexOf("top_field_first") + 16)
                tff = field
            End If

            compteur = compteur + 1

            ' And binds tighter than Or. The process is killed after 2000 lines, or once all three
            ' values are found, since later frames are not needed.
            If compteur > 2000 Or Not entrelace = Nothing And Not tff = Nothing And Not dnxhdwidth = Nothing Then
                Try : objframe.Kill() : Catch : End Try ' on ferme l'objet
            End If
        Loop Until compteur > 2000 Or Not entrelace = Nothing And Not tff = Nothing And Not dnxhdwidth = Nothing
        objframe.WaitForExit() 'on attend la fin de l'execution

        ' When the line limit is hit, the file is treated as not interlaced.
        If compteur > 2000 Then
            entrelace = 0
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Shows the message dialog only when in/out points are in use.
    ''' </summary>
    Public Function point()
        If Not Form2.inout = Nothing Then
            message.ShowDialog()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Runs ffmpeg with arguments set elsewhere and forwards each stderr line to the progress
    ''' worker for parsing. Cancel is enabled only while the process runs.
    ''' </summary>
    Public Function start()
        objProcess.StartInfo.FileName = "FFMPEG\ffmpeg.exe"
        objProcess.StartInfo.UseShellExecute = False
        objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objProcess.StartInfo.RedirectStandardError = True
        objProcess.StartInfo.RedirectStandardOutput = True
        objProcess.StartInfo.CreateNoWindow = True
        objProcess.Start()
        cancel.Enabled = True

        Do   ' Boucle pour récupérer le log en cours d'encodage
            Dim sortie2 As System.IO.StreamReader = objProcess.StandardError
            Dim ligne2 As String
            ligne2 = sortie2.ReadLine() '  variable pour le défilement des infos
            ffmpeg.Text = ligne2
            progress.ReportProgress(0, ligne2)
        Loop Until objProcess.HasExited

        objProcess.WaitForExit()

        cancel.Enabled = False
        ' DVD and Loudness & True Peak runs do not advance the per-file counter.
        If Not ComboBox1.Text = "DVD" And Not ComboBox1.Text = "Loudness & True Peak" Then
            fencode.Text = fencode.Text + 1
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Parses one ffmpeg log line. Any line that does not match the expected layout throws and is
    ''' ignored by the empty Catch, so only well-formed lines update the display.
    ''' </summary>
    Private Sub progress_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles progress.ProgressChanged
        Try
            Dim [line] As String = e.UserState.ToString()

            If [line].Contains("Duration:") Then 'on vérifie si la ligne contient le mot duration
                Dim dur As String = [line].Substring([line].IndexOf(":") + 2) 'si oui, on prend la durée qui starte après le premier : via ":" puis + 2
                If Not Form2.inout = Nothing Then
                    ' k is the total duration in seconds that the percentage and the remaining
                    ' time are measured against. It comes from the in/out entry when that is set,
                    ' and from ffmpeg's Duration line otherwise.
                    k = CDbl(Form3.length1) * 3600 + CDbl(Form3.length2) * 60 + CDbl(Form3.length3) + CDbl(Form3.length4) / 1000
                Else
                    k = TimeSpan.Parse(dur.Remove(dur.IndexOf(","))).TotalSeconds
                End If
            End If

            ' These log texts mean ffmpeg cannot handle the input. The user is told, cancelled is
            ' set so other code can see the stop, and the process is killed.
            If [line].Contains("video parameters incompatible") Or [line].Contains("Error settings option pix_fmt") Or [line].Contains("Unabled to parse option") Or [line].Contains("Error opening filters") Or [line].Contains("could not find codec parameters") Then
                MessageBox.Show("Format du fichier non géré par cette fonction", "Problème d'encodage", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
                objProcess.Kill()
                Return
            End If

            If ComboBox1.Text = "Timelapse" Then
                If [line].Contains("frame=") And ComboBox1.Text = "Timelapse" Then
                    ' In timelapse mode each listed image is one output frame. "frame=  100
                    ' fps=..." splits on "f" into "rame=  100 ", which gives 100; with 400 images
                    ' the bar shows 25%.
                    Dim parts As String() = [line].Split("f")
                    Dim entry As String
                    entry = parts(1).Replace("rame=", "")
                    ProgressBar1.Value = Int(CDbl(entry) * 100 / ListBox1.Items.Count)
                End If
            Else
                If [line].Contains("time=") Then
                    ' on a trouvé la durée courante on cherche la bonne colonne pour extraire l'information
                    Dim entry As String = [line].Substring([line].IndexOf(":") - 2)
                    ' The first colon belongs to "time=", so stepping back two characters gives
                    ' "00:00:04.00 bitrate=...". Cutting before the "b" leaves 4 seconds, and with
                    ' k = 83.45 that is 5%.
                    ProgressBar1.Value = Convert.ToInt32(TimeSpan.Parse(entry.Remove(entry.IndexOf("b") - 1)).TotalSeconds / k * 100)
                End If
            End If

            If [line].Contains("fps") Then
                ' on a trouvé fps=
                Dim part As String = [line].Substring([line].IndexOf("frame") + 6) ' continuer le parsing de la ligne
                Dim part11() As String = part.Split("f")
                ' Extraire le fps
                Dim part2 As String = [line].Substring([line].IndexOf("fps") + 4)
                Dim part3() As String = part2.Split("q")
                ' The point is swapped for a comma so the fps text converts under a culture that
                ' uses the comma as decimal separator.
                Dim value As String = part3(0).Replace(".", ",")

                Dim tps_rest As Double
                Dim dur_image As Double
                ' Assumes 25 frames per second of duration. With k = 83.45, frame 100 and 25 fps,
                ' (2086.25 - 100) / 25 = 79.45 seconds remain.
                dur_image = k * 25

                tps_rest = (dur_image - part11(0)) / value

                Dim h As String
                Dim mn As String
                Dim s As String

                ' The \ operator rounds to whole numbers before dividing, so 79.45 seconds gives 0
                ' hours and 1 minute. Below, s is 19, and the text reads "1min 19s".
                h = Int(tps_rest \ 3600) Mod 60
                mn = Int(tps_rest \ 60) Mod 60

                If h > 1 Or h = 1 Then
                    h = h & "h "
                Else
                    h = Nothing
                End If

                If mn > 1 Or mn = 1 Then
                    mn = mn & "min "
                Else
                    mn = Nothing
                End If

                s = Int(tps_rest) Mod 60

                If s < 0 Then
                    s = Nothing
                Else
                    s = s & "s"
                End If

                If Not ComboBox1.Text = "Timelapse" Then
                    tempsrestant.Visible = True
                    tempsrestant.Text = "Temps restant : " & h & mn & s
                End If

                ' The window title shows the current percentage and nom.
                Me.Text = ProgressBar1.Value & "% - " & nom

            End If
        Catch
        End Try

    End Sub

End Class
