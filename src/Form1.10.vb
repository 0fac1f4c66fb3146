' Runs the DVD job on the "dvd" background worker, driven by the paths queued in ListBox1. If the
' queue holds a VIDEO_TS.IFO file, that folder is burned as it is and the job ends. Otherwise each
' queued video is encoded in two passes to PAL DVD MPEG in a hidden "temp" folder beside it,
' authored with dvdauthor from a template, and then either burned or moved to a folder the user
' picks. Every external step reads its arguments from StartInfo.Arguments, so objProcess, objdvd
' and objburn must be given arguments before start(), dvdauthor() and burndvd() are called. The
' shared cancelled flag ends the job early, and the completion handler reads that flag afterwards.
Imports System.IO

Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Declaration des variables"
#End Region

#Region "dvd background"
    ''' <summary>
    ''' Runs on a worker thread, yet it updates labels, buttons and progress bars directly. An Exit
    ''' Sub from any branch ends the whole queue, not just the current file.
    ''' </summary>
    Private Sub dvd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles dvd.DoWork

        For Each fichier As String In ListBox1.Items
            ' Turns off the cross-thread check so that the UI writes below do not throw from this
            ' worker thread.
            CheckForIllegalCrossThreadCalls = False
            boxencode.ForeColor = Color.DarkGray
            ' Only the first VIDEO_TS.IFO entry is handled. Exit Sub below skips every other item,
            ' including the encode loop.
            If Path.GetFileName(fichier) = "VIDEO_TS.IFO" Then
                cancel.Enabled = False
                boxencode.Text = "Vérification du disque"
                device()

                ' Calls closes() and checkdisk() until check becomes False, which means a usable
                ' disc is present. device() must already have run, so that disk is set before it
                ' goes into the burn arguments.
                Do
                    closes()
                    checkdisk()

                Loop While check = True


                Dim pathdvd As String = Path.GetDirectoryName(fichier)
                Dim split() As String = pathdvd.Split("\"c, "/"c)
                ' Takes the folder that holds VIDEO_TS as the disc name. For example,
                ' "D:\Films\MonFilm\VIDEO_TS" splits to [D:, Films, MonFilm, VIDEO_TS], and index
                ' Length-2 gives "MonFilm".
                Dim newname As String = split(split.Length - 2)
                objburn.StartInfo.Arguments = "--burn-video -device:" + disk + " -name:" + newname + " -folder[\]:" + """" + Path.GetDirectoryName(fichier) + """"
                burndvd()
                Dim message As String
                Do
                    message = MessageBox.Show("Voulez-vous faire une nouvelle copie ?", "DVD terminé", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    ' 6 is DialogResult.Yes and 7 is No. Each Yes waits for a fresh disc and burns
                    ' the same folder again, and the loop ends only on No.
                    If message = 6 Then
                        MessageBox.Show("Insérez un nouveau DVD", "Nouvelle copie", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        boxencode.ForeColor = Color.DarkGray
                        boxencode.Text = "Vérification du disque"
                        Do
                            closes()
                            checkdisk()

                        Loop While check = True
                        objburn.StartInfo.Arguments = "--burn-video -device:" + disk + " -name:" + newname + " -folder[\]:" + """" + Path.GetDirectoryName(fichier) + """"
                        burndvd()
                    End If
                Loop While message <> 7
                Exit Sub
            End If

        Next


        For Each file As String In ListBox1.Items
            CheckForIllegalCrossThreadCalls = False

            ' Not binds tighter than And, and And binds tighter than Or. So data() runs when all
            ' four Form2 timecodes are set, or when croped is set, with only "-i file" passed to
            ' objdata.
            If Not Form2.timecode1 = Nothing And Not Form2.timecode2 = Nothing And Not Form2.timecode3 = Nothing And Not Form2.timecode4 = Nothing Or Not Form2.croped = Nothing Then
                Dim arg As String = """" + file + """"
                objdata.StartInfo.Arguments = "-i" + " " + arg
                data()
            End If

            Dim streamname As String = Path.GetDirectoryName(file)
            Dim pathfile As String = Path.GetFileName(file)
            Dim namefile As String = Path.GetFileNameWithoutExtension(file)
            Dim diro As DirectoryInfo
            Dim dirri As New IO.DirectoryInfo(streamname)
            ' CreateSubdirectory returns the existing folder if "temp" is already there. The
            ' folder is then marked Hidden, and the assignment replaces any other attributes it
            ' had.
            diro = dirri.CreateSubdirectory("temp")
            Dim pathtemp As String = streamname + "\temp\"
            Dim hidedir As DirectoryInfo
            Dim hide As New IO.DirectoryInfo(pathtemp)
            ' Matches mpg + ".mpg", the encoder output. For example, D:\v\clip.avi gives
            ' D:\v\temp\clip.avi.mpg, and this path goes into the dvdauthor template.
            Dim mpgseparate As String = pathtemp + pathfile + ".mpg"
            hidedir = hide
            hidedir.Attributes = FileAttributes.Hidden

            Dim oldname As String = System.IO.Path.GetFileNameWithoutExtension(pathfile)

            Dim mpg As String = streamname + "\temp\" + pathfile

            Dim timecode1 As String = Form2.timecode1
            Dim timecode2 As String = Form2.timecode2
            Dim timecode3 As String = Form2.timecode3
            Dim timecode4 As String = Form2.timecode4

            ' The Form2 overlay timecodes are offset by the Form3 start fields only when all eight
            ' start and length fields are set. When trimming uses a start alone, the timecodes are
            ' left unchanged.
            If Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing And Not Form3.length1 = Nothing And Not Form3.length2 = Nothing And Not Form3.length3 = Nothing And Not Form3.length4 = Nothing Then

                timecode1 = timecode1 - Form3.start1
                timecode2 = timecode2 - Form3.start2
                timecode3 = timecode3 - Form3.start3
                timecode4 = timecode4 - Form3.start4 / 40

            End If
            Dim mpgstartstop As String
            If Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing And Not Form3.length1 = Nothing And Not Form3.length2 = Nothing And Not Form3.length3 = Nothing And Not Form3.length4 = Nothing Then

                ' With start fields 00, 01, 30, 12 and length fields 00, 00, 45, 00, this gives "
                ' -ss 00:01:30.12 -t 00:00:45.00". It is placed after -i, so it trims the output
                ' rather than the input.
                mpgstartstop = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + " -t " + Form3.length1 + ":" + Form3.length2 + ":" + Form3.length3 + "." + Form3.length4 + ""


            ElseIf Not Form3.start1 = Nothing And Not Form3.start2 = Nothing And Not Form3.start3 = Nothing And Not Form3.start4 = Nothing Then

                mpgstartstop = " -ss " + Form3.start1 + ":" + Form3.start2 + ":" + Form3.start3 + "." + Form3.start4 + ""

            Else
                ' A Nothing string concatenates as empty, so the encoder arguments below then
                ' carry no trim options.
                mpgstartstop = Nothing
            End If


            ' A drawtext y expression: frame height minus two text-line heights, which puts the
            ' timecode near the bottom edge.
            Dim hh As String = "h-(2*lh)"

            Dim choice As DialogResult = MessageBox.Show("Voulez-vous graver sur DVD ?", "Encodage DVD", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
            If choice = Windows.Forms.DialogResult.Yes Then
                Dim check1 As String
                Dim check2 As String
                boxencode.Text = "Vérification du disque"
                device()
                Do
                    closes()
                    checkdisk()
                    ' If disc checking sets cancelled, the temp folder and everything in it is
                    ' deleted before the worker ends. Otherwise partial files would be left
                    ' behind.
                    If cancelled = True Then
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        Exit Sub
                    End If


                Loop While check = True
                ' The overlay filter is added unless all four Form2 timecodes are Nothing. This
                ' differs from the test above, so setting only some of them still adds the filter.
                If Form2.timecode1 = Nothing And Form2.timecode2 = Nothing And Form2.timecode3 = Nothing And Form2.timecode4 = Nothing Then
                    ' Both passes write the same output path. -y lets pass 2 overwrite what pass 1
                    ' left, and -target pal-dvd sets the DVD-compliant format with interlaced DCT
                    ' and top field first.
                    check1 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 1 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -y " + """" + mpg + ".mpg" + """"
                    check2 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 2 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -y " + """" + mpg + ".mpg" + """"
                Else
                    ' The colons inside the timecode are escaped as "\:" because a bare colon
                    ' separates drawtext options. r=25 matches PAL frame rate, x=(w-tw)/2 centres
                    ' the text, and the box is translucent black behind it.
                    check1 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 1 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -vf " + """" + "drawtext=fontfile=arial.ttf: timecode='" + timecode1 + "\:" + timecode2 + "\:" + timecode3 + "\:" + timecode4 + "': r=25: x=(w-tw)/2: y=" + hh + ": fontcolor=white: fontsize=" + tc + ": box=1: boxcolor=0x00000099" + """" + " -y " + """" + mpg + ".mpg" + """"

                    check2 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 2 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -vf " + """" + "drawtext=fontfile=arial.ttf: timecode='" + timecode1 + "\:" + timecode2 + "\:" + timecode3 + "\:" + timecode4 + "': r=25: x=(w-tw)/2: y=" + hh + ": fontcolor=white: fontsize=" + tc + ": box=1: boxcolor=0x00000099" + """" + " -y " + """" + mpg + ".mpg" + """"
                End If

                Try
                    point()
                    boxencode.Text = "Fichier en cours : " & pathfile
                    objProcess.StartInfo.Arguments = check1

                    ' cancelled is checked after each pass, so pass 2 never starts after a cancel
                    ' during pass 1.
                    start()


                    If cancelled = True Then
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        Exit Sub

                    End If
                    objProcess.StartInfo.Arguments = check2
                    start()


                    If cancelled = True Then
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        Exit Sub

                    End If

                Catch
                    ' Any exception during either pass removes the temp folder and sets cancelled.
                    ' That keeps the completion handler from reporting success.
                    My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    MessageBox.Show("Problème d'encodage", pathfile, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End Try

                ' Hides the time-remaining display once encoding is finished, before authoring
                ' starts.
                tempsrestant.Visible = False


                boxencode.Text = "Préparation des fichiers pour la gravure"
                Dim path_dvd As New StreamWriter(pathtemp + "dvd.xml")
                Dim ligne_dvd As String
                ' The template is opened by a relative path, so it is found only if the working
                ' directory holds a dvdauthor folder.
                Using sr_dvd As New StreamReader("dvdauthor/dvd.xml")

                    ligne_dvd = sr_dvd.ReadToEnd()
                    ' Every occurrence of "path" in the template is replaced, so that word may
                    ' appear only where the MPEG path belongs.
                    path_dvd.WriteLine(ligne_dvd.Replace("path", mpgseparate))

                    sr_dvd.Close()

                    path_dvd.Close()
                End Using

                ' dvdauthor reads the generated XML with -x and writes the DVD structure into
                ' temp\dvd, which the burn step then uses through its VIDEO_TS subfolder.
                objdvd.StartInfo.Arguments = "-x " + """" + pathtemp + "dvd.xml" + """" + " -o " + """" + pathtemp + "dvd/" + """"

                ProgressBar2.Show()
                dvdauthor()
                ProgressBar2.Hide()


                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub

                End If

                ' Disabling cancel before burning means a burn, once started, cannot be stopped
                ' from that button.
                cancel.Enabled = False
                ' The disc label is the source file name without its extension, for example "clip"
                ' for clip.avi.
                objburn.StartInfo.Arguments = "--burn-video -device:" + disk + " -name:" + namefile + " -folder[\]:" + """" + pathtemp + "dvd\VIDEO_TS"""
                burndvd()

                Dim message1 As String
                Do
                    message1 = MessageBox.Show("Voulez-vous faire une nouvelle copie ?", "DVD terminé", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If message1 = 6 Then
                        MessageBox.Show("Insérez un nouveau DVD", "Nouvelle copie", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        boxencode.ForeColor = Color.DarkGray
                        boxencode.Text = "Vérification du disque"
                        Do
                            closes()
                            checkdisk()

                        Loop While check = True
                        objburn.StartInfo.Arguments = "--burn-video -device:" + disk + " -name:" + namefile + " -folder[\]:" + """" + pathtemp + "dvd\VIDEO_TS" + """"
                        burndvd()
                    End If
                Loop While message1 <> 7

                ' Keeping the result moves the authored dvd folder out of temp. In every case the
                ' temp folder is deleted afterwards.
                Dim chois As DialogResult = MessageBox.Show("Voulez-vous conserver le Fichier ?", "Gravure terminée", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                If chois = Windows.Forms.DialogResult.Yes Then
                    Dim revers As New SaveFileDialog
                    revers.RestoreDirectory = True
                    revers.ShowHelp = True
                    revers.InitialDirectory = "C:\Documents and settings\%username%\Bureau"
                    revers.Title = "Sauvegarde fichier"
                    revers.Filter = "Tous les fichiers|*.*"
                    If revers.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim newname As String = revers.FileName
                        ' The name chosen in the save dialog is used as a destination folder. An
                        ' existing folder of that name is overwritten.
                        My.Computer.FileSystem.MoveDirectory(pathtemp + "dvd", newname, True)
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Else
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)

                    End If

                ElseIf chois = Windows.Forms.DialogResult.No Then
                    My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)

                End If

            ElseIf choice = Windows.Forms.DialogResult.No Then

                ' In the no-burn branch the destination is asked for before encoding. Cancelling
                ' the dialog therefore aborts the whole queue before any work is done and marks
                ' the run as cancelled.
                Dim revers As New SaveFileDialog
                revers.RestoreDirectory = True
                revers.ShowHelp = True
                revers.InitialDirectory = "C:\Documents and settings\%username%\Bureau"
                revers.Title = "Sauvegarde fichier"
                revers.Filter = "Tous les fichiers|*.*"
                Dim newname As String
                If revers.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    newname = revers.FileName
                Else
                    My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    cancelled = True
                    Exit Sub

                End If

                Dim check1 As String
                Dim check2 As String
                If Form2.timecode1 = Nothing And Form2.timecode2 = Nothing And Form2.timecode3 = Nothing And Form2.timecode4 = Nothing Then
                    check1 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 1 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -y " + """" + mpg + ".mpg" + """"
                    check2 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 2 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -y " + """" + mpg + ".mpg" + """"
                Else
                    check1 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 1 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -vf " + """" + "drawtext=fontfile=arial.ttf: timecode='" + timecode1 + "\:" + timecode2 + "\:" + timecode3 + "\:" + timecode4 + "': r=25: x=(w-tw)/2: y=" + hh + ": fontcolor=white: fontsize=" + tc + ": box=1: boxcolor=0x00000099" + """" + " -y " + """" + mpg + ".mpg" + """"

                    check2 = " -threads 8 -i " + """" + file + """" + mpgstartstop + " -pass 2 -aspect 16:9 -target pal-dvd -flags +ildct -top 1" + " -vf " + """" + "drawtext=fontfile=arial.ttf: timecode='" + timecode1 + "\:" + timecode2 + "\:" + timecode3 + "\:" + timecode4 + "': r=25: x=(w-tw)/2: y=" + hh + ": fontcolor=white: fontsize=" + tc + ": box=1: boxcolor=0x00000099" + """" + " -y " + """" + mpg + ".mpg" + """"
                End If
                ' These passes mirror the burn branch. Cancellation or an exception removes temp
                ' and ends the worker the same way.
                Try
                    point()
                    boxencode.Text = "Fichier en cours : " & pathfile
                    objProcess.StartInfo.Arguments = check1

                    start()


                    If cancelled = True Then
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        Exit Sub

                    End If
                    objProcess.StartInfo.Arguments = check2
                    start()


                    If cancelled = True Then
                        My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                        Exit Sub

                    End If
                Catch
                    My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    MessageBox.Show("Problème d'encodage", pathfile, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cancelled = True
                    Exit Sub
                End Try

                ' From here the steps mirror the burn branch, but the authored folder is moved to
                ' the path chosen earlier instead of being burned.
                boxencode.Text = "Création des fichiers au format DVD"

                Dim path_dvd As New StreamWriter(pathtemp + "dvd.xml")
                Dim ligne_dvd As String
                Using sr_dvd As New StreamReader("dvdauthor/dvd.xml")

                    ligne_dvd = sr_dvd.ReadToEnd()
                    path_dvd.WriteLine(ligne_dvd.Replace("path", mpgseparate))

                    sr_dvd.Close()


                    path_dvd.Close()
                End Using
                objdvd.StartInfo.Arguments = "-x " + """" + pathtemp + "dvd.xml" + """" + " -o " + """" + pathtemp + "dvd/" + """"

                ProgressBar2.Show()
                dvdauthor()
                ProgressBar2.Hide()

                ' Text is a String, so += 1 adds numerically and writes the result back as text,
                ' for example "2" becomes "3". Only this save-to-folder branch increments the
                ' count.
                fencode.Text += 1

                If cancelled = True Then
                    My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Exit Sub

                End If

                ' Moving first and deleting temp afterwards ensures the authored DVD folder is out
                ' of temp before the recursive delete removes everything left there.
                My.Computer.FileSystem.MoveDirectory(pathtemp + "dvd", newname, True)
                My.Computer.FileSystem.DeleteDirectory(pathtemp, FileIO.DeleteDirectoryOption.DeleteAllContents)

            End If

        Next


    End Sub

#End Region

    ''' <summary>
    ''' Runs after DoWork returns, including its early Exit Sub paths. termine() is always called,
    ''' but the success text appears only when no encode, transfer or burn cancel flag is set.
    ''' </summary>
    Private Sub dvd_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles dvd.RunWorkerCompleted
        termine()
        If cancelled = False And cancelftp = False And burncancel = False Then
            boxencode.Text = "Création DVD terminé !"

        End If


    End Sub
End Class
