' Runs two background jobs and their completion handlers. The time-lapse job renames every listed
' picture into a numbered sequence inside a "photos" subfolder, builds ffmpeg arguments from Form2
' settings, encodes one or two passes through start(), checks the output, and can hand the result
' to upload(). The loudness job extracts each item's audio into a hidden "temp" folder, runs
' objlufs on it through analyse(), shows and can save the readings, then removes the folder. Both
' jobs share the cancelled flag, the uploadfile/destinationpath fields and the objProcess
' arguments, and each completion handler calls termine().
Imports System.IO
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings
Imports System.Threading

Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Sequence counter for the renamed pictures, kept across loop iterations; it goes back to 0
    ''' after a finished encode or a cancelled pass.
    ''' </summary>
    Dim j As Integer

    ''' <summary>
    ''' Runs on the worker thread; each early Exit Sub still ends in Timelapse_RunWorkerCompleted,
    ''' which reads the cancelled flag left here.
    ''' </summary>
    Private Sub Timelapse_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Timelapse.DoWork

        ' Lets this worker thread read and write form controls directly instead of marshalling
        ' calls to the UI thread.
        CheckForIllegalCrossThreadCalls = False
        boxencode.ForeColor = Color.DarkGray
        'Data
        Dim Datacommand As String = "-i " & Chr(34) & ListBox1.Items.Item(0) & Chr(34)
        ' The first list entry is given to objdata before data() is called, so this happens before
        ' the loop below moves that file.
        objdata.StartInfo.Arguments = (Datacommand)
        data()

        Dim cutfilename As String
        Dim cutfiledirectory As String
        Dim destination As String
        Dim destinationfile As String
        Dim filenameOnly As String
        Dim directory As String
        Dim DirInfo As System.IO.DirectoryInfo
        ' Each item is moved, with overwrite, into a "photos" subfolder of its own directory under
        ' a six-digit number; for example, with j at 0, "C:\x\IMG_0042.JPG" becomes
        ' "C:\x\photos\000001.JPG". Despite the names, filenameOnly holds the directory and
        ' cutfiledirectory holds the file name.
        For Each item As String In ListBox1.Items
            filenameOnly = Path.GetDirectoryName(item)
            ' Obtient l'extension du fichier.
            cutfilename = Path.GetExtension(item)
            cutfiledirectory = Path.GetFileName(item)
            j = j + 1
            Dim lePaddedNumber As String = j.ToString("000000")
            ' Replacing the whole name with itself-sized text simply yields the padded number plus
            ' the original extension.
            Dim lenewFileName As String = cutfiledirectory.Replace(cutfiledirectory, lePaddedNumber + cutfilename)

            DirInfo = New IO.DirectoryInfo(filenameOnly)
            ' The folder is created if needed; when it already exists the call leaves it in place,
            ' so repeat runs go on.
            DirInfo.CreateSubdirectory("photos")
            destination = filenameOnly + "\" & "photos" & "\"

            My.Computer.FileSystem.MoveFile(filenameOnly + "\" & cutfiledirectory, destination + lenewFileName, True)
        Next

        ' Only the directory and extension of the first entry are used from here on, so the
        ' encoder pattern assumes every picture shares that extension.
        Dim filename As String = ListBox1.Items.Item(0)
        Dim pass As String
        Dim colorformat As String
        Dim pixels As String
        ' With CheckBox3 checked the output goes to the folder typed in dest; otherwise it goes
        ' beside the pictures and that folder is written back into dest.
        If CheckBox3.Checked = True Then
            destination = dest.Text
        Else
            destination = System.IO.Path.GetDirectoryName(filename)
            dest.Text = destination
        End If
        Dim filenamefile As String
        filenamefile = Path.GetFileName(filename)
        Dim directoryname As String = Path.GetDirectoryName(filename)
        Dim extension As String = Path.GetExtension(filename)
        Dim picturepath As String
        directory = directoryname + "\" + "photos" + "\"
        ' "%06d" is the ffmpeg image-sequence pattern that matches the six-digit names produced by
        ' the loop above.
        picturepath = directory + "%06d" + extension
        ' An unset or empty colour setting falls back to yuv420p.
        If Form2.color = Nothing Then
            colorformat = "-pix_fmt yuv420p"
        Else
            colorformat = Form2.color
        End If

        Dim resolution As String

        Dim debit As String
        Dim fps As String
        ' Auto mode fixes 1920x1080, 30000 kbit/s and 25 fps; the other two branches both take
        ' size, bitrate and frame rate from Form2, leaving out the -s option when the size is
        ' "Source".
        If Form2.auto = 1 Then
            resolution = " -s 1920x1080"
            debit = "30000"
            fps = "25"
        ElseIf Form2.compression = Nothing Then
            If Form2.pixels = "Source" Then
                resolution = Nothing
            Else
                ' The leading space matters because resolution is concatenated straight after the
                ' input path or the pass option.
                resolution = " -s " + Form2.pixels
            End If
            debit = Form2.debit
            fps = Form2.framerate

        Else
            If Form2.pixels = "Source" Then
                resolution = Nothing
            Else
                resolution = " -s " + Form2.pixels
            End If
            debit = Form2.debit
            fps = Form2.framerate
        End If

        Dim pixelresize As String = Form2.pixels
        Dim loudness1 As String
        ' The crop filter is added when either crop option is set, using the cropheight, cropwidth
        ' and croppixels fields with the third crop field fixed at 0.
        If Not Form2.croped = Nothing Or Not Form2.widescreen = Nothing Then
            loudness1 = " -vf crop=" & cropheight & ":" & cropwidth & ":0:" & croppixels
        Else
            loudness1 = Nothing
        End If

        Dim argument1 As String
        Dim argument2 As String

        ' Compression 1 encodes H.264 MP4, as two passes into Timelapse_2pass.mp4 when Form2.pass
        ' is set or one pass into Timelapse.mp4 otherwise; any other value copies the picture
        ' stream into Timelapse.avi. Answering No to an existing-file prompt sets cancelled and
        ' leaves before anything is encoded, while Yes relies on -y to overwrite.
        If Form2.compression = 1 Then
            If Not Form2.pass = Nothing Then

                If File.Exists(destination + "\" + "Timelapse_2pass.mp4") Then
                    Dim DeleteLoudness As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier Timelapse_2pass.mp4 existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If DeleteLoudness = DialogResult.No Then
                        cancelled = True
                        Exit Sub
                    ElseIf DeleteLoudness = DialogResult.Yes Then
                        cancelled = False
                    End If
                End If
                ' The two pass commands differ only in "-pass 1" and "-pass 2" and share one
                ' output name.
                argument1 = "-r " & fps & " -i " & Chr(34) & picturepath & Chr(34) & " -pass 1" & resolution & " -vcodec libx264 -b:v " & debit & "k " & colorformat & loudness1 & " -an" & " -y " & Chr(34) & destination & "\" & "Timelapse_2pass.mp4" & Chr(34)
                argument2 = "-r " & fps & " -i " & Chr(34) & picturepath & Chr(34) & " -pass 2" & resolution & " -vcodec libx264 -b:v " & debit & "k " & colorformat & loudness1 & " -an" & " -y " & Chr(34) & destination & "\" & "Timelapse_2pass.mp4" & Chr(34)

            Else
                If File.Exists(destination + "\" + "Timelapse.mp4") Then
                    Dim DeleteLoudness As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier Timelapse.mp4 existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If DeleteLoudness = DialogResult.No Then
                        cancelled = True
                        Exit Sub
                    ElseIf DeleteLoudness = DialogResult.Yes Then
                        cancelled = False
                    End If
                End If

                ' With auto mode, no crop and "C:\x\photos\%06d.JPG" as input this gives: -r 25 -i
                ' "C:\x\photos\%06d.JPG" -s 1920x1080 -vcodec libx264 -b:v 30000k -pix_fmt yuv420p
                ' -an -y "C:\x\Timelapse.mp4".
                argument1 = "-r " & fps & " -i " & Chr(34) & picturepath & Chr(34) & resolution & " -vcodec libx264 -b:v " & debit & "k " & colorformat & loudness1 & " -an" & " -y " & Chr(34) & destination & "\" & "Timelapse.mp4" & Chr(34)
                argument2 = Nothing

            End If
        Else
            If File.Exists(destination + "\" + "Timelapse.avi") Then
                Dim DeleteLoudness As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier Timelapse.avi existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If DeleteLoudness = DialogResult.No Then
                    cancelled = True
                    Exit Sub
                ElseIf DeleteLoudness = DialogResult.Yes Then
                    cancelled = False
                End If
            End If
            ' Stream copy ignores resolution, bitrate, colour format and crop.
            argument1 = "-r " & fps & " -i " & Chr(34) & picturepath & Chr(34) & " -vcodec copy" & " -an" & " -y " & Chr(34) & destination & "\" & "Timelapse.avi" & Chr(34)
            argument2 = Nothing

        End If


        Try
            boxencode.Text = "Fichier en cours : " & filename
            ' Two-pass mode calls start() twice with the same objProcess, changing only its
            ' arguments, and checks cancelled after each run; a cancel resets j and fencode and
            ' deletes the partial output.
            If Not Form2.pass = Nothing Then
                objProcess.StartInfo.Arguments = (argument1)
                start()
                ' fencode's text is converted to a number, lowered by one between the passes and
                ' stored back as text.
                fencode.Text -= 1

                If cancelled = True Then ' Si le processus a été annulé par l'utilisateur
                    j = 0
                    fencode.Text = 0
                    My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse_2pass.mp4")
                    Exit Sub
                End If

                objProcess.StartInfo.Arguments = (argument2)
                start()
                If cancelled = True Then ' Si le processus a été annulé par l'utilisateur
                    j = 0
                    fencode.Text = 0
                    My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse_2pass.mp4")
                    Exit Sub
                End If

            Else
                objProcess.StartInfo.Arguments = (argument1)
                start()

                If cancelled = True Then ' Si le processus a été annulé par l'utilisateur
                    j = 0
                    fencode.Text = 0
                    If Form2.compression = 1 Then
                        My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse.mp4")
                    Else
                        My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse.avi")
                    End If
                    Exit Sub
                End If
            End If

            ' On success fencode shows the number of listed pictures.
            fencode.Text = ListBox1.Items.Count
            ' CheckBox2 opens the output folder in the shell, which is dest.Text when a custom
            ' folder is used, else the pictures' directory.
            If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                Process.Start(dest.Text)
            ElseIf CheckBox2.Checked = True Then
                Dim filedetails As FileInfo = My.Computer.FileSystem.GetFileInfo(filename)
                filename = filedetails.DirectoryName
                Process.Start(filename)
            End If

            ' A zero-length output counts as a failed encode: it is deleted, reported and marks
            ' the run cancelled. A missing output makes reading Length throw, which lands in the
            ' Catch below.
            If Form2.compression = 1 Then
                If Not Form2.pass = Nothing Then
                    If My.Computer.FileSystem.GetFileInfo(destination + "\" + "Timelapse_2pass.mp4").Length = 0 Then
                        My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse_2pass.mp4")
                        MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cancelled = True
                        Exit Sub
                    End If
                Else
                    If My.Computer.FileSystem.GetFileInfo(destination + "\" + "Timelapse.mp4").Length = 0 Then
                        My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse.mp4")
                        MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cancelled = True
                        Exit Sub
                    End If
                End If
            Else
                If My.Computer.FileSystem.GetFileInfo(destination + "\" + "Timelapse.avi").Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse.avi")
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            End If
        Catch
            fencode.Text = 0
            If Form2.compression = 1 Then
                If Not Form2.pass = Nothing Then
                    My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse_2pass.mp4")
                Else
                    My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse.mp4")
                End If
            Else
                My.Computer.FileSystem.DeleteFile(destination + "\" + "Timelapse.avi")
            End If
            MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cancelled = True
        End Try

        ' filenamefile is reused here to hold the full output path handed to the upload.
        If Form2.compression = 1 Then
            If Not Form2.pass = Nothing Then
                filenamefile = destination + "\" + "Timelapse_2pass.mp4"
            Else
                filenamefile = destination + "\" + "Timelapse.mp4"
            End If
        Else
            filenamefile = destination + "\" + "Timelapse.avi"
        End If


        ' uploadfile and destinationpath are shared fields that must be set before upload(); the
        ' loop then polls every 100 ms and only ends once uploadfile reads as Nothing or empty.
        If Not Form7.FTP = Nothing And cancelled = False Then

            uploadfile = filenamefile
            destinationpath = directoryname
            upload()
            Do
                Thread.Sleep(100)
            Loop While uploadfile <> Nothing
        End If

        If cancelled = True Then
            Exit Sub
        End If
        ' The counter is reset only on this path, so the next run numbers pictures from 000001
        ' again.
        j = 0
    End Sub

    ''' <summary>
    ''' Runs after DoWork returns by any path; the list is always cleared, but the success text only
    ''' appears when neither the job nor the FTP transfer was cancelled.
    ''' </summary>
    Private Sub Timelapse_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Timelapse.RunWorkerCompleted
        termine()
        ListBox1.Items.Clear()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Timelapse terminé !"
        End If
    End Sub

    ''' <summary>
    ''' Handles each listed item in turn and stops the whole list as soon as cancelled is set.
    ''' </summary>
    Private Sub truepeak_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles truepeak.DoWork
        For Each item As String In ListBox1.Items

            CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            Dim filenamefile As String
            Dim directory As String = Path.GetDirectoryName(item)
            filenamefile = Path.GetFileName(item)
            Dim DirInfo As System.IO.DirectoryInfo
            DirInfo = New IO.DirectoryInfo(directory)

            DirInfo.CreateSubdirectory("temp")
            Dim destination As String = directory + "\" + "temp" + "\"
            Dim DirInfo2 As System.IO.DirectoryInfo
            DirInfo2 = New IO.DirectoryInfo(destination)
            ' The temp folder's attribute value is set to Hidden before the audio is written into
            ' it.
            DirInfo2.Attributes = IO.FileAttributes.Hidden
            Dim result As String = destination + filenamefile + ".wav"
            Dim wav As String = Path.GetFileNameWithoutExtension(filenamefile)
            Dim resultfile As String = directory + "\" + wav + ".wav"
            Dim loudness As String = directory + "\" + "temp" + "\" & "Loudness"

            Dim boucle As String

            ' All eight start and length parts give a trimmed clip, the four start parts alone
            ' give only a start offset, and anything else analyses the whole file; for example
            ' 00,01,30,0 with 00,00,10,0 yields " -ss 00:01:30.0 -t 00:00:10.0".
            If Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing And Not Form3.length1 = Nothing And Not Form3.length2 = Nothing And Not Form3.length3 = Nothing And Not Form3.length4 = Nothing Then
                boucle = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & ""
            ElseIf Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing Then
                boucle = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & ""
            Else
                boucle = Nothing
            End If

            ' -vn keeps only the audio, written as temp\Loudness.wav; the name is fixed, so each
            ' item's temp folder is deleted before the next item is handled.
            Dim argument As String = " -threads 8 -i " & Chr(34) & item & Chr(34) & boucle & " -vn " & Chr(34) & loudness & ".wav" & Chr(34)


            Try
                point()

                boxencode.ForeColor = Color.DarkGray
                boxencode.Text = "En cours de conversion : " & item
                objProcess.StartInfo.Arguments = (argument)  ' Définit les arguments de FFMPEG
                ' A cancel after extraction removes the temp folder with everything in it before
                ' leaving.
                start()
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(destination, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                boxencode.ForeColor = Color.Firebrick
                ProgressBar2.Show()
                boxencode.Text = "Veuillez Patientez, analyse en cours..."
                ' The extracted WAV is the only input given to objlufs; analyse() is expected to
                ' fill analyselufs and analysedbfs, which are shown next.
                argument = "--r128 --traditional --overwrite --range=off " & Chr(34) & loudness & ".wav" & Chr(34)
                objlufs.StartInfo.Arguments = (argument)  ' Définit les arguments de LUFS
                ProgressBar1.Value = 0
                analyse()
                ProgressBar2.Hide()
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(destination, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                Else
                    MessageBox.Show(analyselufs & vbLf & vbCr & analysedbfs, "Analyse Loudness & True Peak", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


                Dim info As String = MessageBox.Show("Voulez-vous enregistrer le résultat ?", "Analyse terminée", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If info = DialogResult.Yes Then
                    Dim filedialog As New SaveFileDialog
                    filedialog.RestoreDirectory = True
                    filedialog.ShowHelp = True
                    filedialog.InitialDirectory = "C:\Documents and settings\%username%\Bureau"
                    filedialog.Title = "Sauvegarde fichier"
                    filedialog.Filter = "Tous les fichiers|*.*"

                    If filedialog.ShowDialog = DialogResult.OK Then
                        ' ".txt" is always appended to the chosen name, so "rapport" becomes
                        ' "rapport.txt" and "rapport.txt" becomes "rapport.txt.txt".
                        Dim fichier As String = filedialog.FileName & ".txt"
                        ' Storing the report path in uploadfile is what later lets the FTP block
                        ' upload it.
                        uploadfile = fichier

                        Dim writer As New StreamWriter(fichier)
                        writer.Write("Analyse du fichier : " & filenamefile & vbCrLf & vbCrLf & analyselufs & vbCrLf & analysedbfs)
                        writer.Close()
                    Else
                        ' Closing the save dialog without a name cancels the rest of the list
                        ' after removing the temp folder.
                        uploadfile = Nothing
                        My.Computer.FileSystem.DeleteDirectory(destination, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        cancelled = True
                        Exit Sub
                    End If

                End If

                My.Computer.FileSystem.DeleteDirectory(destination, FileIO.DeleteDirectoryOption.DeleteAllContents)

            Catch
                ' Any failure hides the busy bar, removes the temp folder and stops the loop
                ' through the cancelled flag.
                ProgressBar2.Hide()
                My.Computer.FileSystem.DeleteDirectory(destination, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filenamefile, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try


            'FTP
            If Not Form7.FTP = Nothing And cancelled = False And Not uploadfile = Nothing Then
                ' Reports are uploaded against the analysed file's directory, and the wait loop
                ' relies on uploadfile being cleared once the transfer ends.
                destinationpath = directory
                upload()
                Do
                    Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If

            If cancelled = True Then
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Unlike the time-lapse handler, this one leaves the list intact, so the same files can be
    ''' analysed again.
    ''' </summary>
    Private Sub truepeak_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles truepeak.RunWorkerCompleted
        termine()

        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Analyse terminée !"
        End If
    End Sub

End Class
