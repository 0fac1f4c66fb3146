' Runs three batch encodes to DNxHD at 36, 120 and 185 Mbit/s, the last as 10-bit 4:2:2, each on
' its own background worker. Each worker walks every path in ListBox1 through the same steps:
' probe frames with objframe and framedata(), build an argument string in FFmpeg's option syntax,
' encode into a hidden temp folder through objProcess and start(), move the result to the
' destination, and optionally hand it to upload(). The handlers share state with the rest of the
' form. Setting cancelled ends the batch after the current file, uploadfile is polled until it is
' cleared, and dnxhdwidth, entrelace and tff are read after framedata() runs. Each
' RunWorkerCompleted handler calls termine() and reports success only when neither cancelled nor
' cancelftp is set.
Imports System.ComponentModel
Imports System.IO

Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Encodes each listed file to DNxHD 36. A Return anywhere inside leaves the For Each, so it
    ''' ends the whole batch and not just the current file.
    ''' </summary>
    Sub DNxHD36_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DNxHD36.DoWork

        Dim duration As String
        Dim trim As String
        Dim duree As String
        Dim fieldorder As String
        Dim fullhd As String


        ' Items are full source paths, read here from the worker thread.
        For Each Item As String In ListBox1.Items
            ' Turns off the WinForms cross-thread check so that the labels, text boxes and message
            ' boxes below can be used from the worker thread.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            'lancement frames
            duration = String.Concat("-i ", Chr(34), Item, Chr(34), " -show_frames")
            ' -show_frames asks the probe for per-frame data. framedata() is called before
            ' dnxhdwidth, entrelace and tff are read further down.
            objframe.StartInfo.Arguments = duration
            framedata()

            'gestion dossier destination
            Dim destination As String

            ' With CheckBox3 checked, every file goes to the folder typed in dest. Otherwise each
            ' file goes next to its source, and dest is overwritten to show that folder.
            If CheckBox3.Checked Then
                destination = dest.Text
            Else
                destination = Path.GetDirectoryName(Item)
                dest.Text = destination
            End If

            Dim destination_file As String = Path.GetFileName(Item)
            Dim tempdir As New DirectoryInfo(destination)
            ' CreateSubdirectory does nothing if temp already exists. The folder is then marked
            ' hidden, and each way out of the steps below deletes it again.
            tempdir.CreateSubdirectory("temp")
            Dim tempdir2 As String = destination & "\temp\"

            Dim divideo As New DirectoryInfo(tempdir2)
            divideo.Attributes = FileAttributes.Hidden
            ' Example: source D:\clips\a.mxf with CheckBox3 unchecked gives video
            ' D:\clips\temp\a.mxf.mov and final name D:\clips\a_DNxHD_36.mov. The encoder writes
            ' to thefile plus .mov, which is the same path as video.
            Dim video As String = tempdir2 & destination_file & ".mov"
            Dim sinextension As String = Path.GetFileNameWithoutExtension(destination_file)
            Dim madestination As String = destination & "\" & sinextension & "" & "_DNxHD_36.mov"
            Dim thefile As String = destination & "\temp\" & destination_file

            ' Builds the trim options from the Form3 time fields. All eight set gives a start and
            ' a duration, only the four start fields gives a start, and anything else gives no
            ' trim. Example: start 00,01,30,5 with length 00,00,10,0 gives -ss 00:01:30.5 -t
            ' 00:00:10.0.
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                trim = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & " "
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                trim = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " "
            Else
                trim = " "
            End If

            ' Any value in Form2.rate forces 25 fps output; the value itself is not used.
            If Form2.rate <> Nothing Then
                duree = "-r 25 "
            Else
                duree = Nothing
            End If

            ' For interlaced sources this profile deinterlaces with yadif (mode 0, parity from
            ' tff, deint 0) instead of encoding fields as the other two handlers do.
            If entrelace = 1 Then
                fieldorder = "-filter:v yadif=0:" & tff & ":0 "
            Else
                fieldorder = Nothing
            End If

            ' Scales smaller sources up to an HD frame size. Width 720 gives 1280x720, width 1440
            ' gives 1920x1080, and width 1920 or more is left unscaled.
            If dnxhdwidth < 1280 Then
                fullhd = "-s 1280x720 "
            ElseIf dnxhdwidth < 1920 Then
                fullhd = "-s 1920x1080 "
            Else
                fullhd = Nothing
            End If

            ' Asks before replacing an earlier result. No drops the temp folder and ends the whole
            ' batch through cancelled; Yes clears cancelled and continues.
            If File.Exists(madestination) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & sinextension + "_DNxHD_36.mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If result = DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Return
                ElseIf result = DialogResult.Yes Then
                    cancelled = False
                End If

            End If

            ' Output goes to the temp path, and -y lets the encoder replace a stale temp file.
            ' Audio becomes 16-bit PCM, and the deinterlace filter comes before the rate and scale
            ' options. Pieces left as Nothing add nothing to the concatenation.
            Dim argument As String = String.Concat(" -threads 8 -i ", Chr(34), Item, Chr(34), trim, fieldorder, duree, fullhd, "-acodec pcm_s16le -vcodec dnxhd -b:v 36M -y ", Chr(34), thefile, ".mov", Chr(34))
            Try
                point()
                boxencode.Text = "Fichier en cours : " & destination_file
                objProcess.StartInfo.Arguments = argument
                ' The move below expects the encoded temp file to exist once start() returns.
                ' cancelled is checked first so that a stopped encode is not moved.
                start()
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Return
                End If

                ' CheckBox2 opens a folder in the shell: dest.Text when a fixed destination is
                ' used, otherwise the source file's folder. This happens before the move below.
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim FileInfo As System.IO.FileInfo
                    FileInfo = My.Computer.FileSystem.GetFileInfo(Item)
                    ' Reuses the loop variable to hold the folder; it is not read again for this
                    ' file.
                    Item = FileInfo.DirectoryName
                    Process.Start(Item)
                End If

                ' Overwrite is True because an existing result was already confirmed for
                ' replacement above.
                My.Computer.FileSystem.MoveFile(video, madestination, True)
                My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Dim FileInfot As System.IO.FileInfo
                FileInfot = My.Computer.FileSystem.GetFileInfo(madestination)
                ' A zero-byte result counts as a failed encode: it is deleted, reported, and the
                ' batch stops.
                If FileInfot.Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(madestination)
                    MessageBox.Show("Problème d'encodage", destination_file, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Return
                End If

            Catch
                ' Any exception from the encode, the shell open, the move or the cleanup lands
                ' here. The temp folder is removed and cancelled is set, so the FTP step is
                ' skipped and the loop returns just after.
                My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", destination_file, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try

            ' Sets the shared fields uploadfile and destinationpath before upload() runs, and only
            ' for a successful file when Form7.FTP is set. The worker then waits in 100 ms steps
            ' until uploadfile is cleared to Nothing, so the next file starts only after that.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = madestination
                destinationpath = destination
                upload()
                Do
                    System.Threading.Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            ' cancelled can come from the overwrite prompt, from start(), from the size check or
            ' from the Catch. Any of them ends the loop here.
            If cancelled = True Then
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs after DoWork returns. termine() is called whatever the outcome, and the success text
    ''' appears only when neither the encode nor an FTP upload was cancelled.
    ''' </summary>
    Sub DNxHD36_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DNxHD36.RunWorkerCompleted
        termine()
        If cancelled <> True And cancelftp <> True Then
            boxencode.Text = "Encodage en DNxHD 36 terminé !"
        End If
    End Sub
    ''' <summary>
    ''' Same batch steps as the 36 handler, but encodes at 120 Mbit/s and keeps interlaced material
    ''' interlaced instead of deinterlacing it.
    ''' </summary>
    Sub DNxHD120_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DNxHD120.DoWork

        'pretraitement

        Dim duration As String
        Dim trim As String
        Dim duree As String
        Dim fieldorder As String
        Dim fullhd As String

        For Each Item As String In ListBox1.Items
            ' Same cross-thread setting as the 36 handler, needed for the control updates in this
            ' loop.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            'lancement frames
            duration = String.Concat("-i ", Chr(34), Item, Chr(34), " -show_frames")
            objframe.StartInfo.Arguments = duration
            framedata()

            'gestion dossier destination
            Dim destination As String

            ' Same destination choice as the 36 handler: dest when CheckBox3 is checked, otherwise
            ' the source's folder written back into dest.
            If CheckBox3.Checked Then
                destination = dest.Text
            Else
                destination = Path.GetDirectoryName(Item)
                dest.Text = destination
            End If

            Dim destination_file As String = Path.GetFileName(Item)
            Dim tempdir As New DirectoryInfo(destination)
            tempdir.CreateSubdirectory("temp")
            Dim tempdir2 As String = destination & "\temp\"

            Dim divideo As New DirectoryInfo(tempdir2)
            divideo.Attributes = FileAttributes.Hidden
            Dim video As String = tempdir2 & destination_file & ".mov"
            Dim sinextension As String = Path.GetFileNameWithoutExtension(destination_file)
            ' The final name gets the _DNxHD_120 suffix, so a.mxf becomes a_DNxHD_120.mov in the
            ' destination.
            Dim madestination As String = destination & "\" & sinextension & "" & "_DNxHD_120.mov"
            Dim thefile As String = destination & "\temp\" & destination_file

            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                trim = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & " "
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                trim = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " "
            Else
                trim = " "
            End If

            If Form2.rate <> Nothing Then
                duree = "-r 25 "
            Else
                duree = Nothing
            End If

            If entrelace = 1 Then
                ' Interlaced sources are encoded as fields: +ildct enables interlaced DCT and -top
                ' passes tff as the field order. No trailing space is needed because the argument
                ' adds one before -y.
                fieldorder = "-flags +ildct -top " & tff
            Else
                fieldorder = Nothing
            End If

            If dnxhdwidth < 1280 Then
                fullhd = "-s 1280x720 "
            ElseIf dnxhdwidth < 1920 Then
                fullhd = "-s 1920x1080 "
            Else
                fullhd = Nothing
            End If

            If File.Exists(madestination) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & sinextension + "_DNxHD_120.mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If result = DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Return
                ElseIf result = DialogResult.Yes Then
                    cancelled = False
                End If
            End If

            ' Here fieldorder sits after the codec and bitrate options, while trim, rate and scale
            ' stay in front as in the 36 handler.
            Dim argument As String = String.Concat(" -threads 8 -i ", Chr(34), Item, Chr(34), trim, duree, fullhd, "-acodec pcm_s16le -vcodec dnxhd -b:v 120M ", fieldorder, " -y ", Chr(34), thefile, ".mov", Chr(34))
            Try

                point()
                boxencode.Text = "Fichier en cours : " & destination_file
                objProcess.StartInfo.Arguments = argument
                start()
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Return
                End If

                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim FileInfo As System.IO.FileInfo
                    FileInfo = My.Computer.FileSystem.GetFileInfo(Item)
                    Item = FileInfo.DirectoryName
                    Process.Start(Item)
                End If

                ' The temp file replaces any existing 120 result, and the hidden temp folder is
                ' removed before the size check.
                My.Computer.FileSystem.MoveFile(video, madestination, True)
                My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Dim FileInfot As System.IO.FileInfo
                FileInfot = My.Computer.FileSystem.GetFileInfo(madestination)
                If FileInfot.Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(madestination)
                    MessageBox.Show("Problème d'encodage", destination_file, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Return
                End If

            Catch
                My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", destination_file, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try

            ' Same one-at-a-time FTP handoff as in the 36 handler.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = madestination
                destinationpath = destination
                upload()
                Do
                    System.Threading.Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            If cancelled = True Then
                Return
            End If

        Next

    End Sub
    ''' <summary>
    ''' Same completion logic as the 36 handler, with the 120 message.
    ''' </summary>
    Sub DNxHD120_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DNxHD120.RunWorkerCompleted
        termine()
        If cancelled <> True And cancelftp <> True Then
            boxencode.Text = "Encodage en DNxHD 120 terminé !"
        End If
    End Sub
    ''' <summary>
    ''' Third variant: 185 Mbit/s with 10-bit 4:2:2 pixels, using the same interlaced field encoding
    ''' as the 120 handler.
    ''' </summary>
    Sub DNxHD185X_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DNxHD185X.DoWork

        Dim duration As String
        Dim trim As String
        Dim duree As String
        Dim fieldorder As String
        Dim fullhd As String

        For Each Item As String In ListBox1.Items
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            'lancement frames
            duration = String.Concat("-i ", Chr(34), Item, Chr(34), " -show_frames")
            objframe.StartInfo.Arguments = duration
            framedata()

            'gestion dossier destination
            Dim destination As String

            If CheckBox3.Checked Then
                destination = dest.Text
            Else
                destination = Path.GetDirectoryName(Item)
                dest.Text = destination
            End If

            Dim destination_file As String = Path.GetFileName(Item)
            Dim tempdir As New DirectoryInfo(destination)
            tempdir.CreateSubdirectory("temp")
            Dim tempdir2 As String = destination & "\temp\"

            Dim divideo As New DirectoryInfo(tempdir2)
            divideo.Attributes = FileAttributes.Hidden
            Dim video As String = tempdir2 & destination_file & ".mov"
            Dim sinextension As String = Path.GetFileNameWithoutExtension(destination_file)
            ' The _DNxHD_185_X suffix keeps this output apart from the other two profiles, so all
            ' three results can sit side by side in one folder.
            Dim madestination As String = destination & "\" & sinextension & "" & "_DNxHD_185_X.mov"
            Dim thefile As String = destination & "\temp\" & destination_file


            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                trim = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & " "
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                trim = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " "
            Else
                trim = " "
            End If

            If Form2.rate <> Nothing Then
                duree = "-r 25 "
            Else
                duree = Nothing
            End If

            If entrelace = 1 Then
                ' Same field-based encoding of interlaced sources as in the 120 handler.
                fieldorder = "-flags +ildct -top " & tff
            Else
                fieldorder = Nothing
            End If

            If dnxhdwidth < 1280 Then
                fullhd = "-s 1280x720 "
            ElseIf dnxhdwidth < 1920 Then
                fullhd = "-s 1920x1080 "
            Else
                fullhd = Nothing
            End If

            If File.Exists(madestination) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & sinextension + "_DNxHD_185_X.mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If result = DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Return
                ElseIf result = DialogResult.Yes Then
                    cancelled = False
                End If
            End If

            ' In this handler point() runs before the argument is built and before the Try block.
            point()
            ' -pix_fmt yuv422p10 requests the 10-bit 4:2:2 format of the 185 X profile. Apart from
            ' that and the 185M bitrate, the options match the 120 handler.
            Dim argument As String = String.Concat(" -threads 8 -i ", Chr(34), Item, Chr(34), trim, duree, fullhd, "-acodec pcm_s16le -vcodec dnxhd -b:v 185M ", fieldorder, " -pix_fmt yuv422p10 -y ", Chr(34), thefile, ".mov", Chr(34))

            Try
                boxencode.Text = "Fichier en cours : " & destination_file
                objProcess.StartInfo.Arguments = argument
                start()

                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Return
                End If

                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim FileInfo As System.IO.FileInfo
                    FileInfo = My.Computer.FileSystem.GetFileInfo(Item)
                    Item = FileInfo.DirectoryName
                    Process.Start(Item)
                End If

                ' Moves the encoded temp file over any existing 185 X result, then removes the
                ' temp folder.
                My.Computer.FileSystem.MoveFile(video, madestination, True)
                My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Dim FileInfot As System.IO.FileInfo
                FileInfot = My.Computer.FileSystem.GetFileInfo(madestination)
                If FileInfot.Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(madestination)
                    MessageBox.Show("Problème d'encodage", destination_file, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Return
                End If

            Catch
                My.Computer.FileSystem.DeleteDirectory(tempdir2, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", destination_file, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try

            ' Same FTP handoff and 100 ms polling as the other two handlers.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = madestination
                destinationpath = destination
                upload()
                Do
                    System.Threading.Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            ' A set cancelled flag stops the batch before the next source is probed.
            If cancelled = True Then
                Return
            End If

        Next

    End Sub
    ''' <summary>
    ''' Same completion logic as the other workers, with the 185 X message.
    ''' </summary>
    Sub DNxHD185X_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DNxHD185X.RunWorkerCompleted
        termine()
        If cancelled <> True And cancelftp <> True Then
            boxencode.Text = "Encodage en DNxHD 185 X terminé !"
        End If
    End Sub

End Class
