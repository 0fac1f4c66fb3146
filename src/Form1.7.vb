' Runs a batch H.264 encode on a BackgroundWorker. For each path in ListBox1, it probes the file,
' builds ffmpeg-style argument strings from settings on Form2, Form3 and Form7 and from this
' form's controls, and runs one or two passes through objProcess. It then moves the output from a
' hidden temp folder to its final name. The shared flag cancelled ties the steps together: here it
' is set by the overwrite prompt, the zero-length check and the Catch block, and it is read
' between passes and at the end of each item to stop the whole batch.
Imports System.ComponentModel
Imports System.IO

Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Déclaration & controle du bouton Annuler"

#End Region

#Region "Encodage en H.264 paramétrable"

    ''' <summary>
    ''' Handles each list item in turn, and every exit path that sets cancelled leaves the For Each,
    ''' so one refusal or failure ends the batch. In VB, comparing a String with Nothing treats
    ''' Nothing as "", so each "&lt;&gt; Nothing" test below means "is a non-empty setting".
    ''' </summary>
    Private Sub h264_parametrable_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles h264_parametrable.DoWork

        For Each item As String In Me.ListBox1.Items
            ' Turns off cross-thread checks so this worker thread can write to boxencode, dest and
            ' fencode directly.
            Control.CheckForIllegalCrossThreadCalls = False
		
			dim argswithtc, getframe as string

            boxencode.ForeColor = Color.DarkGray

            ' Frame-listing arguments for objframe, consumed by framedata() before any encoding
            ' options are chosen.
            getframe = "-i " & Chr(34) & item & chr(34) & " -show_frames"

            objframe.StartInfo.Arguments = getframe

            framedata()

            ' And binds tighter than Or, so this reads as "all four timecode parts set" Or "croped
            ' set"; a plain crop without timecode still triggers the extra data() probe.
            If Form2.timecode1 <> Nothing and Form2.timecode2 <> Nothing and Form2.timecode3 <> Nothing and Form2.timecode4 <> Nothing or Form2.croped <> Nothing Then

				dim gettime as string

                gettime = "-i " & Chr(34) & item & Chr(34)

                objdata.StartInfo.Arguments = gettime

                data()

            End If

			dim outw1, rate, input1, audio, debit as string

            outw1 = Form2.pixels

			debit = Form2.debit

			audio = Form2.audio

            Dim sourcefolder, nom, fencodage, sortie, test0, fractions, out1, arg2, avc, pixfmt As String

            dim dir1, dir2 as DirectoryInfo

            ' With CheckBox3 the user-chosen dest.Text is the output folder; otherwise the source
            ' file's folder is used and written back into dest.Text.
            If CheckBox3.Checked = True Then

                sourcefolder = dest.Text

            Else

                sourcefolder = Path.GetDirectoryName(item)

                dest.Text = sourcefolder

            End If

            nom = Path.GetFileName(item)

            dir1 = New DirectoryInfo(sourcefolder)

            ' Encoding writes into a hidden "temp" subfolder first; every exit path below deletes
            ' that folder with all its contents.
            dir1.CreateSubdirectory("temp")

            fencodage = sourcefolder & "\temp\"

            dir2 = New DirectoryInfo(fencodage)

            dir2.Attributes = FileAttributes.Hidden

            ' sortie equals test0 & ComboBox2.Text, the exact path the ffmpeg commands write, so
            ' the original extension stays in the temp name, e.g. temp\clip.mov.mp4.
            sortie = fencodage & nom & ComboBox2.Text

            fractions = Path.GetFileNameWithoutExtension(nom)

            test0 = sourcefolder & "\temp\" & nom

            If Form2.color = Nothing Then

                pixfmt = "-pix_fmt yuv420p"

            Else

                pixfmt = Form2.color

            End If

            ' Start and length are four parts each, joined as h:m:s.f; e.g. start 00,01,30,5 and
            ' length 00,00,10,0 give " -ss 00:01:30.5 -t 00:00:10.0". With only a start set, just
            ' -ss is emitted.
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then
                avc = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & " -t " & Form3.length1 & ":" & Form3.length2 & ":" & Form3.length3 & "." & Form3.length4 & ""
            ElseIf Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing Then
                avc = " -ss " & Form3.start1 & ":" & Form3.start2 & ":" & Form3.start3 & "." & Form3.start4 & ""
            Else
                avc = nothing
            End If

            ' Any non-empty Form2.rate forces a fixed 25 fps; the value itself is not used.
            If Form2.rate <> Nothing Then

                rate = " -r 25"

            Else

                rate = nothing

            End If

            ' entrelace = 1 adds yadif with tff as parity. Without timecode it opens its own -vf;
            ' with timecode it starts with a comma so it joins the quoted drawtext filter chain.
            If entrelace = 1 And Form2.timecode1 = Nothing And Form2.timecode2 = Nothing And Form2.timecode3 = Nothing And Form2.timecode4 = Nothing Then

                out1 = " -vf yadif=0:" & tff & ":0"

            ElseIf entrelace = 1 And Form2.timecode1 <> Nothing And Form2.timecode2 <> Nothing And Form2.timecode3 <> Nothing And Form2.timecode4 <> Nothing Then

                out1 = ",yadif=0:" & tff & ":0"

            Else

                out1 = nothing
				
            End If

            ' Form2.source = 1 drops both " -s " and the size, so the output keeps the input
            ' resolution; otherwise " -s " is followed by Form2.pixels.
            If Form2.source = 1 Then

                input1 = nothing

                outw1 = nothing

            Else

                input1 = " -s "

            End If

            Dim timecode1, timecode2, timecode3, timecode4 As String

            timecode1 = Form2.timecode1

            timecode2 = Form2.timecode2

            timecode3 = Form2.timecode3

            timecode4 = Form2.timecode4

            ' Burned-in timecode is shifted back by the trim start, but only when a length is also
            ' set. Each part is subtracted as a number, and start4 is divided by 40 before the
            ' subtraction: timecode4 20 with start4 40 gives 20 - 1 = 19.
            If Form3.start1 <> Nothing And Form3.start2 <> Nothing And Form3.start3 <> Nothing And Form3.start4 <> Nothing And Form3.length1 <> Nothing And Form3.length2 <> Nothing And Form3.length3 <> Nothing And Form3.length4 <> Nothing Then

                timecode1 = timecode1 - Form3.start1

                timecode2 = timecode2 - Form3.start2

                timecode3 = timecode3 - Form3.start3

                timecode4 = timecode4 - Form3.start4 / 40

            End If

            Dim test2 As String

            ' The crop fragment's prefix depends on what precedes it. After " -vf yadif"
            ' (interlaced, no timecode) it starts with a comma. With no other filter it opens its
            ' own -vf. With timecode it joins the drawtext chain. Parameters are cropheight,
            ' cropwidth, x 0 and y croppixels.
            If Form2.croped <> Nothing And Form2.timecode1 = Nothing And Form2.timecode2 = Nothing And Form2.timecode3 = Nothing And Form2.timecode4 = Nothing And entrelace = 1 Then

                test2 = ",crop=" & cropheight & ":" & cropwidth & ":0:" & croppixels

            ElseIf Form2.croped <> Nothing And Form2.timecode1 = Nothing And Form2.timecode2 = Nothing And Form2.timecode3 = Nothing And Form2.timecode4 = Nothing And entrelace = 0 Then

                test2 = " -vf crop=" & cropheight & ":" & cropwidth & ":0:" & croppixels

            ElseIf Form2.croped <> Nothing And Form2.timecode1 <> Nothing And Form2.timecode2 <> Nothing And Form2.timecode3 <> Nothing And Form2.timecode4 <> Nothing Then

                test2 = ", crop=" & cropheight & ":" & cropwidth & ":0:" & croppixels

            Else

                test2 = Nothing

            End If

            Dim hauteur As String

            ' y position of the timecode box: (h-lh)/1.4 when cropped, otherwise two text-line
            ' heights above the bottom edge.
            If Form2.croped <> Nothing Then

                hauteur = "(h-lh)/1.4"

            Else

                hauteur = "h-(2*lh)"

            End If

            Dim exist As String

            ' Four mutually exclusive cases choose the final name suffix: _H.264_TC,
            ' _H.264_TC_2pass, _H.264_2pass or _H.264, each followed by ComboBox2.Text.
            If Form2.timecode1 <> Nothing And Form2.timecode2 <> Nothing And Form2.timecode3 <> Nothing And Form2.timecode4 <> Nothing And Form2.pass = Nothing Then

                exist = sourcefolder & "\" & fractions & "_H.264_TC" & ComboBox2.Text

                If File.Exists(exist) Then

                    Dim ReCreate As DialogResult, msg As String

                    msg = "Voulez-vous écraser le fichier ?"

                    ReCreate = MessageBox.Show(msg, "Le fichier " & fractions & "_H.264_TC" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                    ' Refusing to overwrite removes the temp folder and ends the whole batch, not
                    ' just this file; Yes continues, and the later MoveFile replaces the existing
                    ' file.
                    If ReCreate = DialogResult.No Then

                        My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                        cancelled = True

                        Exit Sub

                    ElseIf ReCreate = DialogResult.Yes Then

                        cancelled = False

                    End If

                End If

                ' The timecode variant puts drawtext, crop and yadif inside one quoted -vf, e.g.
                ' "drawtext=...,crop=...,yadif=0:1:0". Only one pass runs, so arg2 is cleared.
                argswithtc = " -threads 8 -i " & Chr(34) & item & Chr(34) & avc & rate & input1 & outw1 & " -acodec mp3 -b:a " & Audio & "k -vf " & Chr(34) & "drawtext=fontfile=arial.ttf: timecode='" & timecode1 & "\:" & timecode2 & "\:" & timecode3 & "\:" & timecode4 & "': r=25: x=(w-tw)/2: y=" & hauteur & ": fontcolor=white: fontsize=" & Form1.tc & ": box=1: boxcolor=0x00000099" & test2 & out1 & Chr(34) & " -vcodec libx264 -b:v " & debit & "k " & pixfmt & " -y " & Chr(34) & test0 & ComboBox2.Text & Chr(34)

                arg2 = Nothing

            ElseIf Form2.timecode1 <> Nothing And Form2.timecode2 <> Nothing And Form2.timecode3 <> Nothing And Form2.timecode4 <> Nothing And Form2.pass <> Nothing Then

                exist = sourcefolder & "\" & fractions & "_H.264_TC_2pass" & ComboBox2.Text

                If File.Exists(exist) Then

                    Dim ReCreate As DialogResult, msg As String

                    msg = "Voulez-vous écraser le fichier ?"

                    ReCreate = MessageBox.Show(msg, "Le fichier " & fractions & "_H.264_TC_2pass" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                    If ReCreate = DialogResult.No Then

                        My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                        cancelled = True

                        Exit Sub

                    ElseIf ReCreate = DialogResult.Yes Then

                        cancelled = False

                    End If

                End If

                ' The two commands differ only in -pass 1 and -pass 2; both write the same temp
                ' output with -y, so the second pass overwrites the first pass's file.
                argswithtc = " -threads 8 -i " & Chr(34) & item & Chr(34) & avc & rate & input1 & outw1 & " -pass 1 -acodec mp3 -b:a " & Audio & "k -vf " & Chr(34) & "drawtext=fontfile=arial.ttf: timecode='" & timecode1 & "\:" & timecode2 & "\:" & timecode3 & "\:" & timecode4 & "': r=25: x=(w-tw)/2: y=" & hauteur & ": fontcolor=white: fontsize=" & Form1.tc & ": box=1: boxcolor=0x00000099" & test2 & out1 & Chr(34) & " -vcodec libx264 -b:v " & debit & "k " & pixfmt & " -y " & Chr(34) & test0 & ComboBox2.Text & Chr(34)

                arg2 = " -threads 8 -i " & Chr(34) & item & Chr(34) & avc & rate & input1 & outw1 & " -pass 2 -acodec mp3 -b:a " & Audio & "k -vf " & Chr(34) & "drawtext=fontfile=arial.ttf: timecode='" & timecode1 & "\:" & timecode2 & "\:" & timecode3 & "\:" & timecode4 & "': r=25: x=(w-tw)/2: y=" & hauteur & ": fontcolor=white: fontsize=" & Form1.tc & ": box=1: boxcolor=0x00000099" & test2 & out1 & Chr(34) & " -vcodec libx264 -b:v " & debit & "k " & pixfmt & " -y " & Chr(34) & test0 & ComboBox2.Text & Chr(34)

            ElseIf Form2.pass <> Nothing Then

                exist = sourcefolder & "\" & fractions & "_H.264_2pass" & ComboBox2.Text

                If File.Exists(exist) Then

                    Dim ReCreate As DialogResult, msg As String

                    msg = "Voulez-vous écraser le fichier ?"

                    ReCreate = MessageBox.Show(msg, "Le fichier " & fractions & "_H.264_2pass" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                    If ReCreate = DialogResult.No Then

                        My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                        cancelled = True

                        Exit Sub

                    ElseIf ReCreate = DialogResult.Yes Then

                        cancelled = False

                    End If

                End If

                ' Without timecode the filters are separate arguments in out1 then test2 order,
                ' e.g. " -vf yadif=0:1:0,crop=...".
                argswithtc = " -threads 8 -i " & Chr(34) & item & Chr(34) & avc & rate & " -pass 1" & input1 & outw1 & out1 & test2 & " -acodec mp3 -b:a " & Audio & "k -vcodec libx264 -b:v " & debit & "k " & pixfmt & " -y " & Chr(34) & test0 & ComboBox2.Text & Chr(34)

                arg2 = " -threads 8 -i " & Chr(34) & item & Chr(34) & avc & rate & " -pass 2" & input1 & outw1 & out1 & test2 & " -acodec mp3 -b:a " & Audio & "k -vcodec libx264 -b:v " & debit & "k " & pixfmt & " -y " & Chr(34) & test0 & ComboBox2.Text & Chr(34)

            Else

                exist = sourcefolder & "\" & fractions & "_H.264" & ComboBox2.Text

                If File.Exists(exist) Then

                    Dim ReCreate As DialogResult, msg As String

                    msg = "Voulez-vous écraser le fichier ?"

                    ReCreate = MessageBox.Show(msg, "Le fichier " & fractions & "_H.264" & ComboBox2.Text & " existe déjà", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                    If ReCreate = DialogResult.No Then

                        My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                        cancelled = True

                        Exit Sub

                    ElseIf ReCreate = DialogResult.Yes Then

                        cancelled = False

                    End If

                End If

                argswithtc = " -threads 8 -i " & Chr(34) & item & Chr(34) & avc & rate & input1 & outw1 & out1 & test2 & " -acodec mp3 -b:a " & Audio & "k -vcodec libx264 -b:v " & debit & "k " & pixfmt & " -y " & Chr(34) & test0 & ComboBox2.Text & Chr(34)

                arg2 = Nothing

            End If

            Try

                ' point() and start() are called in sequence here, and start() must finish the
                ' process before the next line, because the move and the length check rely on its
                ' output.
                point()

                boxencode.Text = "Fichier en cours : " & nom

                If Form2.pass <> Nothing Then

                    objProcess.StartInfo.Arguments = argswithtc

                    start()

                    ' Decrements the displayed counter once, after the first pass only; implicit
                    ' conversion turns the text into a number and back.
                    fencode.Text -= 1

                    ' Checked between passes so a cancel during pass 1 skips pass 2.
                    If cancelled = True Then

                        My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                        Exit Sub

                    End If

                    objProcess.StartInfo.Arguments = arg2

                    start()

                Else

                    objProcess.StartInfo.Arguments = argswithtc

                    start()

                End If

                If cancelled = True Then

                    My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    Exit Sub

                Else

                    ' Opens the output folder in the shell before the encoded file is moved out of
                    ' temp.
                    If CheckBox2.Checked = True And CheckBox3.Checked = True Then

                        Process.Start(dest.Text)

                    ElseIf CheckBox2.Checked = True Then

                        Dim dossier As FileInfo

                        dossier = My.Computer.FileSystem.GetFileInfo(item)

                        item = dossier.DirectoryName

                        Process.Start(item)

                    End If

                End If

                ' Moves the temp output to its final name, overwriting any file the user agreed to
                ' replace, then removes the temp folder.
                My.Computer.FileSystem.MoveFile(sortie, exist, True)

                My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                ' An empty output file counts as a failed encode: it is deleted, reported, and
                ' stops the batch.
                If My.Computer.FileSystem.GetFileInfo(exist).Length = 0 Then
                    My.Computer.FileSystem.DeleteFile(exist)
                    MessageBox.Show("Problème d'encodage", nom, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End If

            Catch

                ' Any exception in the encode steps lands here; setting cancelled makes the check
                ' after the FTP block leave the loop.
                My.Computer.FileSystem.DeleteDirectory(fencodage, FileIO.DeleteDirectoryOption.DeleteAllContents)

                MessageBox.Show("Problème d'encodage", nom, MessageBoxButtons.OK, MessageBoxIcon.Error)

                cancelled = True

            End Try

            ' Starts an upload of the finished file to a path named after sourcefolder, then
            ' blocks this worker thread in 100 ms polls. The loop ends only when uploadfile is set
            ' back to Nothing, so the upload side must clear it or the worker never finishes.
            If Form7.FTP <> Nothing And cancelled = False Then

                uploadfile = exist

                destinationpath = sourcefolder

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
    ''' Runs on the UI thread after DoWork returns, whether it finished or exited early. termine()
    ''' is always called, and the success text is shown only when neither the encode nor the FTP
    ''' step was cancelled.
    ''' </summary>
    Private Sub h264_parametrable_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles h264_parametrable.RunWorkerCompleted

        termine()

        If cancelled = False And cancelftp = False Then

            boxencode.Text = "Encodage en H.264 terminé !"

        End If

    End Sub

#End Region

End Class
