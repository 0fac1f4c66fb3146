' Runs the reset, cancel, destination choice, upload and three conversion jobs of a batch media
' converter, with each job a BackgroundWorker whose DoWork walks the file list on a worker thread.
' Each conversion builds a command line per file and hands it to objProcess through start(). The
' output is written into a hidden temp folder under the destination, then moved out, and the temp
' folder is deleted. The workers and the cancel button share the cancelled flag: cancel_Click sets
' it and kills the processes, and each loop checks it after every file to stop. Uploads go through
' the shared uploadfile and destinationpath fields, and the worker waits until uploadfile is
' cleared.
Imports System.Math, System.IO, System.Diagnostics, System.Windows.Forms, System.Xml, System.Text, System.Net, System.Threading, System.Globalization, System.Security
Imports Microsoft.VisualBasic.CallType
Imports DevComponents.DotNetBar
Imports Microsoft.Win32 'POUR QUE REGISTRY FONCTIONNE
Imports System.Data.OleDb 'pour excel

Imports System.ComponentModel.BackgroundWorker
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar.Layout
Imports System.Drawing.Image
Imports System.Security.Cryptography
Imports DevComponents.Editors


Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Returns the form to its idle state: rebuilds the extension filter list with aucun selected,
    ''' restores the title from nom, hides the counters, clears the file list and zeroes the
    ''' progress bar. ComboBox2 is cleared before the adds so repeated clicks do not duplicate the
    ''' entries.
    ''' </summary>
    Private Sub vider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vider.Click

        'SI AUCUN CONTROLES NE SONT CHARGE

        filter.Size = New Size(43, 13)
        filter.Location = New Point(163, 22)
        filter.Text = "Filtre :"
        ComboBox2.Items.Clear()
        'FILTER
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
        Me.Text = nom

        'Label
        boxencode.ForeColor = Color.DarkGray
        boxencode.Text = "Aucun fichier en cours d'encodage"
        tc = Nothing
        slash.Visible = False
        fencode.Visible = False

        'on vide la liste
        ListBox1.Items.Clear()
        Label2.Text = 0
        ffmpeg.Text = Nothing

        'Remettre le programme à 0
        ProgressBar1.Value = 0

    End Sub

    ''' <summary>
    ''' Stops the whole batch after a Yes/No confirmation; answering No leaves everything running
    ''' untouched.
    ''' </summary>
    Sub cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancel.Click

        Dim quitter As DialogResult = MessageBox.Show("Êtes-vous sûr ?", "Arrêt du processus", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

        If quitter = DialogResult.No Then : Exit Sub

        ElseIf quitter = DialogResult.Yes Then

            ' cancelled is set before the kills because each conversion loop reads this flag right
            ' after its encode returns, and then deletes its temp folder and leaves instead of
            ' moving a partial output.
            cancelled = True 'postprod
            cancel.Enabled = False

            ' Each Kill sits in its own empty Try because Kill throws for a process that was never
            ' started or has already exited; without separate wrappers, one idle process would
            ' stop the remaining ones from being killed.
            Try : objlufs.Kill() : Catch : End Try
            Try : objweb.Kill() : Catch : End Try
            Try : objProcess.Kill() : Catch : End Try
            Try : objframe.Kill() : Catch : End Try
            Try : objburn.Kill() : Catch : End Try
            Try : objripcd.Kill() : Catch : End Try
            Try : objrip.Kill() : Catch : End Try
            Try : objdvd.Kill() : Catch : End Try
            ' CancelAsync only raises a request on each BackgroundWorker; the DoWork handlers in
            ' this class stop through the cancelled flag, not through CancellationPending.
            directupload.CancelAsync() 'upload
            wave.CancelAsync()
            mp3.CancelAsync()
            AC3.CancelAsync()
            DNxHD36.CancelAsync()
            DNxHD120.CancelAsync()
            DNxHD185X.CancelAsync()
            prores.CancelAsync()
            proreshq.CancelAsync()
            h264_TBD.CancelAsync()
            h264_BD.CancelAsync()
            h264_DS.CancelAsync()
            h264_THD.CancelAsync()
            h264_parametrable.CancelAsync()
            DV.CancelAsync()
            Timelapse.CancelAsync()
            jpeg.CancelAsync()
            Vignettes.CancelAsync()
            dvd.CancelAsync()
            rip.CancelAsync()
            ripcd.CancelAsync() 'rip cd
            youtube.CancelAsync()

        End If

    End Sub

    ''' <summary>
    ''' Keeps the custom-destination box and dest.Text consistent with the chosen mode, and opens a
    ''' folder picker when the box is ticked while the default is still in place. Web vidéo and CD
    ''' RIP default to the Desktop path; every other mode defaults to the text Identique à la
    ''' source.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

        'POUR DESTINATION POUR WEB VIDEO ET CD RIP
        If CheckBox3.Checked = False And ComboBox1.Text = "Web vidéo" Or CheckBox3.Checked = False And ComboBox1.Text = "CD RIP" Then

            dest.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

            'POUR DESTINATION AUTRE
        Else
            ' Unticking in any other mode puts back the marker text; the conversion workers choose
            ' the folder from CheckBox3, not from this text.
            If CheckBox3.Checked = False Then dest.Text = "Identique à la source"

        End If

        'CHECKBOX3 CHECKED
        If dest.Text <> "Identique à la source" And ComboBox1.Text <> "Web vidéo" And ComboBox1.Text <> "CD RIP" Then

            ' A dest that already differs from the mode's default means a folder is already
            ' chosen, so the box stays ticked and the picker below is skipped; setting Checked to
            ' its current value raises no new CheckedChanged.
            CheckBox3.Checked = True

            'POUR DESTINATION POUR WEB VIDEO ET CD RIP
        ElseIf ComboBox1.Text = "Web vidéo" And dest.Text <> (System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)) Or _
            ComboBox1.Text = "CD RIP" And dest.Text <> (System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)) Then

            ' Same rule for the Desktop-default modes: for example, in Web vidéo with dest still
            ' holding Identique à la source from another mode, the box stays ticked and no dialog
            ' opens.
            CheckBox3.Checked = True

        ElseIf CheckBox3.Checked = True Then

            ' Reached only when the box is ticked and dest still holds the mode's default; the
            ' picker is rooted at the Desktop.
            Dim dialog1 As New FolderBrowserDialog
            dialog1.RootFolder = System.Environment.SpecialFolder.Desktop
            dialog1.SelectedPath = "C:\Documents and settings\%username%\Bureau"
            dialog1.Description = "Choisir dossier de destination"

            If dialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                dest.Text = dialog1.SelectedPath

            Else

                ' Cancelling the picker unticks the box, which re-enters this handler through
                ' CheckedChanged and restores the default destination through the first block.
                CheckBox3.Checked = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Uploads each selected list item in turn through the shared upload() entry and counts each
    ''' finished upload in fencode.
    ''' </summary>
    Private Sub directupload_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles directupload.DoWork
        ' Turns off the cross-thread check so this worker-thread code can write to boxencode and
        ' fencode directly.
        Control.CheckForIllegalCrossThreadCalls = False
        boxencode.ForeColor = Color.DarkGray
        ' Any exception ends the loop silently through the empty Catch; RunWorkerCompleted still
        ' runs afterwards.
        Try
            For Each item In ListBox1.SelectedItems

                ' upload() takes no parameters, so these two fields must be set before each call.
                uploadfile = CStr(item)
                destinationpath = dest.Text

                upload()

                ' Polls every 100 ms and ends only when uploadfile becomes Nothing; that is the
                ' sole sign the file is done, so the worker cannot finish while uploadfile keeps a
                ' value.
                Do : Thread.Sleep(100) : Loop Until uploadfile = Nothing

                ' fencode.Text += 1 turns the text into a number and adds, so "2" becomes 3; the
                ' count moves only for uploads that end without cancellation.
                If cancelled = True Then : Exit For

                Else : fencode.Text += 1 : End If

                If cancelled = True Then Exit For

            Next

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Runs once DoWork returns, even after an exception swallowed there; termine() runs first, and
    ''' the success text is shown only if neither cancelled nor cancelftp is set.
    ''' </summary>
    Private Sub directupload_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles directupload.RunWorkerCompleted

        termine()
        If cancelled = False And cancelftp = False Then boxencode.Text = "Envoi sur serveur FTP terminé !"

    End Sub

    ''' <summary>
    ''' Converts every listed file to WAV, one at a time, in ListBox1 order.
    ''' </summary>
    Private Sub wave_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles wave.DoWork

        Dim arguments, destination, fileaencoder, fichiersortant_complet, chemin2, fichiersortant, _
        trimstring, fichiersortantwithoutext, fichiertempo As String
        Dim dossiertempo, dossierdest As DirectoryInfo

        ' ListBox1.Items is enumerated from the worker thread for the whole batch, so the list has
        ' to stay unchanged until the loop ends.
        For Each filesource As String In ListBox1.Items

            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray

            'LA DESTINATION
            If CheckBox3.Checked = True Then destination = dest.Text _
            Else : destination = Path.GetDirectoryName(filesource) : dest.Text = destination

            'NOM DU FICHIER A ENCODER 
            fileaencoder = Path.GetFileName(filesource) 'avec l'extension
            ' With CheckBox3 unticked, destination is each file's own folder and dest.Text is
            ' overwritten with it, so dest ends up showing the last file's folder.
            ' CreateSubdirectory does nothing if temp already exists.
            dossiertempo = New DirectoryInfo(destination)
            dossiertempo.CreateSubdirectory("temp") 'crée un sous dossier

            'on cache le dossier 
            fichiertempo = destination & "\temp\"
            ' The encoder writes only into this hidden temp folder, and the final name receives
            ' the file only through the move further down.
            dossierdest = New DirectoryInfo("" & fichiertempo & "")

            'CHEMIN TEMPO A DESTINATION DOSSIER TEMP
            dossierdest.Attributes = FileAttributes.Hidden

            ' Example: for D:\clips\a.mov with no custom destination, temp is D:\clips\temp\, the
            ' encoder writes D:\clips\temp\a.mov.wav, and that file is later moved to
            ' D:\clips\a.wav.
            fichiersortant_complet = fichiertempo & fileaencoder & ".wav" 'avec l'extension du fichier originale car peut y avoir 2 fichiers originaux identique
            fichiersortantwithoutext = Path.GetFileNameWithoutExtension(fileaencoder) 'sans l'extension
            fichiersortant = destination & "\" & fichiersortantwithoutext & ".wav"
            ' chemin2 plus .wav in the arguments must name the same file as
            ' fichiersortant_complet, or the later move finds nothing.
            chemin2 = destination & "\temp\" & fileaencoder

            'COMMANDES___________________________________________________________________________
            '__________________________________________________________________________________________
            'TRIM
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And _
            Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then : trimstring = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & ""

            'S'IL Y A UN DEBUT
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then : trimstring = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & ""

            Else : trimstring = Nothing : End If

            'SI LE FICHIER EXISTE
            If System.IO.File.Exists(fichiersortant) = True Then

                'FENETRE DE CONFIRMATION
                Dim [erase] As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " + fichiersortantwithoutext + ".wav" + " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                ' No aborts the whole batch, not just this file: the temp folder is removed,
                ' cancelled is set and the handler returns. Yes resets cancelled to False before
                ' encoding.
                If [erase] = DialogResult.No Then

                    'on supprime le fichier temporaire
                    My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True : Exit Sub

                ElseIf [erase] = DialogResult.Yes Then : cancelled = False

                End If

            End If

            ' trimstring is spliced between the input and -vn. All eight Form3 fields set give a
            ' start and a length; for example, start 00,01,30,5 and length 00,00,10,0 give " -ss
            ' 00:01:30.5 -t 00:00:10.0". The four start fields alone give only -ss, and otherwise
            ' it is Nothing and adds no text. -vn drops the video so only audio is written.
            arguments = " -threads 8 -i " & Chr(34) & filesource & Chr(34) & trimstring & " -vn " & Chr(34) + chemin2 + ".wav" & Chr(34)

            Try

                'lancement du processus
                point()
                boxencode.Text = "En cours d'encodage : " & fileaencoder
                ' The arguments reach the encoder only through objProcess.StartInfo; the steps
                ' after start() treat the encode as finished, reading cancelled and then moving
                ' the output.
                objProcess.StartInfo.Arguments = arguments
                start()

                'CONDITION APRES ENCODAGE
                If cancelled = True Then : My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents) : Exit Sub

                Else

                    'PARAMTRES OUVRIR DOSSIER FIN____________________________________________________________
                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then

                        ' The folder is opened before the file is moved into it; a custom
                        ' destination uses dest.Text, otherwise the source file's directory is
                        ' used.
                        Process.Start(dest.Text) 'on ouvre le dossier spécifique

                    ElseIf CheckBox2.Checked = True Then

                        Dim objFileInfo = My.Computer.FileSystem.GetFileInfo(filesource)
                        filesource = objFileInfo.DirectoryName
                        Process.Start(filesource)

                    End If

                    ' DEPLACEMENT DU FICHIER ENCODE
                    My.Computer.FileSystem.MoveFile(fichiersortant_complet, fichiersortant, True) 'extension originale en trop à enlever
                    ' The move above may overwrite because any existing output was already
                    ' confirmed; the whole temp folder, with anything else in it, is then removed.
                    My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    ' A zero-byte output counts as a failed encode: it is deleted, an error is
                    ' shown and the batch stops.
                    If My.Computer.FileSystem.GetFileInfo(fichiersortant).Length = 0 Then

                        My.Computer.FileSystem.DeleteFile(fichiersortant) 'efface le fichier qui a 0ko
                        MessageBox.Show("Problème d'encodage", fileaencoder, MessageBoxButtons.OK, MessageBoxIcon.Error) 'affiche fenetre
                        cancelled = True
                        Exit Sub

                    End If
                End If

            Catch

                'on supprime le fichier temporaire
                My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                ' Reached when the encode or the move throws, for example when no file was written
                ' and MoveFile cannot find it; cancelled is set, which also skips the upload below
                ' and ends the loop.
                MessageBox.Show("Problème d'encodage", fileaencoder, MessageBoxButtons.OK, MessageBoxIcon.Error) 'affiche fenetre
                cancelled = True

            End Try

            'UPLOAD______________________________________________________________
            If Form7.FTP <> Nothing And cancelled = False Then

                'pour synchro
                uploadfile = fichiersortant
                ' The upload sends the final moved file using the same handshake as
                ' directupload_DoWork: set the shared fields, call upload(), then wait for
                ' uploadfile to become Nothing.
                destinationpath = destination

                'MON FTP
                upload()
                Do : Thread.Sleep(100) : Loop Until uploadfile = Nothing 'c'est une effet ventouse où on appelle cette fonction toutes les 100 ms jusqu'à ce que le fichier soit uploadé, puis il affiche telechargement en cours et ensuite on le vide

            End If

            'FIN EST_ELLE CANCELLED
            If cancelled = True Then : Exit For

            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs after the WAV loop ends; the success text appears only when neither cancelled nor
    ''' cancelftp is set.
    ''' </summary>
    Private Sub wave_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles wave.RunWorkerCompleted

        termine()
        If cancelled = False And cancelftp = False Then boxencode.Text = "Conversion en WAV terminée !"

    End Sub

    ''' <summary>
    ''' Same per-file steps as wave_DoWork, with MP3 output in place of WAV; the three conversion
    ''' handlers repeat this sequence separately.
    ''' </summary>
    Private Sub mp3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles mp3.DoWork

        Dim arguments, destination, fileaencoder, fichiersortant_complet, chemin2, fichiersortant, _
        trimstring, fichiersortantwithoutext, fichiertempo As String
        Dim dossiertempo, dossierdest As DirectoryInfo


        For Each filesource As String In ListBox1.Items

            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray

            'LA DESTINATION
            If CheckBox3.Checked = True Then destination = dest.Text _
            Else : destination = Path.GetDirectoryName(filesource) : dest.Text = destination

            'NOM DU FICHIER A ENCODER 
            fileaencoder = Path.GetFileName(filesource) 'avec l'extension
            dossiertempo = New DirectoryInfo(destination)
            dossiertempo.CreateSubdirectory("temp") 'crée un sous dossier

            'on cache le dossier 
            fichiertempo = destination & "\temp\"
            dossierdest = New DirectoryInfo("" & fichiertempo & "")

            'CHEMIN TEMPO A DESTINATION DOSSIER TEMP
            dossierdest.Attributes = FileAttributes.Hidden

            ' Example: D:\clips\a.mov is encoded to D:\clips\temp\a.mov.mp3, then moved to
            ' D:\clips\a.mp3.
            fichiersortant_complet = fichiertempo & fileaencoder & ".mp3" 'avec l'extension du fichier originale car peut y avoir 2 fichiers originaux identique
            fichiersortantwithoutext = Path.GetFileNameWithoutExtension(fileaencoder) 'sans l'extension
            fichiersortant = destination & "\" & fichiersortantwithoutext & ".mp3"
            chemin2 = destination & "\temp\" & fileaencoder

            'COMMANDES___________________________________________________________________________
            '__________________________________________________________________________________________
            'TRIM
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And _
            Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then : trimstring = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & ""

            'S'IL Y A UN DEBUT
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then : trimstring = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & ""

            Else : trimstring = Nothing : End If

            'SI LE FICHIER EXISTE
            If System.IO.File.Exists(fichiersortant) = True Then

                'FENETRE DE CONFIRMATION
                Dim [erase] As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " + fichiersortantwithoutext + ".mp3" + " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                ' A No here also stops every remaining file, not only this one.
                If [erase] = DialogResult.No Then

                    'on supprime le fichier temporaire
                    My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True : Exit Sub

                ElseIf [erase] = DialogResult.Yes Then : cancelled = False

                End If

            End If

            ' Same trim splice as the WAV job; the audio is encoded as MP3 at 320k with the video
            ' dropped.
            arguments = " -threads 8 -i " & Chr(34) & filesource & Chr(34) & trimstring & " -vn -acodec mp3 -b:a 320k " & Chr(34) + chemin2 + ".mp3" & Chr(34)

            Try

                'lancement du processus
                point()
                boxencode.Text = "En cours d'encodage : " & fileaencoder
                objProcess.StartInfo.Arguments = arguments
                start()

                'CONDITION APRES ENCODAGE
                If cancelled = True Then : My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents) : Exit Sub

                Else

                    'PARAMTRES OUVRIR DOSSIER FIN____________________________________________________________
                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then

                        Process.Start(dest.Text) 'on ouvre le dossier spécifique

                    ElseIf CheckBox2.Checked = True Then

                        Dim objFileInfo = My.Computer.FileSystem.GetFileInfo(filesource)
                        filesource = objFileInfo.DirectoryName
                        Process.Start(filesource)

                    End If

                    ' DEPLACEMENT DU FICHIER ENCODE
                    My.Computer.FileSystem.MoveFile(fichiersortant_complet, fichiersortant, True) 'extension originale en trop à enlever
                    My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    ' Same zero-byte check as the WAV job; an empty file is removed and the batch
                    ' stops.
                    If My.Computer.FileSystem.GetFileInfo(fichiersortant).Length = 0 Then

                        My.Computer.FileSystem.DeleteFile(fichiersortant) 'efface le fichier qui a 0ko
                        MessageBox.Show("Problème d'encodage", fileaencoder, MessageBoxButtons.OK, MessageBoxIcon.Error) 'affiche fenetre
                        cancelled = True
                        Exit Sub

                    End If
                End If

            Catch

                'on supprime le fichier temporaire
                My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", fileaencoder, MessageBoxButtons.OK, MessageBoxIcon.Error) 'affiche fenetre
                cancelled = True

            End Try

            'UPLOAD______________________________________________________________
            If Form7.FTP <> Nothing And cancelled = False Then

                'pour synchro
                uploadfile = fichiersortant
                ' Uploads the final .mp3 and waits on uploadfile exactly as the WAV job does.
                destinationpath = destination

                'MON FTP
                upload()
                Do : Thread.Sleep(100) : Loop Until uploadfile = Nothing 'c'est une effet ventouse où on appelle cette fonction toutes les 100 ms jusqu'à ce que le fichier soit uploadé, puis il affiche telechargement en cours et ensuite on le vide

            End If

            'FIN EST_ELLE CANCELLED
            If cancelled = True Then : Exit For

            End If

        Next

    End Sub

    ''' <summary>
    ''' Completion for the MP3 worker, gated on cancelled and cancelftp like the other jobs.
    ''' </summary>
    Private Sub mp3_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles mp3.RunWorkerCompleted

        termine()
        If cancelled = False And cancelftp = False Then boxencode.Text = "Conversion en MP3 terminée !"

    End Sub

    ''' <summary>
    ''' Rewraps each file into an .mp4, re-encoding the audio as AAC and copying the video stream.
    ''' Unlike the other two jobs, it takes no trim range and makes no point() call before start().
    ''' </summary>
    Public Sub AC3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles AC3.DoWork

        Dim arguments, destination, fileaencoder, fichiersortant_complet, fichiersortant, chemin2, _
        fichiersortantwithoutext, fichiertempo As String
        Dim dossiertempo, dossierdest As DirectoryInfo

        For Each filesource As String In ListBox1.Items

            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray

            'LA DESTINATION
            If CheckBox3.Checked = True Then destination = dest.Text _
            Else : destination = Path.GetDirectoryName(filesource) : dest.Text = destination

            'NOM DU FICHIER A ENCODER 
            fileaencoder = Path.GetFileName(filesource) 'avec l'extension
            dossiertempo = New DirectoryInfo(destination)
            dossiertempo.CreateSubdirectory("temp") 'crée un sous dossier

            'on cache le dossier 
            fichiertempo = destination & "\temp\"
            dossierdest = New DirectoryInfo("" & fichiertempo & "")

            'CHEMIN TEMPO A DESTINATION DOSSIER TEMP
            dossierdest.Attributes = FileAttributes.Hidden

            ' Example: D:\clips\a.mov becomes D:\clips\temp\a.mov.mp4, then D:\clips\a.mp4; a
            ' source already named a.mp4 in that folder is itself the existing file the prompt
            ' below asks about.
            fichiersortant_complet = fichiertempo & fileaencoder & ".mp4" 'avec l'extension du fichier originale car peut y avoir 2 fichiers originaux identique
            fichiersortantwithoutext = Path.GetFileNameWithoutExtension(fileaencoder) 'sans l'extension
            fichiersortant = destination & "\" & fichiersortantwithoutext & ".mp4"
            chemin2 = destination & "\temp\" & fileaencoder

            'SI LE FICHIER EXISTE
            If System.IO.File.Exists(fichiersortant) = True Then

                'FENETRE DE CONFIRMATION
                Dim [erase] As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " + fichiersortantwithoutext + ".mp4" + " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If [erase] = DialogResult.No Then

                    'on supprime le fichier temporaire
                    My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True : Exit Sub

                ElseIf [erase] = DialogResult.Yes Then : cancelled = False

                End If

            End If

            ' -vcodec copy keeps the video stream as it is, so only the audio is re-encoded, here
            ' to AAC alongside -strict -2.
            arguments = " -threads 8 -i " & Chr(34) & filesource & Chr(34) & " -acodec aac -strict -2 -vcodec copy -y " & Chr(34) + chemin2 + ".mp4" & Chr(34)
            ' -y = overwrite

            Try

                'lancement du processus
                boxencode.Text = "En cours d'encodage : " & fileaencoder
                objProcess.StartInfo.Arguments = arguments
                start()

                'CONDITION APRES ENCODAGE
                If cancelled = True Then : My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents) : Exit Sub

                Else

                    'PARAMTRES OUVRIR DOSSIER FIN____________________________________________________________
                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then

                        Process.Start(dest.Text) 'on ouvre le dossier spécifique

                    ElseIf CheckBox2.Checked = True Then

                        Dim objFileInfo = My.Computer.FileSystem.GetFileInfo(filesource)
                        filesource = objFileInfo.DirectoryName
                        Process.Start(filesource)

                    End If

                    ' DEPLACEMENT DU FICHIER ENCODE
                    My.Computer.FileSystem.MoveFile(fichiersortant_complet, fichiersortant, True) 'extension originale en trop à enlever
                    My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    ' Same zero-byte check; a failed file stops the batch.
                    If My.Computer.FileSystem.GetFileInfo(fichiersortant).Length = 0 Then

                        My.Computer.FileSystem.DeleteFile(fichiersortant) 'efface le fichier qui a 0ko
                        MessageBox.Show("Problème d'encodage", fileaencoder, MessageBoxButtons.OK, MessageBoxIcon.Error) 'affiche fenetre
                        cancelled = True
                        Exit Sub

                    End If
                End If

            Catch

                'on supprime le fichier temporaire
                My.Computer.FileSystem.DeleteDirectory(fichiertempo, FileIO.DeleteDirectoryOption.DeleteAllContents)
                ' Any exception, including a failed move, cleans out temp and flags the batch as
                ' cancelled, which also skips the upload.
                MessageBox.Show("Problème d'encodage", fileaencoder, MessageBoxButtons.OK, MessageBoxIcon.Error) 'affiche fenetre
                cancelled = True

            End Try

            'UPLOAD______________________________________________________________
            If Form7.FTP <> Nothing And cancelled = False Then

                'pour synchro
                uploadfile = fichiersortant
                ' Uploads the final .mp4 and waits on uploadfile as the other jobs do.
                destinationpath = destination

                'MON FTP
                upload()
                Do : Thread.Sleep(100) : Loop Until uploadfile = Nothing 'c'est une effet ventouse où on appelle cette fonction toutes les 100 ms jusqu'à ce que le fichier soit uploadé, puis il affiche telechargement en cours et ensuite on le vide

            End If

            'FIN EST_ELLE CANCELLED
            If cancelled = True Then : Exit For

            End If

        Next

    End Sub

    ''' <summary>
    ''' Completion for this worker; its text is shown only when neither cancelled nor cancelftp is
    ''' set.
    ''' </summary>
    Private Sub AC3_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles AC3.RunWorkerCompleted

        termine()
        If cancelled = False And cancelftp = False Then boxencode.Text = "Conversion en PCM terminée !"

    End Sub

End Class
