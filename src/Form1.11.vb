' Runs three background jobs: ripping a DVD title to an MP4 file, ripping audio CD tracks to WAV
' files, and downloading a web video with optional MP3 or WAV conversion. It can then send the
' result to an FTP server. Each DoWork handler builds a command line for a process object, calls a
' helper, and checks the shared cancelled flag after each step, deleting partial output when it is
' set. CD and web jobs write into a hidden temp subfolder of the destination and move finished
' files out before deleting it. For FTP, the worker stores the path in uploadfile, calls upload()
' and polls every 100 ms until the upload completion handler clears uploadfile.
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Threading.Thread
Imports System.Net.FtpWebRequest
Imports System.Windows.Forms.MessageBox
Imports System.Array
Imports System.Net.Mail

Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "CD / DVD / youtube"

    Private Sub rip_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles rip.DoWork

        ' Disabling the cross-thread check lets this background handler set control properties
        ' such as boxencode.Text directly; each DoWork handler here starts the same way.
        Form.CheckForIllegalCrossThreadCalls = False
        boxencode.ForeColor = Color.DarkGray
        boxencode.Text = "Vérification du disque"

        'mci device
        device()
        ' Repeats closes() and checkdisk() until the shared check flag becomes True; cancelled is
        ' examined only after the loop, so a cancel alone does not leave it.
        Do
            closes()
            checkdisk()
        Loop Until check = True
        If cancelled = True Then Exit Sub
        ComboBox1.Enabled = False
        demarrer.Enabled = False

        'récup du path du dvd
        Dim drik As String = drive
        ' The source is VIDEO_TS appended directly to drive, so drive must already end with a path
        ' separator.
        Dim dvd As String = drive & "VIDEO_TS"

        'lancement du rip
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.ShowHelp = True
        SaveFileDialog1.InitialDirectory = "C:\Documents and settings\%username%\Bureau"
        SaveFileDialog1.Title = "Sauvegarde fichier"
        SaveFileDialog1.Filter = "Tous les fichiers|*.*"
        Dim out, bar As String
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The .mp4 suffix is added to whatever name the dialog returns, so typing "film"
            ' yields "film.mp4"; closing the dialog sets cancelled so no success text is shown
            ' later.
            out = SaveFileDialog1.FileName & ".mp4"
        Else
            cancelled = True
            Exit Sub
        End If

        Dim outname As String
        outname = out
        ' Answering No cancels the job before anything is written; Yes leaves the existing file
        ' for the encoder to overwrite.
        If System.IO.File.Exists(out) Then
            Dim rep As MsgBoxResult = (MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & outname & " existe déjà", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation))
            If rep = DialogResult.No Then
                cancelled = True
                Exit Sub
            ElseIf rep = DialogResult.Yes Then
                cancelled = False
            End If
        End If
        Dim byframe1 As String
        ' Folds the four start fields into one frame count: for example 1, 2, 3 and 40 give 90000
        ' + 3000 + 75 + 1 = 93076. The next sum does the same for the length fields.
        byframe1 = (Form3.start1 * 90000) + (Form3.start2 * 1500) + (Form3.start3 * 25) + (Form3.start4 / 40)
        Dim byframe2 As String
        byframe2 = (Form3.length1 * 90000) + (Form3.length2 * 1500) + (Form3.length3 * 25) + (Form3.length4 / 40)
        ' A start frame is passed only when every start field differs from Nothing, and a stop
        ' frame only when all length fields do too; otherwise bar stays Nothing and adds nothing
        ' to the arguments.
        If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
            bar = " --start-at frame:" & byframe1 & " --stop-at frame:" & byframe2 & ""
        ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
            bar = " --start-at frame:" & byframe1 & ""
        Else
            bar = Nothing
        End If
        Dim argum As String
        ' dvd and out are quoted so paths with spaces survive, while bar is appended unquoted
        ' because it already begins with a space.
        argum = "-i " & ControlChars.Quote & dvd & ControlChars.Quote & " --deinterlace=0:-1:0 -t 1 -e x264 -b 20000 -f mp4 -E copy:aac -o " & ControlChars.Quote & out & ControlChars.Quote & bar
        'lancement du rip
        point()
        objrip.StartInfo.Arguments = argum
        boxencode.Text = "DVD en cours : " & drik
        ' Whether ripdvd returns with cancelled set or throws, the partial MP4 at out is deleted;
        ' a throw also sets cancelled so the FTP step below is skipped.
        Try
            ripdvd()
            'vérification actions post process
            If cancelled = True Then
                'annulation
                My.Computer.FileSystem.DeleteFile(out)
                Exit Sub
            End If
        Catch
            'erreur
            My.Computer.FileSystem.DeleteFile(out)
            cancelled = True
            MessageBox.Show("Problème de récupération", "Erreur DVD", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

        ' Uploading needs a configured FTP address and an uncancelled rip; the worker then waits
        ' here until the upload completion handler sets uploadfile back to Nothing.
        If Form7.FTP <> Nothing And cancelled = False Then
            uploadfile = out
            upload()
            Do
                Sleep(100)
            Loop Until uploadfile = Nothing
        End If
    End Sub

    Private Sub rip_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles rip.RunWorkerCompleted
        termine()
        ' cancelftp is tested too, so a failed or cancelled upload does not end with the success
        ' message.
        If cancelled = False And cancelftp = False Then boxencode.Text = "Récupération du DVD terminé !"
    End Sub

    Private Sub ripcd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ripcd.DoWork

        Form.CheckForIllegalCrossThreadCalls = False
        boxencode.ForeColor = Color.DarkGray
        boxencode.Text = "Vérification du disque"

        'mci device
        device()
        Do
            closes()
            checkdisk()
        Loop Until check = True
        If cancelled = True Then Exit Sub

        'création d'un dossier temp 
        Dim DirPath As String
        DirPath = dest.Text
        ' Create the directory object.
        Dim InfoDir1 As New DirectoryInfo(DirPath)
        ' Tracks are first written into a hidden temp subfolder of the destination and moved out
        ' only after each rip returns.
        InfoDir1.CreateSubdirectory("temp")
        Dim tempPath As String
        tempPath = DirPath & "\temp\"
        ' Create the directory object.
        Dim InfoTemp As New DirectoryInfo(tempPath)
        InfoTemp.Attributes = FileAttributes.Hidden

        'vérification In Out
        Dim name As String
        name = Form3.index
        Dim bartitle As String
        ' In/Out mode applies only when Form2.inout is set; start and length are then turned into
        ' offset and duration values for the ripper.
        If Form2.inout <> Nothing Then
            Dim titlestart As String
            ' Only the start is multiplied by 75 after summing seconds: start fields 0, 1, 2, 0
            ' give 62 × 75 = 4650, while length fields 0, 3, 0, 0 give just 180. Int drops any
            ' fraction from the fourth field.
            titlestart = (Int(((Form3.start1 * 3600) + (Form3.start2 * 60) + Form3.start3 + (Form3.start4 / 25)) * 75))
            Dim titlelength As String
            titlelength = (Int((Form3.length1 * 3600) + (Form3.length2 * 60) + Form3.length3 + (Form3.length4 / 25)))
            ' Same rule as the DVD range: the offset needs all four start fields set, the duration
            ' needs the length fields as well; otherwise bartitle is a single space so the
            ' argument string stays well separated.
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                bartitle = " -o " & titlestart & " -d " & titlelength & " "
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                bartitle = " -o " & titlestart & " "
            Else
                bartitle = " "
            End If
        Else
            bartitle = " "
        End If

        Try
            'mci créations pistes
            tracksaudio()

            Dim index As Integer
            index = 0
            Dim pistes As Integer
            ' index counts up from 1 while pistes counts down from tracks for the remaining label:
            ' with tracks = 3 the passes show 3, 2 and 1 remaining for tracks 1, 2 and 3.
            pistes = (tracks + 1)
            Dim Indexstr, pistesstr As String
            Do
                index = (index + 1)
                pistes = (pistes - 1)
                Indexstr = index
                pistesstr = pistes
                Dim bar As String
                'nom de la piste
                If Form2.inout <> Nothing Then
                    Indexstr = name
                    ' Numbers below 10 get a leading zero, so track 7 becomes Titre_07.wav and
                    ' track 12 Titre_12.wav; in In/Out mode the test reads Form3.index, not the
                    ' loop counter.
                    If Form3.index < 10 Then
                        boxencode.Text = "En cours : " & drive & "Titre_0" & name & ".wav"
                        bar = " Titre_0" & name & ".wav"
                    Else
                        boxencode.Text = "En cours : " & drive & "Titre_" & name & ".wav"
                        bar = " Titre_" & name & ".wav"
                    End If
                Else
                    tempsrestant.Visible = True
                    tempsrestant.Text = "Titre(s) restant(s) : " & pistesstr & " sur " & tracks
                    If index < 10 Then
                        boxencode.Text = "En cours : " & drive & "Titre_0" & Indexstr & ".wav"
                        bar = " Titre_0" & Indexstr & ".wav"
                    Else
                        boxencode.Text = "En cours : " & drive & "Titre_" & Indexstr & ".wav"
                        bar = " Titre_" & Indexstr & ".wav"
                    End If
                End If

                'vérification fichier existant
                If System.IO.File.Exists(dest.Text & "\" & bar) Then
                    Dim rep As MsgBoxResult = (MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & bar & " existe déjà", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation))
                    ' No removes the temp folder and cancels the whole job, including tracks not
                    ' yet ripped; Yes deletes the existing file before ripping.
                    If rep = DialogResult.No Then
                        My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                        cancelled = True
                        Exit Sub
                    ElseIf rep = DialogResult.Yes Then
                        My.Computer.FileSystem.DeleteFile(dest.Text & "\" & bar)
                        cancelled = False
                    End If
                End If

                'lancement du rip
                point()
                ' bar is trimmed here because it begins with a space; the output path points into
                ' the temp folder and disk selects the device.
                objripcd.StartInfo.Arguments = "-H" & " " & "-t " & Indexstr & bartitle & ControlChars.Quote & tempPath & Trim(bar) & ControlChars.Quote & " -max -no-infofile -device " & disk
                ripaudio()
                'vérification actions post process
                If cancelled = True Then
                    'annulation
                    Exit Do
                End If
                'déplacement vers le dossier de destination
                Dim dir As DirectoryInfo = New DirectoryInfo(tempPath)
                Dim di As FileInfo
                For Each di In dir.GetFiles()
                    File.Move(di.FullName, Path.Combine(DirPath, di.Name))
                Next di
            Loop Until index = tracks Or Form2.inout <> Nothing


            'effacement du dossier temp
            My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)

        Catch
            'erreur
            cancelled = True
            MessageBox.Show("Problème de récupération", "Erreur CD", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            Exit Sub
        End Try
    End Sub

    Private Sub ripcd_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ripcd.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Récupération du CD terminé !"
        End If
    End Sub

    Private Sub youtube_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles youtube.DoWork
        Form.CheckForIllegalCrossThreadCalls = False
        boxencode.ForeColor = Color.DarkGray

        'lancement de la boite de chargement
        Form6.ShowDialog()
        If Form6.buttonweb <> 1 Then
            uploadfile = Nothing
            cancelled = True
            Exit Sub
        End If

        'téléchargement de la vidéo web
        'titre du fichier
        webnameext = Nothing
        webname = Nothing
        ' This title run uses the same bandwith and account options as the download itself, plus
        ' --get-filename.
        objweb.StartInfo.Arguments = "" & Form6.bandwith & ControlChars.Quote & Form6.webvideo & ControlChars.Quote & " --get-filename" & Form6.account & ""
        dloadtitle()
        'vérification actions post process
        If cancelled = True Then
            'annulation
            Exit Sub
        End If
        'titre complet 
        objweb.StartInfo.Arguments = ControlChars.Quote & Form6.webvideo & ControlChars.Quote & " -e"
        dloadtitlecomplete()
        'vérification actions post process
        If cancelled = True Then
            'annulation
            Exit Sub
        End If


        Dim destination As String
        'vérification destination
        destination = dest.Text
        destinationpath = destination

        Dim outnamesansguil As String
        ' Double quotes are stripped from webname before path use; outnamesansguil is the final
        ' location checked for an existing file, writename the bare name used inside temp.
        outnamesansguil = destination & "\" & webname.Replace("""", "")

        Dim writename As String
        writename = webname.Replace("""", "")

        'création des dossiers
        'ajout d'un dossier temp
        Dim DirPath As String
        DirPath = destination
        ' Create the directory object.
        Dim InfoDir1 As New DirectoryInfo(DirPath)
        InfoDir1.CreateSubdirectory("temp")
        Dim tempPath As String
        tempPath = destination & "\temp\"
        ' Create the directory object.
        Dim InfoTemp As New DirectoryInfo(tempPath)
        InfoTemp.Attributes = FileAttributes.Hidden
        'emplacement temp
        Dim outdload As String
        ' The download lands in the hidden temp folder first; the moves further down bring it, or
        ' its converted copy, into destination.
        outdload = destination & "\temp\" & writename

        'vérification fichier existant
        If System.IO.File.Exists(outnamesansguil) Then
            Dim rep As MsgBoxResult = (MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & Path.GetFileName(outnamesansguil) & " existe déjà", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation))
            If rep = DialogResult.No Then
                My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                cancelled = True
                Exit Sub
            ElseIf rep = DialogResult.Yes Then
                My.Computer.FileSystem.DeleteFile(Path.GetFullPath(outnamesansguil))
                cancelled = False
            End If
        End If

        'lancement du téléchargement
        objweb.StartInfo.Arguments = "" & Form6.bandwith & ControlChars.Quote & Form6.webvideo & ControlChars.Quote & " -o " & ControlChars.Quote & outdload & ControlChars.Quote & Form6.account & ""

        ' Both a cancellation and an exception from dload delete the temp folder and end the job
        ' before any conversion.
        Try
            dload()
            Sleep(200)
            tempsrestant.Visible = False
            'vérification actions post process
            If cancelled = True Then
                'annulation
                My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                Exit Sub
            End If
        Catch
            'erreur
            MessageBox.Show("Problème de téléchargement", "Erreur", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            cancelled = True
            My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            Exit Sub
        End Try

        'vérification format final
        Dim outnamesansext, outname As String
        outnamesansext = Path.GetFileNameWithoutExtension(writename)
        ' outname equals outdload, so the converter writes beside the download with an extra
        ' extension: for writename "clip.webm" the MP3 is temp\clip.webm.mp3, then moved to
        ' destination\clip.mp3 using the name without extension.
        outname = destination & "\temp\" & writename

        'conversion (si mp3, wav)
        If Form6.mp3 = 1 Then
            Dim filemp3 As String
            filemp3 = destination & "\" & outnamesansext & ".mp3"
            ' uploadfile is set to the final path before conversion; a cancelled conversion still
            ' skips FTP through the cancelled test at the end.
            uploadfile = filemp3
            ' The arguments ask for no video stream (-vn) and MP3 audio at 256k, written to
            ' outname plus ".mp3".
            objProcess.StartInfo.Arguments = " -threads 8 -i " & ControlChars.Quote & outdload & ControlChars.Quote & " -vn -acodec mp3 -b:a 256k " & ControlChars.Quote & outname & ".mp3" & ControlChars.Quote & ""
            boxencode.Text = "Conversion en mp3 en cours"
            start()
            'vérification actions post process
            If cancelled = True Then
                'annulation
                My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                Exit Sub
            End If
            'déplacement vers le dossier de destination
            My.Computer.FileSystem.MoveFile(outdload & ".mp3", filemp3)

            'effacement du dossier temp
            My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
        ElseIf Form6.wav = 1 Then
            Dim filewav As String
            filewav = destination & "\" & outnamesansext & ".wav"
            uploadfile = filewav
            ' Mirrors the MP3 branch without codec or bitrate options, leaving the format to the
            ' .wav extension.
            objProcess.StartInfo.Arguments = " -threads 8 -i " & ControlChars.Quote & outdload & ControlChars.Quote & " -vn " & ControlChars.Quote & outname & ".wav" & ControlChars.Quote & ""
            boxencode.Text = "Conversion en wav en cours"
            start()
            'vérification actions post process
            If cancelled = True Then
                'annulation
                My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
                Exit Sub
            End If
            'déplacement vers le dossier de destination
            My.Computer.FileSystem.MoveFile(outdload & ".wav", filewav)

            'effacement du dossier temp
            My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
        Else
            ' Without conversion the downloaded file is moved as is under its original name.
            Dim filenormal As String
            filenormal = destination & "\" & writename
            uploadfile = filenormal
            
            'déplacement vers le dossier de destination
            My.Computer.FileSystem.MoveFile(outdload, filenormal)

            'effacement du dossier temp
            My.Computer.FileSystem.DeleteDirectory(tempPath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        ' Besides the FTP address and cancelled, uploadfile must be set; the worker then blocks
        ' until the upload handler resets it.
        If Form7.FTP <> Nothing And cancelled = False And uploadfile <> Nothing Then
            upload()
            'boucle pour empêcher de lancer un autre process tant que l'upload n'est pas fini
            Do
                Sleep(100)
            Loop Until uploadfile = Nothing
        End If

    End Sub

    Private Sub youtube_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles youtube.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Téléchargement terminé !"
        End If
    End Sub

#End Region

#Region "envoi ftp"

    ''' <summary>
    ''' Starts an asynchronous FTP upload of uploadfile to Form7.FTP under the same file name with
    ''' Form7's credentials; it returns at once and the two WebClient event handlers below report
    ''' progress and completion.
    ''' </summary>
    Private Sub upload()
        ' progress
        boxencode.ForeColor = Color.DarkGray
        boxencode.Text = "Connexion en cours..."
        ProgressBar1.Value = 0
        Me.Text = ProgressBar1.Value & "% - " & nom
        tempsrestant.Visible = False
        ' dest.Text is saved because the progress handler overwrites it with the remote address
        ' and the completion handler restores it from destinationpath.
        destinationpath = dest.Text
        'activation cancel
        cancel.Enabled = True
        'envoi du fichier
        Dim filename As String
        filename = Path.GetFileName(uploadfile)
        ' The remote URI is the configured address, a slash and the local file name:
        ' C:\out\clip.mp3 goes to Form7.FTP & "/clip.mp3".
        Dim Uri As New Uri(Form7.FTP & "/" & filename)
        myFtpUploadWebClient.Credentials = New NetworkCredential(Form7.FTPuser, Form7.FTPpass)
        ' Invoke starts the asynchronous upload on the form's thread rather than the worker, whose
        ' loop keeps waiting on uploadfile.
        Invoke(Sub() myFtpUploadWebClient.UploadFileAsync(Uri, uploadfile))
        demarrer.Enabled = False
    End Sub

    Private Sub myFtpUploadWebClient_UploadProgressChanged(ByVal sender As Object, ByVal e As System.Net.UploadProgressChangedEventArgs) Handles myFtpUploadWebClient.UploadProgressChanged
        ' Cancellation is only noticed on a progress event: it stops the transfer and sends a
        ' separate FTP delete for the remote file, ignoring any WebException from that delete.
        If cancelled = True Then
            cancelftp = True
            myFtpUploadWebClient.CancelAsync()
            'effacement du fichier
            Try
                Dim request As System.Net.FtpWebRequest = DirectCast(WebRequest.Create(Form7.FTP & "/" & Path.GetFileName(uploadfile)), FtpWebRequest)
                request.Credentials = New NetworkCredential(Form7.FTPuser, Form7.FTPpass)
                request.Method = System.Net.WebRequestMethods.Ftp.DeleteFile
                request.GetResponse()
            Catch ex As WebException
            End Try
            cancel.Enabled = False
        Else
            boxencode.Text = "Envoi en cours : " & Path.GetFileName(uploadfile)
            'progress bar
            dest.Text = Form7.FTP & "/" & Path.GetFileName(uploadfile)
            ' The reported percentage is doubled for the bar, so a report of 25 shows 50%; the
            ' same value is mirrored in the window title.
            ProgressBar1.Value = e.ProgressPercentage * 2
            Me.Text = ProgressBar1.Value & "% - " & nom
        End If
    End Sub

    Private Sub myFtpUploadWebClient_UploadFileCompleted(ByVal sender As Object, ByVal e As System.Net.UploadFileCompletedEventArgs) Handles myFtpUploadWebClient.UploadFileCompleted
        ' When cancelled, status text, error box and mail are skipped, but the tail below still
        ' restores dest.Text and clears uploadfile, which releases the waiting worker.
        If cancelled = False Then
            If e.Error IsNot Nothing Then
                'erreur ftp
                cancel.Enabled = False
                MessageBox.Show("Problème d'envoi", "Envoi FTP", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                boxencode.ForeColor = Color.Firebrick
                boxencode.Text = "Envoi échoué"
                Sleep(2000)
                'progress
                ProgressBar1.Value = 0
                Me.Text = nom
                cancelftp = True
            Else
                'fin ftp
                cancel.Enabled = False
                boxencode.ForeColor = Color.Firebrick
                boxencode.Text = "Envoi terminé !"
                Sleep(2000)
                'progress
                ProgressBar1.Value = 100
                Me.Text = 100 & "% - " & nom
            End If
            'envoi mail via Gmail
            If Form7.FTPmail <> Nothing Then
                Cursor = Cursors.WaitCursor
                ' Any exception while building or sending the message only shows the not-sent box;
                ' the upload result and the cleanup below are unaffected.
                Try
                    Dim SmtpMail As New SmtpClient
                    Dim MyMailMessage As New MailMessage
                    SmtpMail.Credentials = New Net.NetworkCredential("notifications@mail.example", "YOUR_SMTP_PASSWORD")
                    SmtpMail.Port = 587
                    SmtpMail.EnableSsl = True
                    SmtpMail.Host = "smtp.gmail.com"
                    MyMailMessage = New MailMessage
                    MyMailMessage.From = New MailAddress("notifications@mail.example")
                    MyMailMessage.To.Add(Form7.FTPmail)
                    If boxencode.Text = "Envoi échoué" Then
                        MyMailMessage.Subject = "Shutter Encoder" & " envoi FTP échoué"
                        MyMailMessage.Body = "Le fichier : " & Path.GetFileName(uploadfile) & " n'a pas pu être envoyé sur : " & Form7.FTP
                    Else
                        MyMailMessage.Subject = "Shutter Encoder" & " envoi FTP réussi"
                        MyMailMessage.Body = "Le fichier : " & Path.GetFileName(uploadfile) & " a bien été envoyé sur : " & Form7.FTP
                    End If
                    SmtpMail.Send(MyMailMessage)
                    MessageBox.Show("Mail envoyé !", "Shutter Encoder", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Catch ex As Exception
                    MessageBox.Show("Mail NON envoyé !", "Shutter Encoder", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If
        End If
        ' progress
        Cursor = Cursors.Default
        ' The destination field gets the same-as-source text unless CheckBox3 is checked or web
        ' mode is selected, in which case the folder saved by upload() is restored.
        If CheckBox3.Checked = False And ComboBox1.Text <> "Web vidéo" Then
            dest.Text = "Identique à la source"
        Else
            dest.Text = destinationpath
        End If
        ' Clearing uploadfile on every path ends the 100 ms wait loops in the DoWork handlers;
        ' without it those workers would never finish.
        uploadfile = Nothing
        demarrer.Enabled = True
    End Sub

#End Region

End Class
