' Four BackgroundWorker handler pairs batch-encode every path in ListBox1 to H.264 with a
' command-line encoder, and they differ only in the audio and video bitrates they pass. For each
' file, a DoWork handler first queries frame data through objframe and framedata(). It then builds
' paths in a hidden temp subfolder of the destination, runs the encode through objProcess and
' start(), moves the result out of temp and can hand it to upload(). The shared field cancelled
' links these steps: the overwrite prompt, failures and the empty-output check set it, it is read
' right after start(), and a true value ends the batch. Each RunWorkerCompleted handler calls
' termine() and shows a completion message only when neither cancelled nor cancelftp is set.
Imports System.IO
Imports System.Threading
Imports System.ComponentModel

Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

Dim k As Double

    ''' <summary>
    ''' Runs on the worker thread and handles files strictly one after another, because each step
    ''' blocks until start() and any upload wait return. This variant uses 192k audio and 1400k
    ''' video.
    ''' </summary>
    Private Sub h264_TBD_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles h264_TBD.DoWork
        ' Iterates ListBox1.Items directly from the worker thread. The first file that sets
        ' cancelled ends the whole loop, so later files in the list are not processed.
        For Each sourceFile As String In ListBox1.Items
            ' Set on every iteration so the handler can touch form controls such as boxencode and
            ' dest from this background thread without the cross-thread check raising.
            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            ' Quoted input path plus -show_frames, e.g. -i "C:\v\clip.avi" -show_frames; the
            ' quotes keep a path with spaces as one argument.
            Dim listframe As String = "-i" & " " & Chr(34) & sourceFile & Chr(34) & " " & "-show_frames"
            objframe.StartInfo.Arguments = listframe
            ' Called once per file, before entrelace and tff are read below.
            framedata()
            Dim destinationFolder As String
            ' With CheckBox3 checked, every output goes to the folder typed in dest. Otherwise
            ' each file's own folder is used and written back into dest, so dest ends up showing
            ' the last file's folder.
            If CheckBox3.Checked = True Then
                destinationFolder = dest.Text
            Else
                destinationFolder = Path.GetDirectoryName(sourceFile)
                dest.Text = destinationFolder
            End If
            Dim filename As String = Path.GetFileName(sourceFile)
            Dim di As New IO.DirectoryInfo(destinationFolder)
            ' CreateSubdirectory returns the existing folder if temp is already there, so a
            ' leftover temp folder does not stop the run here.
            di.CreateSubdirectory("temp")
            Dim dirtemp As String = destinationFolder & "\temp\"
            Dim di2 As New IO.DirectoryInfo(dirtemp)
            ' Assigning Hidden replaces the folder's attribute set rather than adding one flag to
            ' it.
            di2.Attributes = FileAttributes.Hidden
            ' This is the path the encoder writes to: dirtemp equals destinationFolder & "\temp\",
            ' so movefile = destfile & ComboBox2.Text. For example, C:\v\clip.avi with ".mp4"
            ' gives C:\v\temp\clip.avi.mp4.
            Dim movefile As String = dirtemp & filename & ComboBox2.Text
            Dim outputfileisolated As String = Path.GetFileNameWithoutExtension(filename)
            ' The final name keeps the base name and adds _H.264 plus the ComboBox2 extension,
            ' e.g. C:\v\clip_H.264.mp4. The source extension is dropped here, unlike in destfile.
            Dim outputfile As String = destinationFolder & "\" & outputfileisolated & "_H.264" & ComboBox2.Text
            Dim destfile As String = destinationFolder & "\temp\" & filename
            Dim pix As String = "-pix_fmt yuv420p"
            Dim videofile As String
            ' When entrelace is 1, a yadif video filter is inserted with tff as its middle
            ' parameter. Otherwise videofile stays Nothing, which & concatenates as an empty
            ' string, so no filter appears in the arguments.
            If entrelace = 1 Then
                videofile = " -" + "filter:v yadif=0:" + tff + ":0"
            Else
                videofile = Nothing
            End If

            ' The prompt is shown from the worker thread and blocks the batch until answered. No
            ' deletes the temp folder and ends the whole batch, not just this file. Yes clears
            ' cancelled, and MoveFile later overwrites the existing output.
            If File.Exists(outputfile) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & outputfileisolated & "_H.264" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If result = Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    cancelled = False
                End If
            End If
            ' Order is input, optional filter, mp3 audio at 192k, libx264 video at 1400k, then
            ' yuv420p. -y lets the encoder replace a leftover temp file. Output always goes into
            ' temp, never straight to outputfile.
            Dim encodage As String = " -threads 8" & " -" + "i " + Chr(34) & sourceFile & Chr(34) & videofile & " -acodec mp3 -b:a 192k -vcodec libx264 -b:v 1400k" & " " & pix & " " + "-y " + Chr(34) & destfile + ComboBox2.Text & Chr(34)
            Try
                boxencode.Text = "Fichier en cours : " & filename
                objProcess.StartInfo.Arguments = encodage
                ' start() runs objProcess with the arguments above. The move below reads the
                ' encoder's output, so it relies on start() returning only after that file is
                ' written.
                start()

                ' Read right after start(), so a cancellation flagged during the encode removes
                ' the temp folder, partial output included, and ends the batch.
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                ' The folder is opened before the move, so the final file may appear in it a
                ' moment later. With both boxes checked, dest.Text is opened; with only CheckBox2
                ' checked, the source file's folder is opened.
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    System.Diagnostics.Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim leFichiertrouve As System.IO.FileInfo
                    leFichiertrouve = My.Computer.FileSystem.GetFileInfo(sourceFile)
                    ' Reassigning the loop variable only changes this iteration's copy;
                    ' enumeration of ListBox1.Items continues with the next item.
                    sourceFile = leFichiertrouve.DirectoryName
                    System.Diagnostics.Process.Start(sourceFile)
                End If

                ' Passing True overwrites outputfile if it already exists, which is how a Yes to
                ' the prompt takes effect. The temp folder is removed right after.
                My.Computer.FileSystem.MoveFile(movefile, outputfile, True) 'déplace le fichier
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents) 'supprime le dossier temporaire


                ' A zero-byte result counts as a failed encode: the file is deleted, an error is
                ' shown and the batch stops.
                If My.Computer.FileSystem.GetFileInfo(outputfile).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(outputfile)
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            Catch
                ' Any exception from the encode, folder opening, move or size check lands here.
                ' Setting cancelled skips the upload below, and the check after it stops the
                ' batch.
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try
            ' Uploads only when Form7.FTP is set and this file succeeded. The file path and its
            ' folder reach upload() through the shared fields uploadfile and destinationpath.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = outputfile
                destinationpath = destinationFolder
                upload()
                ' Polls every 100 ms and leaves only once uploadfile is set back to Nothing
                ' elsewhere, so each upload finishes before the next file starts.
                Do
                    Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            ' Picks up cancelled set by the Catch block. Exit Sub ends DoWork, and
            ' RunWorkerCompleted runs next.
            If cancelled Then Exit Sub

        Next
    End Sub

    ''' <summary>
    ''' Runs after DoWork returns, whether it finished the list or left early. termine() always
    ''' runs, and the success text is shown only if neither cancelled nor cancelftp is true.
    ''' </summary>
    Private Sub h264_TBD_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles h264_TBD.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Encodage en H.264 terminé !"
        End If
    End Sub

    ''' <summary>
    ''' Same per-file flow as h264_TBD_DoWork, but with 256k audio and 8000k video.
    ''' </summary>
    Private Sub h264_BD_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles h264_BD.DoWork
        ' A No on the overwrite prompt, a cancellation seen after start(), an empty output or an
        ' exception ends the loop for the remaining files.
        For Each sourceFile As String In ListBox1.Items
            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            Dim listframe As String = "-i" & " " & Chr(34) & sourceFile & Chr(34) & " " & "-show_frames"
            objframe.StartInfo.Arguments = listframe
            framedata()
            Dim destinationFolder As String
            If CheckBox3.Checked = True Then
                ' dest.Text is read from the worker thread for every file, so a change typed
                ' mid-batch affects the next file.
                destinationFolder = dest.Text
            Else
                destinationFolder = Path.GetDirectoryName(sourceFile)
                dest.Text = destinationFolder
            End If
            Dim filename As String = Path.GetFileName(sourceFile)
            Dim di As New IO.DirectoryInfo(destinationFolder)
            di.CreateSubdirectory("temp")
            Dim dirtemp As String = destinationFolder & "\temp\"
            Dim di2 As New IO.DirectoryInfo(dirtemp)
            di2.Attributes = FileAttributes.Hidden
            ' Must match the file the encoder produces, which is destfile plus the ComboBox2
            ' extension; if either path changes, the move below fails and lands in the Catch
            ' block.
            Dim movefile As String = dirtemp & filename & ComboBox2.Text
            Dim outputfileisolated As String = Path.GetFileNameWithoutExtension(filename)
            Dim outputfile As String = destinationFolder & "\" & outputfileisolated & "_H.264" & ComboBox2.Text
            Dim destfile As String = destinationFolder & "\temp\" & filename
            Dim pix As String = "-pix_fmt yuv420p"
            Dim videofile As String
            If entrelace = 1 Then
                videofile = " -" + "filter:v yadif=0:" + tff + ":0"
            Else
                videofile = Nothing
            End If

            ' Existence is checked on the final name, not on the temp file, since the encoder
            ' writes to temp with -y.
            If File.Exists(outputfile) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & outputfileisolated & "_H.264" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If result = Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    cancelled = False
                End If
            End If
            ' Only the bitrates differ from the other handlers: 256k mp3 audio and 8000k libx264
            ' video.
            Dim encodage As String = " -threads 8" & " -" + "i " + Chr(34) & sourceFile & Chr(34) & videofile & " -acodec mp3 -b:a 256k -vcodec libx264 -b:v 8000k" & " " & pix & " " + "-y " + Chr(34) & destfile + ComboBox2.Text & Chr(34)
            Try
                boxencode.Text = "Fichier en cours : " & filename
                objProcess.StartInfo.Arguments = encodage
                start()

                ' Checked before the folder opening and the move, so a cancelled encode leaves no
                ' file in the destination.
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    System.Diagnostics.Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim leFichiertrouve As System.IO.FileInfo
                    leFichiertrouve = My.Computer.FileSystem.GetFileInfo(sourceFile)
                    sourceFile = leFichiertrouve.DirectoryName
                    System.Diagnostics.Process.Start(sourceFile)
                End If

                My.Computer.FileSystem.MoveFile(movefile, outputfile, True) 'déplace le fichier
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents) 'supprime le dossier temporaire


                ' The length is read from outputfile after the move, not from the temp copy that
                ' was just deleted.
                If My.Computer.FileSystem.GetFileInfo(outputfile).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(outputfile)
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            Catch
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try
            ' Each upload must finish, signalled by uploadfile returning to Nothing, before the
            ' next file's frame query starts.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = outputfile
                destinationpath = destinationFolder
                upload()
                Do
                    Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            If cancelled Then Exit Sub

        Next
    End Sub

    ''' <summary>
    ''' Same as the other completion handlers; the same message is shown whatever bitrate was used.
    ''' </summary>
    Private Sub h264_BD_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles h264_BD.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Encodage en H.264 terminé !"
        End If
    End Sub

    ''' <summary>
    ''' Same per-file flow as h264_TBD_DoWork, but with 320k audio and 20000k video.
    ''' </summary>
    Private Sub h264_DS_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles h264_DS.DoWork
        For Each sourceFile As String In ListBox1.Items
            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            Dim listframe As String = "-i" & " " & Chr(34) & sourceFile & Chr(34) & " " & "-show_frames"
            objframe.StartInfo.Arguments = listframe
            framedata()
            Dim destinationFolder As String
            If CheckBox3.Checked = True Then
                destinationFolder = dest.Text
            Else
                destinationFolder = Path.GetDirectoryName(sourceFile)
                dest.Text = destinationFolder
            End If
            Dim filename As String = Path.GetFileName(sourceFile)
            Dim di As New IO.DirectoryInfo(destinationFolder)
            ' The temp folder sits under the destination folder, so its path depends on the
            ' CheckBox3 choice above.
            di.CreateSubdirectory("temp")
            Dim dirtemp As String = destinationFolder & "\temp\"
            Dim di2 As New IO.DirectoryInfo(dirtemp)
            di2.Attributes = FileAttributes.Hidden
            Dim movefile As String = dirtemp & filename & ComboBox2.Text
            Dim outputfileisolated As String = Path.GetFileNameWithoutExtension(filename)
            Dim outputfile As String = destinationFolder & "\" & outputfileisolated & "_H.264" & ComboBox2.Text
            ' Keeps the source extension, so the encoder's file name ends in both extensions, e.g.
            ' clip.avi.mp4.
            Dim destfile As String = destinationFolder & "\temp\" & filename
            Dim pix As String = "-pix_fmt yuv420p"
            Dim videofile As String
            If entrelace = 1 Then
                videofile = " -" + "filter:v yadif=0:" + tff + ":0"
            Else
                videofile = Nothing
            End If

            ' Only the final name is compared, so two sources with the same base name but
            ' different extensions map to the same output and trigger this prompt.
            If File.Exists(outputfile) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & outputfileisolated & "_H.264" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If result = Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    cancelled = False
                End If
            End If
            ' 320k mp3 audio and 20000k libx264 video; -threads 8 is fixed whatever the machine.
            Dim encodage As String = " -threads 8" & " -" + "i " + Chr(34) & sourceFile & Chr(34) & videofile & " -acodec mp3 -b:a 320k -vcodec libx264 -b:v 20000k" & " " & pix & " " + "-y " + Chr(34) & destfile + ComboBox2.Text & Chr(34)
            Try
                boxencode.Text = "Fichier en cours : " & filename
                objProcess.StartInfo.Arguments = encodage
                start()

                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    System.Diagnostics.Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim leFichiertrouve As System.IO.FileInfo
                    leFichiertrouve = My.Computer.FileSystem.GetFileInfo(sourceFile)
                    ' Only this iteration's copy of sourceFile changes; the next item is read from
                    ' ListBox1 as usual.
                    sourceFile = leFichiertrouve.DirectoryName
                    System.Diagnostics.Process.Start(sourceFile)
                End If

                My.Computer.FileSystem.MoveFile(movefile, outputfile, True) 'déplace le fichier
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents) 'supprime le dossier temporaire


                ' An empty file after the move is treated as an encode failure and stops the
                ' batch.
                If My.Computer.FileSystem.GetFileInfo(outputfile).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(outputfile)
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            Catch
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try
            ' Uses And, so both conditions are evaluated. The upload targets outputfile in the
            ' final folder, not the deleted temp copy.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = outputfile
                destinationpath = destinationFolder
                upload()
                Do
                    Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            If cancelled Then Exit Sub

        Next
    End Sub

    ''' <summary>
    ''' termine() runs even after a cancelled or failed batch; only the success text depends on the
    ''' two flags.
    ''' </summary>
    Private Sub h264_DS_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles h264_DS.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Encodage en H.264 terminé !"
        End If
    End Sub

    ''' <summary>
    ''' Same per-file flow as h264_TBD_DoWork, but with 320k audio and 50000k video, the highest
    ''' video bitrate of the four.
    ''' </summary>
    Private Sub h264_THD_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles h264_THD.DoWork
        For Each sourceFile As String In ListBox1.Items
            Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            Dim listframe As String = "-i" & " " & Chr(34) & sourceFile & Chr(34) & " " & "-show_frames"
            objframe.StartInfo.Arguments = listframe
            ' The frame query runs before the overwrite prompt, so it happens even for files the
            ' user then declines.
            framedata()
            Dim destinationFolder As String
            If CheckBox3.Checked = True Then
                destinationFolder = dest.Text
            Else
                destinationFolder = Path.GetDirectoryName(sourceFile)
                dest.Text = destinationFolder
            End If
            Dim filename As String = Path.GetFileName(sourceFile)
            Dim di As New IO.DirectoryInfo(destinationFolder)
            di.CreateSubdirectory("temp")
            Dim dirtemp As String = destinationFolder & "\temp\"
            Dim di2 As New IO.DirectoryInfo(dirtemp)
            di2.Attributes = FileAttributes.Hidden
            Dim movefile As String = dirtemp & filename & ComboBox2.Text
            Dim outputfileisolated As String = Path.GetFileNameWithoutExtension(filename)
            Dim outputfile As String = destinationFolder & "\" & outputfileisolated & "_H.264" & ComboBox2.Text
            Dim destfile As String = destinationFolder & "\temp\" & filename
            Dim pix As String = "-pix_fmt yuv420p"
            Dim videofile As String
            If entrelace = 1 Then
                videofile = " -" + "filter:v yadif=0:" + tff + ":0"
            Else
                videofile = Nothing
            End If

            ' A No here deletes the temp folder created above for this file and leaves earlier
            ' outputs in place.
            If File.Exists(outputfile) Then
                Dim result As DialogResult = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & outputfileisolated & "_H.264" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If result = Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    cancelled = False
                End If
            End If
            ' 320k mp3 audio and 50000k libx264 video; the rest of the argument string matches the
            ' other handlers.
            Dim encodage As String = " -threads 8" & " -" + "i " + Chr(34) & sourceFile & Chr(34) & videofile & " -acodec mp3 -b:a 320k -vcodec libx264 -b:v 50000k" & " " & pix & " " + "-y " + Chr(34) & destfile + ComboBox2.Text & Chr(34)
            Try
                boxencode.Text = "Fichier en cours : " & filename
                objProcess.StartInfo.Arguments = encodage
                start()

                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    System.Diagnostics.Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim leFichiertrouve As System.IO.FileInfo
                    leFichiertrouve = My.Computer.FileSystem.GetFileInfo(sourceFile)
                    sourceFile = leFichiertrouve.DirectoryName
                    System.Diagnostics.Process.Start(sourceFile)
                End If

                My.Computer.FileSystem.MoveFile(movefile, outputfile, True) 'déplace le fichier
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents) 'supprime le dossier temporaire


                ' A zero-length file is deleted here rather than left in the destination.
                If My.Computer.FileSystem.GetFileInfo(outputfile).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(outputfile)
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            Catch
                My.Computer.FileSystem.DeleteDirectory(dirtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try
            ' The upload happens after the move and the empty-output check, so only a non-empty
            ' final file is sent.
            If Form7.FTP <> Nothing And cancelled <> True Then
                uploadfile = outputfile
                destinationpath = destinationFolder
                upload()
                Do
                    Thread.Sleep(100)
                Loop While uploadfile <> Nothing
            End If
            If cancelled Then Exit Sub

        Next
    End Sub

    ''' <summary>
    ''' Same completion handling as the other three workers.
    ''' </summary>
    Private Sub h264_THD_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles h264_THD.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Encodage en H.264 terminé !"
        End If
    End Sub
End Class
