Imports System.IO
Imports AxWMPLib
Imports WMPLib


Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form



    ''' <summary>
    ''' Runs on a worker thread and encodes each path in ListBox1 in order to ProRes 422 HQ. For
    ''' each file it builds the encoder arguments, writes the result into a hidden temp folder under
    ''' the destination, and moves it to its final name. It then optionally hands the file to
    ''' upload(). It reads the fields cancelled, uploadfile, destinationpath and objProcess, which
    ''' it shares with the rest of Form1. A No on the overwrite prompt, cancelled being true after a
    ''' file, or any exception ends the whole batch rather than skipping one file.
    ''' </summary>
    Private Sub proreshq_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles proreshq.DoWork


        Dim encodename As String
        Dim destinationfolder As String
        Dim filename As String
        Dim temporaryfolder As String
        Dim temporaryhiddenfolder As String
        Dim outputname As String
        Dim oname As String
        Dim extensionname As String
        Dim outputpath As String
        Dim timing As String
        Dim rate As String
        Dim result As DialogResult


        ' Each item is used as a full source file path, even though the variable's name says
        ' folder.
        For Each temporaryhiddenfolder In ListBox1.Items

            ' The loop body reads and writes controls (boxencode, dest, CheckBox2, CheckBox3) from
            ' the worker thread, so the cross-thread check is switched off before any of them are
            ' touched.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

            boxencode.ForeColor = Color.DarkGray

            ' With CheckBox3 checked, every file goes to the folder typed in dest. Otherwise each
            ' file stays beside its source, and that folder is written back into dest so later
            ' steps can read it there.
            If CheckBox3.Checked = True Then
                destinationfolder = dest.Text
            Else
                destinationfolder = Path.GetDirectoryName(temporaryhiddenfolder)
                dest.Text = destinationfolder
            End If

            filename = Path.GetFileName(temporaryhiddenfolder)

            ' CreateSubdirectory does not fail when temp already exists, so batches that reuse one
            ' destination keep sharing a single temp folder.
            Dim DI As New IO.DirectoryInfo(destinationfolder)
            DI.CreateSubdirectory("temp")

            temporaryfolder = destinationfolder & "\temp\"
            Dim dir As New IO.DirectoryInfo(temporaryfolder)
            dir.Attributes = FileAttributes.Hidden

            ' encodename and the encoder target oname & ".mov" name the same file. For example,
            ' D:\in\clip.avi with destination D:\in is encoded to D:\in\temp\clip.avi.mov and
            ' later moved to D:\in\clip_ProRes_422_HQ.mov.
            encodename = temporaryfolder & filename & ".mov"
            extensionname = Path.GetFileNameWithoutExtension(filename)
            outputname = destinationfolder & "\" & extensionname & "_ProRes_422_HQ" & ".mov"
            oname = destinationfolder & "\temp\" & filename


            ' The trim comes from Form3. All four start parts plus all four length parts give -ss
            ' and -t, and start parts alone give only -ss. For example, start 00,01,30,500 and
            ' length 00,00,10,0 become " -ss 00:01:30.500 -t 00:00:10.0". A length with no start
            ' adds no trim at all.
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                timing = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + " -t " + Form3.length1 + ":" + Form3.length2 + ":" + Form3.length3 + "." + Form3.length4 + ""
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                timing = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + ""
            Else
                timing = Nothing
            End If


            ' Only whether Form2.rate is set matters here. Whatever it holds, the output is forced
            ' to 25 frames per second.
            If Form2.rate <> Nothing Then
                rate = " -r 25"
            Else
                rate = Nothing
            End If


            ' Answering No deletes the temp folder, marks the run cancelled, and Return leaves
            ' DoWork, so the remaining list items are not encoded. Answering Yes clears cancelled,
            ' and the existing file is later replaced by MoveFile.
            If File.Exists(outputname) Then
                result = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & extensionname & "_ProRes_422_HQ.mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                If result = System.Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Return
                ElseIf result = System.Windows.Forms.DialogResult.Yes Then
                    cancelled = False
                End If
            End If


            ' Paths are wrapped in Chr(34) quotes so spaces survive. timing and rate are Nothing
            ' when unused and then add nothing to the string. -profile:v 3 selects the HQ ProRes
            ' profile that matches the output suffix, and -y lets the encoder overwrite a leftover
            ' file in temp.
            outputpath = " -threads 8 -i " & Chr(34) & temporaryhiddenfolder & Chr(34) & timing & rate & " -vcodec prores -profile:v 3 -acodec pcm_s24le -y " & Chr(34) & oname & ".mov" & Chr(34) & ""


            Try


                point()

                boxencode.Text = "Fichier en cours : " & filename

                ' The arguments must be set on objProcess before start() is called. Each file
                ' replaces the previous file's arguments.
                objProcess.StartInfo.Arguments = outputpath

                start()

                ' The steps below read cancelled and move the encoded file right after start()
                ' returns, so they rely on the encode having ended by then.
                If cancelled = True Then

                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    Exit Sub
                Else
                    ' The folder is opened before the move. When CheckBox3 is off, the source's
                    ' parent folder is also the destination folder.
                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                        System.Diagnostics.Process.Start(dest.Text)
                    ElseIf CheckBox2.Checked = True Then
                        Dim repertoire As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(temporaryhiddenfolder)
                        Dim parent As String = repertoire.DirectoryName
                        System.Diagnostics.Process.Start(parent)
                    End If

                    ' Overwrite is True, so an existing output the user agreed to replace is
                    ' swapped out. Deleting temp afterwards removes anything else left inside it.
                    My.Computer.FileSystem.MoveFile(encodename, outputname, True)

                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    ' A zero-length result counts as a failed encode: it is deleted, an error is
                    ' shown, and the batch stops.
                    If (My.Computer.FileSystem.GetFileInfo(outputname).Length = 0) Then
                        My.Computer.FileSystem.DeleteFile(outputname)
                        System.Windows.Forms.MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cancelled = True
                        Exit Sub
                    End If
                End If

            Catch

                ' Any exception in the steps above is handled the same way: temp is removed, an
                ' error is shown, and cancelled is set. This skips the upload and ends the loop at
                ' the check below.
                My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                System.Windows.Forms.MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True

            End Try


            ' An upload is attempted only when Form7.FTP is set and this file was not cancelled.
            ' The upload gets the final output path and its folder through the uploadfile and
            ' destinationpath fields.
            If Form7.FTP <> Nothing And cancelled = False Then

                uploadfile = outputname
                destinationpath = destinationfolder

                upload()

                ' Polls every 100 ms until uploadfile is set back to Nothing. Nothing in this loop
                ' clears it, so the next file waits until uploadfile is cleared outside this loop.
                Do
                    Threading.Thread.Sleep(100)
                Loop Until uploadfile = Nothing

            End If

            If cancelled = True Then
                Exit Sub
            End If

        Next

    End Sub

    ''' <summary>
    ''' termine() always runs when the worker ends. The success text is shown only if neither the
    ''' encode nor the FTP step was cancelled, so a stopped batch leaves whatever text boxencode
    ''' already had.
    ''' </summary>
    Private Sub proreshq_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles proreshq.RunWorkerCompleted


        termine()

        If cancelled = False And cancelftp = False Then

            boxencode.Text = "Encodage en Apple ProRes terminé !"

        End If

    End Sub

    ''' <summary>
    ''' Same per-file flow as proreshq_DoWork. The only differences are -profile:v 2 and the
    ''' _ProRes_422 suffix, so any change to the shared steps has to be made in all three workers.
    ''' </summary>
    Private Sub prores_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles prores.DoWork


        Dim encodename As String
        Dim destinationfolder As String
        Dim filename As String
        Dim temporaryfolder As String
        Dim temporaryhiddenfolder As String
        Dim outputname As String
        Dim oname As String
        Dim extensionname As String
        Dim outputpath As String
        Dim timing As String
        Dim rate As String
        Dim result As DialogResult

        For Each temporaryhiddenfolder In ListBox1.Items

            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

            boxencode.ForeColor = Color.DarkGray

            If CheckBox3.Checked = True Then
                destinationfolder = dest.Text
            Else
                destinationfolder = Path.GetDirectoryName(temporaryhiddenfolder)
                dest.Text = destinationfolder
            End If

            filename = Path.GetFileName(temporaryhiddenfolder)

            Dim DI As New IO.DirectoryInfo(destinationfolder)
            DI.CreateSubdirectory("temp")

            temporaryfolder = destinationfolder & "\temp\"
            Dim dir As New IO.DirectoryInfo(temporaryfolder)
            dir.Attributes = FileAttributes.Hidden

            encodename = temporaryfolder & filename & ".mov"
            extensionname = Path.GetFileNameWithoutExtension(filename)
            ' The suffix here must match the one in the overwrite prompt below, or the prompt will
            ' name a different file than the one being checked.
            outputname = destinationfolder & "\" & extensionname & "_ProRes_422" & ".mov"
            oname = destinationfolder & "\temp\" & filename

            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                timing = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + " -t " + Form3.length1 + ":" + Form3.length2 + ":" + Form3.length3 + "." + Form3.length4 + ""
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                timing = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + ""
            Else
                timing = Nothing
            End If

            If Form2.rate <> Nothing Then
                rate = " -r 25"
            Else
                rate = Nothing
            End If

            If File.Exists(outputname) Then
                result = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & extensionname & "_ProRes_422" & ".mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                If result = System.Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Return
                ElseIf result = System.Windows.Forms.DialogResult.Yes Then
                    cancelled = False
                End If
            End If

            ' -profile:v 2 is the standard 422 profile. Apart from that, the arguments are built
            ' exactly as in the HQ worker.
            outputpath = " -threads 8 -i " & Chr(34) & temporaryhiddenfolder & Chr(34) & timing & rate & " -vcodec prores -profile:v 2 -acodec pcm_s24le -y " & Chr(34) & oname & ".mov" & Chr(34) & ""

            Try

                point()

                boxencode.Text = "Fichier en cours : " & filename

                objProcess.StartInfo.Arguments = outputpath

                start()

                If cancelled = True Then

                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                Else
                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                        System.Diagnostics.Process.Start(dest.Text)
                    ElseIf CheckBox2.Checked = True Then
                        Dim repertoire As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(temporaryhiddenfolder)
                        Dim parent As String = repertoire.DirectoryName
                        System.Diagnostics.Process.Start(parent)
                    End If

                    My.Computer.FileSystem.MoveFile(encodename, outputname, True)

                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    If (My.Computer.FileSystem.GetFileInfo(outputname).Length = 0) Then
                        My.Computer.FileSystem.DeleteFile(outputname)
                        System.Windows.Forms.MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cancelled = True
                        Exit Sub
                    End If
                End If

            Catch

                My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                System.Windows.Forms.MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True

            End Try


            If Form7.FTP <> Nothing And cancelled = False Then

                uploadfile = outputname
                destinationpath = destinationfolder

                upload()

                Do
                    Threading.Thread.Sleep(100)
                Loop Until uploadfile = Nothing

            End If

            If cancelled = True Then
                Exit Sub
            End If

        Next

    End Sub

    Private Sub prores_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles prores.RunWorkerCompleted

        termine()

        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Encodage en Apple ProRes terminé !"
        End If

    End Sub

    ''' <summary>
    ''' Encodes each listed file to 720x576, 25 fps DV in a .mov file, with 48 kHz stereo 16-bit PCM
    ''' audio. When all four Form2 timecode parts are set, it also burns a running timecode into the
    ''' picture and uses the _DV_TC suffix instead of _DV.
    ''' </summary>
    Private Sub DV_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DV.DoWork


        Dim encodename As String
        Dim destinationfolder As String
        Dim filename As String
        Dim temporaryfolder As String
        Dim temporaryhiddenfolder As String
        Dim outputname As String
        Dim oname As String
        Dim extensionname As String
        Dim outputpath As String
        Dim timing As String
        Dim result As DialogResult
        Dim result2 As DialogResult

        For Each temporaryhiddenfolder In ListBox1.Items

            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

            boxencode.ForeColor = Color.DarkGray

            ' With a timecode requested, objdata is given only the input path and data() is run
            ' before the output is prepared. tc1 to tc4 are read from Form2 only after data() has
            ' run.
            If Form2.timecode1 <> Nothing And Form2.timecode2 <> Nothing And Form2.timecode3 <> Nothing And Form2.timecode4 <> Nothing Then
                Dim data As String
                data = "-i " & Chr(34) & temporaryhiddenfolder & Chr(34)
                objdata.StartInfo.Arguments = data
                Call Me.data()
            End If

            If CheckBox3.Checked = True Then
                destinationfolder = dest.Text
            Else
                destinationfolder = Path.GetDirectoryName(temporaryhiddenfolder)
                dest.Text = destinationfolder
            End If

            filename = Path.GetFileName(temporaryhiddenfolder)

            Dim DI As New IO.DirectoryInfo(destinationfolder)
            DI.CreateSubdirectory("temp")

            temporaryfolder = destinationfolder & "\temp\"
            Dim dir As New IO.DirectoryInfo(temporaryfolder)
            dir.Attributes = FileAttributes.Hidden
            encodename = temporaryfolder & filename & ".mov"
            extensionname = Path.GetFileNameWithoutExtension(filename)
            oname = destinationfolder & "\temp\" & filename

            Dim tc1 As String
            Dim tc2 As String
            Dim tc3 As String
            Dim tc4 As String

            tc1 = Form2.timecode1
            tc2 = Form2.timecode2
            tc3 = Form2.timecode3
            tc4 = Form2.timecode4

            ' With a full trim, each timecode part has its start part subtracted, so the burned-in
            ' count follows the trimmed clip. The string parts are converted to numbers and back
            ' to strings. For example, tc2 "10" minus start2 "02" becomes "8".
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then

                tc1 = tc1 - (Form3.start1)
                tc2 = tc2 - (Form3.start2)
                tc3 = tc3 - (Form3.start3)
                ' Division is done before subtraction. For example, tc4 "12" with start4 "20"
                ' gives 12 − 0.5, so tc4 becomes "11.5".
                tc4 = tc4 - (Form3.start4) / 40

            End If

            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                timing = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + " -t " + Form3.length1 + ":" + Form3.length2 + ":" + Form3.length3 + "." + Form3.length4 + ""
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                timing = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + ""
            Else
                timing = Nothing
            End If

            ' The timecode and plain branches each choose their own output name and overwrite
            ' prompt, so the check for an existing file always matches the file this pass will
            ' write.
            If Form2.timecode1 <> Nothing And Form2.timecode2 <> Nothing And Form2.timecode3 <> Nothing And Form2.timecode4 <> Nothing Then

                outputname = destinationfolder & "\" & extensionname & "_DV_TC" & ".mov"
                If File.Exists(outputname) Then
                    result = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & extensionname & "_DV_TC" & ".mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If result = System.Windows.Forms.DialogResult.No Then
                        My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        cancelled = True
                        Return
                    ElseIf result = System.Windows.Forms.DialogResult.Yes Then
                        cancelled = False
                    End If
                End If
                ' Inside the drawtext filter the colons in the timecode are escaped as "\:", so
                ' they are not read as option separators. The timecode is centred horizontally
                ' (x=(w-tw)/2), drawn two line heights above the bottom, and put on a translucent
                ' black box. ComboBox2's ratio has "/" replaced by ":", so "16/9" is passed as
                ' -aspect 16:9.
                outputpath = " -threads 8 -i " & Chr(34) & temporaryhiddenfolder & Chr(34) & timing & " -aspect " & ComboBox2.Text.Replace("/", ":") & " -acodec pcm_s16le -ar 48000 -ac 2 -s 720x576 -vcodec dvvideo -b:v 25000 -r 25 -vf " & Chr(34) & "drawtext=fontfile=arial.ttf: timecode='" & tc1 & "\:" & tc2 & "\:" & tc3 & "\:" & tc4 & "': r=25: x=(w-tw)/2: y=h-(2*lh): fontcolor=white: fontsize=" & tc & ": box=1: boxcolor=0x00000099" & Chr(34) & " -y " & Chr(34) & oname & ".mov" & Chr(34) & ""

            Else
                outputname = destinationfolder & "\" & extensionname & "_DV" & ".mov"
                If File.Exists(outputname) Then
                    result2 = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " & extensionname & "_DV" & ".mov" & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If result2 = System.Windows.Forms.DialogResult.No Then
                        My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        cancelled = True
                        Return
                    ElseIf result2 = System.Windows.Forms.DialogResult.Yes Then
                        cancelled = False
                    End If
                End If
                ' Same arguments as the timecode branch without the -vf drawtext filter.
                outputpath = " -threads 8 -i " & Chr(34) & temporaryhiddenfolder & Chr(34) & timing & " -aspect " & ComboBox2.Text.Replace("/", ":") & " -acodec pcm_s16le -ar 48000 -ac 2 -s 720x576 -vcodec dvvideo -b:v 25000 -r 25 -y " & Chr(34) & oname & ".mov" & Chr(34) & ""

            End If


            Try

                point()

                boxencode.Text = "Fichier en cours : " & filename

                ' From here on, the DV worker follows the shared steps: encode, check for
                ' cancellation, optionally open the folder, move, check for an empty result, and
                ' upload.
                objProcess.StartInfo.Arguments = outputpath
                start()

                If cancelled = True Then

                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                Else

                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                        System.Diagnostics.Process.Start(dest.Text)
                    ElseIf CheckBox2.Checked = True Then
                        Dim repertoire As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(temporaryhiddenfolder)
                        Dim parent As String = repertoire.DirectoryName
                        System.Diagnostics.Process.Start(parent)
                    End If

                    My.Computer.FileSystem.MoveFile(encodename, outputname, True)

                    My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    If (My.Computer.FileSystem.GetFileInfo(outputname).Length = 0) Then
                        My.Computer.FileSystem.DeleteFile(outputname)
                        System.Windows.Forms.MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cancelled = True
                        Exit Sub
                    End If
                End If

            Catch

                My.Computer.FileSystem.DeleteDirectory(temporaryfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                System.Windows.Forms.MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True

            End Try

            ' The upload wait works as in the ProRes workers, so every DV file is fully uploaded
            ' before the next one starts encoding.
            If Form7.FTP <> Nothing And cancelled = False Then

                uploadfile = outputname
                destinationpath = destinationfolder

                upload()

                Do
                    Threading.Thread.Sleep(100)
                Loop Until uploadfile = Nothing

            End If

            If cancelled = True Then
                Exit Sub
            End If

        Next

    End Sub

    ''' <summary>
    ''' The finished message names DV PAL, but it follows the same rule as the ProRes workers: it is
    ''' shown only when neither cancelled nor cancelftp is set.
    ''' </summary>
    Private Sub DV_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DV.RunWorkerCompleted

        termine()
        If cancelled = False And cancelftp = False Then
            boxencode.Text = "Encodage en DV PAL terminé !"
        End If

    End Sub

End Class
