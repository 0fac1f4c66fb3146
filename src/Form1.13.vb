' Drives external command-line tools for disc and web work and turns their console output into
' progress, remaining-time and status text on the form. Each routine sets up one of the shared
' Process objects (objburn, objrip, objripcd, objdvd, objweb, objlufs), starts it and reads its
' redirected output line by line, mirroring every line into the ffmpeg text box. State passes
' between routines through shared fields: device fills disk and drive for open, closes,
' tracksaudio and checkdisk, and tracksaudio fills tracks for ripaudio. dloadtitle,
' dloadtitlecomplete and dload must run in that order because each relies on fields the previous
' one set. termine resets the controls according to the cancelled, burncancel and cancelftp flags.
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports System.Text
Imports System
Imports System.IO
Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Gestion Burn / Rip"

    '                                                                                                                  
    ' Gestion des commandes Burn & Rip                                                                    
    '                                                                                                                 
    '-------------------------------------------------------------------------------------------------------------------

    Function device()

        ' Both are cleared first because the loop below stops only once a DVD line has filled both
        ' of them.
        disk = Nothing
        drive = Nothing
        ' Asks the burner tool to list its devices on standard output, which is redirected so it
        ' can be parsed here.
        objburn.StartInfo.Arguments = "-listdevice"
        objburn.StartInfo.FileName = "cdburner\cdbxpcmd.exe"
        objburn.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objburn.StartInfo.CreateNoWindow() = True
        objburn.StartInfo.UseShellExecute() = False
        objburn.StartInfo.RedirectStandardOutput = True
        objburn.Start()

        Do

            Dim Reader As StreamReader = objburn.StandardOutput
            Dim Line As String
            Line = Reader.ReadLine
            ffmpeg.Text = Line
            ' End of output with no DVD line leaves disk and drive Nothing, and the function
            ' returns without waiting for the process.
            If Line = Nothing Then
                Return 0
            End If
            ' For a line such as "1: SOME DVD (D:)", the text before the first colon gives disk =
            ' "1" and the text after "(" with ")" removed gives drive = "D:".
            If Line.Contains("DVD") Or Line.Contains("dvd") Then

                Dim tableau() As String
                Dim tableau1() As String
                tableau = Line.Split(":")
                disk = tableau(0)
                tableau1 = Line.Split("(")
                drive = tableau1(1).Replace(")", "")

            End If
        Loop Until disk <> Nothing And drive <> Nothing

        objburn.WaitForExit()
        Return 0
    End Function

    Function open()

        ' Uses the device id that device stored in disk; output is not redirected, so nothing is
        ' parsed and the call simply blocks until the tray has opened.
        objburn.StartInfo.Arguments = "-eject -device:" + disk + ""
        objburn.StartInfo.FileName = "cdburner\cdbxpcmd.exe"
        objburn.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objburn.StartInfo.CreateNoWindow() = True
        objburn.Start()
        ' cancel is enabled only while the tool runs.
        cancel.Enabled = True
        objburn.WaitForExit()
        cancel.Enabled = False

        Return 0
    End Function

    Function closes()

        ' Returns without doing anything while no device has been found, so the load command is
        ' never built around an empty device id.
        If disk = Nothing Then
            Return 0
        Else
            objburn.StartInfo.Arguments = "-load -device:" + disk + ""
            objburn.StartInfo.FileName = "cdburner\cdbxpcmd.exe"
            objburn.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            objburn.StartInfo.CreateNoWindow() = True
            objburn.Start()
            cancel.Enabled = True
            objburn.WaitForExit()
            cancel.Enabled = False
            Return 0
        End If


    End Function

    Function ripdvd()

        ' Arguments are not set here, so the caller must have put them on objrip beforehand.
        objrip.StartInfo.FileName = "HandBrake\HandBrakeCLI.exe"
        objrip.StartInfo.UseShellExecute() = False
        objrip.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objrip.StartInfo.RedirectStandardOutput = True
        objrip.StartInfo.CreateNoWindow() = True
        objrip.Start()
        cancel.Enabled = True

        Do

            Dim Reader As StreamReader = objrip.StandardOutput
            Dim Line As String
            Line = Reader.ReadLine
            ffmpeg.Text = Line

            ' The muxing message is taken as completion: the bar is forced to 100 and the function
            ' returns at once, without the WaitForExit and cleanup at the end of the loop.
            If Line.Contains("Muxing: this may take awhile...") Then
                ProgressBar1.Value = 100
                Me.Text = ProgressBar1.Value & "% - " & nom
                Return 0
            Else
                If Line.Contains("Searching") = False Then

                    ' For a line such as "Encoding: task 1 of 1, 45.67 % (...)", the text after
                    ' the first comma loses "%" and its part before "." is " 45", which is numeric
                    ' and sets the bar to 45.
                    If Line.Contains("Encoding:") Then
                        Dim texte As String
                        Dim tableau0() As String
                        Dim tableau() As String
                        texte = Line
                        tableau = texte.Split(",")
                        texte = tableau(1).Replace("%", "")
                        tableau0 = texte.Split(".")

                        ' The IsNumeric check keeps a non-numeric fragment from being assigned to
                        ' the progress bar.
                        Dim resultat As Boolean = IsNumeric(tableau0(0))

                        If resultat = True Then
                            ProgressBar1.Value = tableau0(0)
                            Me.Text = ProgressBar1.Value & "% - " & nom
                        End If

                    End If

                    If Line.Contains("ETA") Then
                        Dim heures As String
                        Dim minutes As String
                        Dim texte As String
                        Dim temps As String
                        Dim tableau() As String
                        Dim tableau0() As String

                        texte = Line
                        ' Splitting on capital "E" makes the first piece the empty text before
                        ' "Encoding" and the third the text after "E" of "ETA". For "... ETA
                        ' 00h12m34s)" the third piece becomes " 00:12:34s" once "TA", ")", "h" and
                        ' "m" are replaced.
                        tableau = texte.Split("E")
                        temps = tableau(2).Replace("TA", "").Replace(")", "").Replace("h", ":").Replace("m", ":")

                        tableau0 = temps.Split(":")

                        ' With " 00", "12" and "34s", the hours are dropped and the label reads
                        ' "Temps restant : 12min 34s"; minutes are dropped only when both hours
                        ' and minutes contain "00".
                        If tableau0(0).Contains("00") Then
                            heures = Nothing
                        Else
                            heures = tableau0(0) & "h "
                        End If

                        If tableau0(1).Contains("00") And tableau0(0).Contains("00") Then
                            minutes = Nothing
                        Else
                            minutes = tableau0(1) & "min "
                        End If

                        Me.tempsrestant.Visible = True
                        Me.tempsrestant.Text = "Temps restant : " & heures & minutes & tableau0(2)
                    End If

                End If
            End If

        Loop Until objrip.HasExited = True
        objrip.WaitForExit()
        objrip.Close()
        Me.cancel.Enabled = False
        Return 0
    End Function

    Function tracksaudio()
        ' tracks is cleared so that the loop waits for a fresh track count from this disc.
        tracks = Nothing
        ' The track listing arrives on standard error, which is why that stream is redirected and
        ' read instead of standard output.
        objripcd.StartInfo.Arguments = "-J -no-infofile " + drive
        objripcd.StartInfo.FileName = "cdda2wav\cdda2wav.exe"
        objripcd.StartInfo.UseShellExecute() = False
        objripcd.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objripcd.StartInfo.RedirectStandardError = True
        objripcd.StartInfo.CreateNoWindow() = True
        objripcd.Start()
        cancel.Enabled = True
        Do
            Dim oh As StreamReader = objripcd.StandardError
            Dim lignes As String
            lignes = oh.ReadLine
            ffmpeg.Text = lignes

            ' In a line such as "x: tracks: 12, ..." the third colon-separated piece is " 12,
            ' ...", and its text before the comma, " 12", becomes tracks.
            If lignes.Contains("tracks:") Then
                Dim tableau() As String
                Dim tableau3() As String
                tableau = lignes.Split(":")
                tableau3 = tableau(2).Split(",")
                tracks = tableau3(0)

            End If
        Loop Until tracks <> Nothing
        ' The process is killed as soon as the count is known, since nothing more is read from it.
        objripcd.Kill()
        objripcd.WaitForExit()
        Me.cancel.Enabled = False
        Return 0
    End Function

    Function ripaudio()

        ' Restarts objripcd with the StartInfo already on it, so the arguments for the actual rip
        ' must be set on it before this call.
        objripcd.Start()

        Me.cancel.Enabled = True
        Dim lignes As String
        Do

            Dim oh As StreamReader = objripcd.StandardError

            lignes = oh.ReadLine
            ffmpeg.Text = lignes
            ' A line such as "45%" gives "45" before the percent sign, which sets the progress bar
            ' directly.
            If lignes.Contains("%") Then
                Dim tableau() As String
                Dim tableau3 As String
                tableau = lignes.Split("%")
                tableau3 = Int(tableau(0) / tracks)
                ProgressBar1.Value = tableau(0)
                ' When a track reaches 100 the status box names a track file built from drive and
                ' a two-digit number, with a leading zero below 10.
                If tableau(0) = 100 Then
                    Dim Count = 1
                    Dim nombre As String
                    Count = Count + 1
                    If Count < 10 Then
                        nombre = "0" & Count
                    Else
                        nombre = Count
                    End If
                    boxencode.Text = "En cours : " & drive & "Titre_" & nombre & ".wav"

                End If

                Me.Text = ProgressBar1.Value & "% - " & nom
            End If

        Loop Until lignes.Contains("successfully") Or cancelled = True

        objripcd.WaitForExit()
        Me.cancel.Enabled = False
        Return 0
    End Function

    Function checkdisk()

        ' Directory.Exists on the drive root is true when the drive has a readable disc in it;
        ' check records that result.
        If Directory.Exists(drive) Then
            check = True

            ' For burning a DVD a readable disc is not blank, so the tray is opened and a blank
            ' disc requested.
            If Me.ComboBox1.Text = "DVD" Then
                open()
                MessageBox.Show("Veuillez insérer un DVD vierge", "Lecteur DVD", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            check = False
            ' For ripping, a drive with no readable disc is opened and the user is asked to insert
            ' a DVD.
            If Me.ComboBox1.Text = "DVD RIP" Then
                open()
                MessageBox.Show("Veuillez insérer un DVD", "Lecteur DVD", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
        Return 0

    End Function

    Function dvdauthor()

        objdvd.StartInfo.FileName = "dvdauthor\dvdauthor.exe"
        objdvd.StartInfo.UseShellExecute() = False
        objdvd.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objdvd.StartInfo.CreateNoWindow() = True
        objdvd.StartInfo.RedirectStandardError = True
        ' The bar and title are reset before starting because progress is reported only from lines
        ' that contain a percent sign.
        ProgressBar1.Value = 0
        Me.Text = nom

        objdvd.Start()
        cancel.Enabled = True
        Do

            Dim Reader As StreamReader = objdvd.StandardError
            Dim Line As String
            Line = Reader.ReadLine
            ffmpeg.Text = Line

            If Line.Contains("%") Then
                Dim tableau4() As String
                Dim pourcentage As String
                ' For a line ending "..., 12%)", the second comma-separated piece with ")" and "%"
                ' removed is " 12", which sets the bar and the title.
                tableau4 = Line.Split(",")
                pourcentage = tableau4(1).Replace(")", "").Replace("%", "")
                ProgressBar1.Value = pourcentage
                Me.Text = pourcentage & "% - " & nom
            Else

            End If

        Loop Until objdvd.HasExited = True
        objdvd.WaitForExit()
        cancel.Enabled = False
        Return 0
    End Function

    Function burndvd()

        ' Reset first, so only an error line seen during this burn marks it as failed.
        burncancel = False
        ' Only the executable and stream settings are set here; the burn arguments must already be
        ' on objburn.
        objburn.StartInfo.FileName = "cdburner\cdbxpcmd.exe"
        objburn.StartInfo.UseShellExecute() = False
        objburn.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objburn.StartInfo.CreateNoWindow() = True
        objburn.StartInfo.RedirectStandardOutput = True
        objburn.Start()
        ProgressBar1.Value = 0
        Me.Text = "0% - " & nom

        boxencode.Text = "GRAVURE EN COURS"

        Do

            Dim Reader As StreamReader = objburn.StandardOutput
            Dim Line As String
            Line = Reader.ReadLine
            ffmpeg.Text = Line
            ' The Nothing check comes first because a Nothing line would fail on Contains; an
            ' error line marks the burn failed but reading continues to the end of output.
            If Line IsNot Nothing AndAlso Line.Contains("error") Then
                MessageBox.Show("La gravure a échouée", "Erreur de gravure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                burncancel = True
            End If

            ' A Nothing line marks the end of the tool's output, so the loop ends there as well as
            ' on process exit.
            If Line = Nothing Then
                Exit Do
            Else
                If Line.Contains("%") Then
                    Dim tableau() As String
                    tableau = Line.Split("%")
                    ProgressBar1.Value = tableau(0)
                    Me.Text = tableau(0) & "% - " & nom
                    ' At 100% the tool is still finalising the disc, which the status box reports
                    ' until the output ends.
                    If tableau(0) = 100 Then
                        boxencode.Text = "Finalisation du disque..."
                    End If
                Else

                End If
            End If

        Loop Until objburn.HasExited = True
        objburn.WaitForExit()
        If burncancel = True Then
            boxencode.Text = "Gravure échouée"
        Else
            boxencode.Text = "Gravure terminée"
            ' The completed-jobs counter in fencode is increased only for a burn that saw no error
            ' line.
            fencode.Text = fencode.Text + 1
        End If

        ' The tray is opened after every burn, whether it succeeded or failed.
        open()
        Return 0
    End Function

    Function dloadtitle()

        ' StartInfo set here is reused unchanged by dloadtitlecomplete and dload, which only call
        ' Start again.
        objweb.StartInfo.FileName = "youtubedl\youtube-dl.exe"
        objweb.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objweb.StartInfo.RedirectStandardOutput = True
        objweb.StartInfo.RedirectStandardError = True
        objweb.StartInfo.UseShellExecute() = False
        objweb.StartInfo.CreateNoWindow() = True
        objweb.Start()
        ProgressBar1.Value = 0
        boxencode.Text = "Récupération du titre de la vidéo"
        ' Standard error is read first to catch failures; each recognised error sets cancelled,
        ' which the later download routines check before reading anything.
        Do
            Dim Reader As StreamReader = objweb.StandardError
            Dim Line As String
            Line = Reader.ReadLine

            If Line = Nothing Then

            Else
                If Line.Contains("requested format not available") Then
                    MessageBox.Show("La qualité choisie n'est pas disponible", "Erreur de téléchargement", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Do
                Else
                    If Line.Contains("Not Found") Or Line.Contains("Invalid URL") Then
                        MessageBox.Show("URL invalide", "Erreur de téléchargement", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cancelled = True
                        Exit Do
                    Else
                        If Line.Contains("bad username or password") Then
                            Dim result As String = MessageBox.Show("Voulez-vous continuer ?", "Compte non valide", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                            ' A result of 7 is the No button of the standard DialogResult
                            ' enumeration, which cancels; Yes continues the loop.
                            If result = 7 Then
                                cancelled = True
                                Exit Do
                            Else

                            End If
                        Else

                        End If
                    End If
                End If
            End If
        Loop Until objweb.HasExited
        ' Standard output is read only after the error stream has ended, and only when nothing
        ' cancelled the run.
        If cancelled = True Then
        Else
            Do
                Dim Reader As StreamReader = objweb.StandardOutput
                Dim Line As String
                Line = Reader.ReadLine
                ffmpeg.Text = Line

                If cancelled = True Then
                    Exit Do
                Else
                    If Line = Nothing Then
                    Else
                        ' Path.GetExtension of the first non-empty output line becomes webnameext,
                        ' which ends the loop and is appended to the title by dloadtitlecomplete.
                        webnameext = Path.GetExtension(Line)
                    End If
                End If

            Loop Until webnameext <> Nothing
        End If
        objweb.WaitForExit()
        Return 0

    End Function

    ''' <summary>
    ''' Must follow dloadtitle, since it appends the webnameext found there to the first non-empty
    ''' output line to form webname.
    ''' </summary>
    Function dloadtitlecomplete()

        objweb.Start()

        ' When cancelled is set nothing is read, but the started process is still waited for
        ' below.
        If cancelled = True Then
        Else

            Do
                Dim Reader As StreamReader = objweb.StandardOutput
                Dim Line As String
                Line = Reader.ReadLine

                If Line = Nothing Then
                Else
                    webname = Line & webnameext
                End If

            Loop Until webname <> Nothing
        End If

        objweb.WaitForExit()

        Return 0

    End Function

    Function dload()

        objweb.Start()
        cancel.Enabled = True

        ProgressBar1.Value = 0

        boxencode.Text = "En cours de téléchargement"

        If cancelled = True Then

        Else

            Do
                Dim Reader As StreamReader = objweb.StandardOutput
                Dim Line As String
                Dim pourcentage As Integer
                Line = Reader.ReadLine
                ffmpeg.Text = Line

                If Line = Nothing Then

                Else
                    If Line.Contains("ETA") Then
                        Dim heures As String
                        Dim texte As String
                        Dim temps As String
                        Dim tableau() As String
                        Dim tableau0() As String
                        Dim tableau1() As String
                        ' For "[download]  45.3% of 10.00MiB at 1.00MiB/s ETA 01:23", the part
                        ' before "%" becomes "  45,3" once "[download]" is removed and "." becomes
                        ' ","; this converts to an Integer for the bar under a culture whose
                        ' decimal separator is the comma.
                        tableau = Line.Split("%")
                        pourcentage = tableau(0).Replace("[download]", "").Replace(".", ",")

                        ProgressBar1.Value = pourcentage
                        Me.Text = pourcentage & "% - " & nom

                        texte = Line
                        ' Splitting on "E" leaves "TA 01:23" as the second piece; its two colon
                        ' parts give " 01" and "23", shown as "Temps restant :  01min 23s", and
                        ' the minutes are dropped when the first part contains "00".
                        tableau0 = texte.Split("E")
                        temps = tableau0(1)
                        tableau1 = temps.Split(":")
                        Me.tempsrestant.Visible = True
                        If tableau1(0).Contains("00") Then
                            heures = Nothing
                        Else
                            heures = tableau1(0).Replace("TA", "") & "min "

                        End If

                        Me.tempsrestant.Text = "Temps restant : " & heures & tableau1(1) & "s"

                    End If
                End If
            Loop Until objweb.HasExited = True

        End If

        objweb.WaitForExit()
        cancel.Enabled = False

        Return 0

    End Function

    Function analyse()

        ' Both results are cleared so that output without an "ALBUM" line leaves them Nothing
        ' rather than showing values from an earlier file.
        analysedbfs = Nothing
        analyselufs = Nothing
        objlufs.StartInfo.FileName = "r128\r128gain.exe"
        objlufs.StartInfo.UseShellExecute() = False
        objlufs.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        objlufs.StartInfo.RedirectStandardOutput = True
        objlufs.StartInfo.CreateNoWindow() = True

        objlufs.Start()
        cancel.Enabled = True

        ' ReadToEnd takes the whole output before WaitForExit, so the process cannot block on a
        ' full output pipe.
        Dim value As String = objlufs.StandardOutput.ReadToEnd

        Dim tableau() As String
        Dim tableau2() As String
        Dim tableau3() As String

        If value.Contains("ALBUM") Then
            Dim lufs As String
            Dim texte As String
            ' The text starts one character before "ALBUM" with "done." removed; the second
            ' colon-separated piece up to its first comma is the loudness, and the fourth up to
            ' its first ")" is the true peak.
            texte = value.Substring(value.IndexOf("ALBUM") - 1).Replace("done.", "")
            tableau = texte.Split(":")
            lufs = tableau(1)
            tableau2 = lufs.Split(",")

            Dim dbfs As String
            dbfs = tableau(3)
            tableau3 = dbfs.Split(")")
            ProgressBar2.Hide()
            analyselufs = "Loudness : " & tableau2(0)
            analysedbfs = "True Peak : " & tableau3(0)
        End If


        objlufs.WaitForExit()
        ' fencode counts finished jobs and is increased for every analysis, whether or not an
        ' "ALBUM" line was found.
        fencode.Text = fencode.Text + 1
        cancel.Enabled = False
        Return 0
    End Function

    Function termine()

        ' An FTP cancel is checked first and also sets cancelled, so the job-counter branch below
        ' is not entered for it.
        If cancelftp = True Then
            cancelled = True
            Me.Text = nom
            tempsrestant.Visible = False

            parcourir.Enabled = True
            demarrer.Enabled = True
            vider.Enabled = True
            ComboBox1.Enabled = True
            dest.Enabled = True
            ProgressBar1.Value = 0

            boxencode.ForeColor = Color.Firebrick
            boxencode.Text = "Envoi annulé"
        Else

            If cancelled = True Or burncancel = True Then


                Me.Text = nom
                ' A failed burn never increased fencode, so only a cancelled encode takes one off;
                ' a counter that drops to -1 is set back to 0.
                If burncancel = True Then

                Else
                    fencode.Text = fencode.Text - 1
                End If

                If fencode.Text = -1 Then
                    fencode.Text = 0
                End If

                tempsrestant.Visible = False
                parcourir.Enabled = True
                demarrer.Enabled = True
                vider.Enabled = True
                ComboBox1.Enabled = True
                dest.Enabled = True
                ProgressBar1.Value = 0

                boxencode.ForeColor = Color.Firebrick
                ' A failed burn keeps the "Gravure échouée" text already written by burndvd.
                If burncancel = True Then

                Else
                    boxencode.Text = "Encodage annulé"
                End If

            Else
                ' Success plays the alert sound and re-enables the controls that were disabled
                ' while the job ran.
                If cancelled = False Then

                    Me.Text = "100% - " & nom
                    ProgressBar1.Value = 100

                    boxencode.ForeColor = Color.Firebrick
                    tempsrestant.Visible = False
                    parcourir.Enabled = True
                    demarrer.Enabled = True
                    vider.Enabled = True
                    ComboBox1.Enabled = True
                    dest.Enabled = True
                    My.Computer.Audio.Play(My.Resources.newalert, AudioPlayMode.Background)
                Else

                End If

            End If
        End If

        ' Runs after every branch: cancel is disabled and the interlacing fields entrelace and tff
        ' are cleared for the next job.
        cancel.Enabled = False
        entrelace = Nothing
        tff = Nothing

        ' Unless CheckBox3 is checked, the destination returns to "same as source", except for the
        ' web and CD RIP modes.
        If CheckBox3.Checked = False Then
            If Me.ComboBox1.Text = "Web vidéo" Or Me.ComboBox1.Text = "CD RIP" Then
            Else
                dest.Text = "Identique à la source"
            End If
        Else
        End If

        If Me.ComboBox1.Text.Contains("H.264") Then
            ComboBox2.Enabled = True
        Else
            ComboBox2.Enabled = False
        End If

        ' The option checkboxes are enabled according to the selected mode: neither for the
        ' analysis and DVD modes, only CheckBox3 for web video, and both otherwise.
        If Me.ComboBox1.Text = "Loudness & True Peak" Or Me.ComboBox1.Text = "DVD" Or Me.ComboBox1.Text = "DVD RIP" Then
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
        Else
            If Me.ComboBox1.Text = "Web vidéo" Then
                CheckBox2.Enabled = False
                CheckBox3.Enabled = True
            Else
                CheckBox2.Enabled = True
                CheckBox3.Enabled = True
            End If
        End If

        Return 0
    End Function

    Private Sub ffmpegshow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ffmpegshow.Click

        ' Toggles between the raw tool log in ffmpeg and the progress bars; the checked state
        ' tracks which one is shown.
        If ffmpegshow.Checked = False Then
            ffmpeg.Visible = True
            ffmpegshow.Checked = True
            ProgressBar1.Visible = False
            ProgressBar2.Visible = False

        Else
            If ffmpegshow.Checked = True Then
                ffmpeg.Visible = False
                ffmpegshow.Checked = False
                ProgressBar1.Visible = True
                ' HasExited throws when no process has been started on the object, so each check
                ' is wrapped in Try and ProgressBar2 returns only while objlufs or objdvd is still
                ' running.
                Try
                    If objlufs.HasExited = False Then
                        ProgressBar2.Visible = True
                    End If

                Catch
                End Try

                Try
                    If objdvd.HasExited = False Then
                        ProgressBar2.Visible = True
                    End If

                Catch
                End Try


            End If
        End If

    End Sub


#End Region

End Class
