' Runs two background batch jobs over every path in ListBox1. One re-encodes each clip to a Motion
' JPEG QuickTime movie, optionally with a burned-in timecode; the other takes a single frame as a
' JPEG thumbnail. Both read their settings from fields on Form2, Form3 and Form7 and from the
' form's checkboxes, build an argument string for objProcess, run it through point() and start(),
' and move the result out of a hidden temp folder under the destination. The shared cancelled flag
' carries failures and declined overwrites to the loop, which stops at the first one, and to the
' RunWorkerCompleted handlers. When Form7.FTP is set, each finished file goes to upload() through
' the uploadfile and destinationpath fields.
Imports System.IO
Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Encodes each listed file in turn, blocking on each encode and each upload, so files are
    ''' handled strictly one after another and any Exit Sub abandons the remaining items.
    ''' </summary>
    Private Sub jpeg_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles jpeg.DoWork
        Dim filepath As String
        Dim str2 As String
        Dim str3 As String
        Dim str4 As String
        Dim f As String
        Dim destination As String
        Dim destinationfolder As DirectoryInfo
        Dim imagefile As String
        Dim tempfile As String
        Dim movieoutput As String
        Dim tempquicktime As String
        Dim tempcutmovie As DirectoryInfo
        Dim starttime As String
        Dim tcin1 As String
        Dim tcin2 As String
        Dim tcin3 As String
        Dim tcin4 As String
        Dim filename As String
        Dim resultatjpeg As DialogResult
        Dim resultatjpeg3 As DialogResult
        Dim entrelacef As String
        Dim decker2 As String
        For Each filepath In ListBox1.Items
            ' Turns off the cross-thread check so this worker thread can set boxencode and dest
            ' directly; it is reset on every pass but takes effect from the first.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            ' With CheckBox3 ticked, every file goes to the folder typed in dest; otherwise each
            ' goes beside its source and dest is updated to show that folder.
            If CheckBox3.Checked = True Then
                destination = dest.Text
            Else
                destination = System.IO.Path.GetDirectoryName(filepath)
                dest.Text = destination
            End If
            ' Not binds looser than = and And binds tighter than Or, so this runs when all four
            ' timecode parts are set, or when Form2.croped is set on its own; objdata then gets
            ' the source as its only input and data() runs before the encode arguments are built.
            If Not Form2.timecode1 = Nothing And Not Form2.timecode2 = Nothing And Not Form2.timecode3 = Nothing And Not Form2.timecode4 = Nothing Or Not Form2.croped = Nothing Then
                decker2 = "-i """ + filepath + """"
                objdata.StartInfo.Arguments = decker2
                data()
            End If
            filename = System.IO.Path.GetFileName(filepath)
            destinationfolder = New DirectoryInfo(destination)
            ' The temp folder is created if needed and marked hidden; assigning Attributes
            ' replaces any other attributes with Hidden alone.
            destinationfolder.CreateSubdirectory("temp")
            tempfile = destination + "\temp\"
            tempcutmovie = New DirectoryInfo(tempfile)
            tempcutmovie.Attributes = FileAttributes.Hidden
            ' imagefile and tempquicktime plus ".mov" name the same file, so the file the encoder
            ' writes is the one moved later: D:\clips\a.mxf with no fixed destination gives
            ' D:\clips\temp\a.mxf.mov, which ends up as D:\clips\a_QT_JPEG.mov.
            imagefile = tempfile + filename + ".mov"
            str3 = Path.GetFileNameWithoutExtension(filename)
            tempquicktime = destination + "\temp\" + filename
            ' ajout des timecodes
            If Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing And Not Form3.length1 = Nothing And Not Form3.length2 = Nothing And Not Form3.length3 = Nothing And Not Form3.length4 = Nothing Then
                ' A start and a length on Form3 give a trimmed section, e.g. start 00,01,30,400
                ' and length 00,00,10,0 give " -ss 00:01:30.400 -t 00:00:10.0". A start alone
                ' gives only -ss, and anything less leaves starttime Nothing, which adds nothing
                ' when concatenated.
                starttime = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + " -t " + Form3.length1 + ":" + Form3.length2 + ":" + Form3.length3 + "." + Form3.length4 + ""
            ElseIf Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing Then
                starttime = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + ""
            Else
                starttime = Nothing
            End If
            ' tcin holds the timecode parts to burn in; only when both a start and a length are
            ' set is each part reduced by the matching start part.
            tcin1 = Form2.timecode1
            tcin2 = Form2.timecode2
            tcin3 = Form2.timecode3
            tcin4 = Form2.timecode4

            If Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing And Not Form3.length1 = Nothing And Not Form3.length2 = Nothing And Not Form3.length3 = Nothing And Not Form3.length4 = Nothing Then
                ' The strings are converted to numbers for the subtraction and back to strings,
                ' with no carry between parts: timecode 10,05,40,12 and start 00,01,30,400 give
                ' 10, 4, 10 and 12 - 400/40 = 2.
                tcin1 = tcin1 - Form3.start1
                tcin2 = tcin2 - Form3.start2
                tcin3 = tcin3 - Form3.start3
                tcin4 = tcin4 - (Form3.start4 / 40)
            End If

            ' With deinterlacing on, yadif becomes its own -vf option when no timecode is set, or
            ' a comma-led suffix chained inside the drawtext filter string when all four timecode
            ' parts are set. A partly filled timecode gives no deinterlace filter at all.
            If entrelace = 1 And Form2.timecode1 = Nothing And Form2.timecode2 = Nothing And Form2.timecode3 = Nothing And Form2.timecode4 = Nothing Then
                entrelacef = " -vf yadif=0:" + tff + ":0"
            ElseIf entrelace = 1 And Not Form2.timecode1 = Nothing And Not Form2.timecode2 = Nothing And Not Form2.timecode3 = Nothing And Not Form2.timecode4 = Nothing Then
                entrelacef = ",yadif=0:" + tff + ":0"
            Else
                entrelacef = Nothing
            End If
            ' "Source" keeps the input frame size; any other value is passed after -s, with str2
            ' supplying the spaces around the flag.
            If Form2.jpgpixels = "Source" Then

                str2 = Nothing
                str4 = Nothing
            Else
                str2 = " -s "
                str4 = Form2.jpgpixels

            End If

            If Not Form2.timecode1 = Nothing And Not Form2.timecode2 = Nothing And Not Form2.timecode3 = Nothing And Not Form2.timecode4 = Nothing Then

                movieoutput = destination + "\" + str3 + "_QT_JPEG_TC.mov"

                ' Answering No removes the temp folder, sets cancelled and leaves the whole batch,
                ' not just this file.
                If File.Exists(movieoutput) Then
                    resultatjpeg = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " + str3 + "_QT_JPEG_TC.mov existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If resultatjpeg = DialogResult.No Then
                        My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        cancelled = True
                        Exit Sub
                    ElseIf resultatjpeg = DialogResult.Yes Then
                        cancelled = False
                    End If
                End If
                ' Burns the timecode with drawtext at r=25, centred horizontally two text-line
                ' heights above the bottom, in white at size TC on a filled box. The four tcin
                ' parts are joined with escaped colons, and entrelacef, when set, follows inside
                ' the same quoted -vf value. -y overwrites a leftover temp file.
                f = " -threads 8 -i """ + filepath + """" + starttime + str2 + str4 + " -qscale:v 2 -vcodec mjpeg -vf ""drawtext=fontfile=arial.ttf: timecode='" + tcin1 + "\:" + tcin2 + "\:" + tcin3 + "\:" + tcin4 + "': r=25: x=(w-tw)/2: y=h-(2*lh): fontcolor=white: fontsize=" + TC + ": box=1: boxcolor=0x00000099" + entrelacef + """" + " -y " + """" + tempquicktime + ".mov"""


            Else

                movieoutput = destination + "\" + str3 + "_QT_JPEG.mov"

                If File.Exists(movieoutput) Then
                    resultatjpeg3 = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " + str3 + "_QT_JPEG.mov existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If resultatjpeg3 = DialogResult.No Then
                        My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        cancelled = True
                        Exit Sub
                    ElseIf resultatjpeg3 = DialogResult.Yes Then
                        cancelled = False
                    End If
                End If
                ' Without a burned-in timecode, entrelacef is either a complete -vf option or
                ' Nothing, so it can sit directly among the other options.
                f = " -threads 8 -i """ + filepath + """" + starttime + str2 + str4 + entrelacef + " -qscale:v 2 -vcodec mjpeg -y " + """" + tempquicktime + ".mov"""
            End If

            Try
                ' The code after start() treats the encode as finished and reads cancelled, so it
                ' relies on start() returning only once the encoder has exited.
                point()
                boxencode.Text = "En cours d'encodage : " + filename
                objProcess.StartInfo.Arguments = f
                start()
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                ' CheckBox2 opens the output folder in the shell; filepath is reused for the
                ' source's folder, which does not change what the For Each visits next.
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim file As FileInfo = My.Computer.FileSystem.GetFileInfo(filepath)
                    filepath = file.DirectoryName
                    Process.Start(filepath)
                End If
                ' The move overwrites any existing output, which the prompt above already allowed.
                ' The temp folder is removed before the size check, so it is gone on both
                ' outcomes.
                My.Computer.FileSystem.MoveFile(imagefile, movieoutput, True)
                My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                ' A zero-length result counts as a failed encode: the empty file is deleted and
                ' the batch stops.
                If My.Computer.FileSystem.GetFileInfo(movieoutput).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(movieoutput)
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            Catch
                ' Any exception in the steps above, such as a missing temp output on the move,
                ' lands here; the batch then stops at the cancelled check below.
                My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try
            ' upload() receives its file and folder through shared fields, and this worker polls
            ' every 100 ms until uploadfile is reset to Nothing, so the next file does not start
            ' during a transfer; the wait has no timeout.
            If Not Form7.FTP = Nothing And cancelled = False Then '////////////////Configuration if there is a FTP
                uploadfile = movieoutput
                destinationpath = destination
                upload()
                Do
                    Threading.Thread.Sleep(100) 'wait until transfert is complete
                Loop Until uploadfile = Nothing
            End If
            ' cancelled may have been set by start(), by the failure paths above or by code
            ' outside this method; any of them ends the batch here.
            If cancelled = True Then
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' termine() runs on every completion; the success text appears only when neither cancelled nor
    ''' cancelftp is set.
    ''' </summary>
    Private Sub jpeg_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles jpeg.RunWorkerCompleted
        termine()
        If Not cancelled = True And Not cancelftp = True Then
            boxencode.Text = "Encodage en QT JPEG terminé !"
        End If
    End Sub

    ''' <summary>
    ''' Thumbnail job with the same folder, prompt, move, size-check and upload steps as the JPEG
    ''' encode, but it never calls data(), ignores the timecode, deinterlace and length settings,
    ''' and uses only a Form3 start time.
    ''' </summary>
    Private Sub Vignettes_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Vignettes.DoWork
        Dim jpegf As String
        Dim filepath As String
        Dim destination As String
        Dim destinationfolder As DirectoryInfo
        Dim imagefile As String
        Dim tempfile As String
        Dim movieoutput As String
        Dim tempquicktime As String
        Dim tempcutmovie As DirectoryInfo
        Dim starttime As String
        Dim vign As String
        Dim filename As String
        Dim imagejpeg As String
        Dim resultatjpeg2 As DialogResult
        For Each filepath In ListBox1.Items
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            ' Form2.taille is always passed after -s, so unlike the movie job there is no
            ' keep-source-size case.
            vign = Form2.taille
            If CheckBox3.Checked = True Then
                destination = dest.Text
            Else
                destination = System.IO.Path.GetDirectoryName(filepath)
                dest.Text = destination
            End If
            filename = System.IO.Path.GetFileName(filepath)
            destinationfolder = New DirectoryInfo(destination)
            destinationfolder.CreateSubdirectory("temp")
            tempfile = destination + "\temp\"
            tempcutmovie = New DirectoryInfo(tempfile)
            tempcutmovie.Attributes = FileAttributes.Hidden
            ' Example: D:\clips\a.mxf is written as D:\clips\temp\a.mxf.jpg and moved to
            ' D:\clips\a.jpg, so sources sharing a base name map to the same JPEG.
            imagefile = tempfile + filename + ".jpg"

            imagejpeg = Path.GetFileNameWithoutExtension(filename)

            movieoutput = destination + "\" + imagejpeg + ".jpg"

            tempquicktime = destination + "\temp\" + filename
            ' ajout des timecodes
            If Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing Then
                ' A single frame is taken, so only the start point is used; without all four start
                ' parts no -ss is passed.
                starttime = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + ""
            Else
                starttime = Nothing
            End If

            ' Same overwrite rule as the movie job: No clears the temp folder and ends the whole
            ' batch.
            If File.Exists(movieoutput) Then
                resultatjpeg2 = MessageBox.Show("Voulez-vous écraser le fichier ?", "Le fichier " + imagejpeg + ".jpg existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If resultatjpeg2 = DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Exit Sub
                ElseIf resultatjpeg2 = DialogResult.Yes Then
                    cancelled = False
                End If
            End If
            ' Takes one frame (-vframes 1) with the mjpeg codec and no audio into a raw stream,
            ' giving a single JPEG image at the temp path that imagefile names.
            jpegf = " -threads 8 -i """ + filepath + """" + starttime + " -vcodec mjpeg -vframes 1 -an -f rawvideo -s " + vign + " -y " + """" + tempquicktime + ".jpg"""

            Try
                point()
                boxencode.Text = "Fichier en cours : " + filename
                objProcess.StartInfo.Arguments = jpegf
                start()
                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub
                End If
                If CheckBox2.Checked = True And CheckBox3.Checked = True Then
                    Process.Start(dest.Text)
                ElseIf CheckBox2.Checked = True Then
                    Dim file As FileInfo = My.Computer.FileSystem.GetFileInfo(filepath)
                    filepath = file.DirectoryName
                    Process.Start(filepath)
                End If
                My.Computer.FileSystem.MoveFile(imagefile, movieoutput, True)
                My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                If My.Computer.FileSystem.GetFileInfo(movieoutput).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(movieoutput)
                    MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If
            Catch
                My.Computer.FileSystem.DeleteDirectory(tempfile, FileIO.DeleteDirectoryOption.DeleteAllContents)
                MessageBox.Show("Problème d'encodage", filename, MessageBoxButtons.OK, MessageBoxIcon.Error)
                cancelled = True
            End Try
            If Not Form7.FTP = Nothing And cancelled = False Then '////////////////Configuration if there is a FTP
                uploadfile = movieoutput
                destinationpath = destination
                upload()
                Do
                    Threading.Thread.Sleep(100) 'wait until transfert is complete
                Loop Until uploadfile = Nothing
            End If
            If cancelled = True Then
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' termine() runs on every completion; the thumbnail success text appears only when neither
    ''' cancelled nor cancelftp is set.
    ''' </summary>
    Private Sub Vignettes_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Vignettes.RunWorkerCompleted
        termine()
        If Not cancelled = True And Not cancelftp = True Then
            boxencode.Text = "Création d'image vidéo terminé !"
        End If
    End Sub
End Class
