' Form2 collects encoding settings into Shared String fields, so that other forms can read them
' without holding an instance. Each validation button copies a control's text into its field and
' then locks that control, and Reset1 unlocks the controls and clears the fields. Each checkbox
' handler stores "1" or Nothing as an on/off flag. Handlers often set Checked on other boxes,
' which fires those handlers in turn, so raw, compress, autotime, wide and crop form one chain.
' The form reads Form1's list, mode and media data, and it opens, fills and closes Form3 and
' Form4.
Public Partial Class Form2
    ''' <summary>
    ''' Every field is a String: flags assigned the number 1 become "1" by implicit conversion, and
    ''' Nothing means unset, so tests such as compression &lt;&gt; Nothing treat Nothing as an empty
    ''' string.
    ''' </summary>
    Public Shared taille, debit, audio, pixels, framerate, compression, hdformat, timecode1, timecode2, timecode3, timecode4, pass As String
    Public Shared croped, color, auto, inout, source, rate, calc As String
    Public Shared jpgpixels As String
    Public Shared widescreen As String

    Private Sub form2_load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scales position and size from the 96-dpi baseline using dpisize + 1. For example, 120
        ' gives Int(280*121/96) = 352 for X and a size of 311 by 709.
        If Form1.dpisize <> 96 Then
            Me.Location = New System.Drawing.Point(Int(280 * (Form1.dpisize + 1) / 96), 0)
            Me.Size = New System.Drawing.Size(Int(247 * (Form1.dpisize + 1) / 96), Int(563 * (Form1.dpisize + 1) / 96))
        End If
    End Sub


    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each validation button follows this pattern: store the text, then disable both the input
        ' and the button until Reset1 re-enables them.
        taille = vsize.Text
        vsize.Enabled = False
        Button2.Enabled = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        debit = vdebit.Text
        Button3.Enabled = False
        vdebit.Enabled = False
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Both branches store the chosen text in pixels and lock the picker; only the "Source"
        ' choice also raises the source flag.
        If (vpixels.Text = "Source") Then
            source = 1
            pixels = vpixels.Text 'Pixels et résolution sont liés
            Button4.Enabled = False
            vpixels.Enabled = False
        Else
            source = Nothing
            pixels = vpixels.Text
            Button4.Enabled = False
            vpixels.Enabled = False
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        audio = vaudio.Text
        Button5.Enabled = False
        vaudio.Enabled = False
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Non-numeric input is ignored, leaving the box and button editable and framerate
        ' unchanged.
        If IsNumeric(frame.Text) = True Then
            framerate = frame.Text
            frame.Enabled = False
            Button6.Enabled = False
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Derives a frame rate as the number of entries in Form1.ListBox1 divided by the duration
        ' in seconds. For example, 1500 entries over 1 min 30 s give 1500/90 = 16.67, rounded up
        ' to 17.
        If IsNumeric(fmin.Text) = True And IsNumeric(fsec.Text) = True Then
            Dim nombremin As Integer = fsec.Text
            Dim nombrefps As Double
            Dim nombrefsec As Double
            Dim nombreframe As Double
            Dim nombresec As Integer = fmin.Text
            nombrefps = Form1.ListBox1.Items.Count
            ' fmin holds minutes and fsec holds seconds here, even though the local names read the
            ' other way round.
            nombrefsec = nombresec * 60 + nombremin
            nombreframe = nombrefps / nombrefsec
            framerate = nombreframe
            ' Ceiling with *1/1 rounds up to a whole number of frames per second.
            Dim nbround As Double = Math.Ceiling(CDbl(framerate) * 1) / 1
            frame.Text = nbround
            ' Button6 is enabled before PerformClick because a disabled button ignores it. The
            ' click then stores the rounded text in framerate in place of the unrounded quotient
            ' and locks the field.
            frame.Enabled = True
            Button6.Enabled = True
            Button6.PerformClick()
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If IsNumeric(tc1.Text) = True And IsNumeric(tc2.Text) = True And IsNumeric(tc3.Text) = True And IsNumeric(tc4.Text) = True Then
            timecode1 = tc1.Text
            timecode2 = tc2.Text
            timecode3 = tc3.Text
            timecode4 = tc4.Text
            Button8.Enabled = False
            tc1.Enabled = False
            tc2.Enabled = False
            tc3.Enabled = False
            tc4.Enabled = False
        Else
            tc1.Text = "10"
            tc2.Text = "00"
            tc3.Text = "00"
            tc4.Text = "00"
            tc.Checked = False
        End If
    End Sub

    Private Sub bjpeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bjpeg.Click
        jpgpixels = jpixels.Text
        bjpeg.Enabled = False
        jpixels.Enabled = False
    End Sub

    Private Sub raw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles raw.CheckedChanged
        If raw.Checked = True Then
            framerate = Nothing
            compression = Nothing
            ' Unticking compress runs its handler, which clears compression and sets raw.Checked
            ' again. Raw is already ticked, so no further event fires.
            compress.Checked = False
            frame.Enabled = True
            compression = Nothing
            ' Autotime's handler does nothing here, because compression is already Nothing and
            ' neither branch matches.
            autotime.Checked = False
            auto = Nothing ' the handler above leaves it set, and Auto's 25 fps would replace the rate typed for RAW
            autotime.Enabled = False
            h264.Enabled = False
            ' Unticking wide clears widescreen through wide_CheckedChanged.
            wide.Checked = False
            wide.Enabled = False
            Button6.Enabled = True
            Button7.Enabled = True
            fmin.Enabled = True
            fsec.Enabled = True
        Else
            ' Leaving RAW re-ticks compress, autotime and wide, and each handler runs in turn.
            ' Autotime then disables the frame-rate controls again and sets auto, and wide sets
            ' widescreen and unticks crop.
            compression = 1
            wide.Enabled = True
            fmin.Enabled = True
            fsec.Enabled = True
            frame.Enabled = True
            Button7.Enabled = True
            Button6.Enabled = True
            compress.Checked = True
            autotime.Checked = True
            wide.Checked = True
        End If
    End Sub

    Private Sub compress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles compress.CheckedChanged

        If compress.Checked = True Then
            framerate = Nothing
            compression = 1
            raw.Checked = False
            ' Only re-enables autotime, which raw_CheckedChanged had disabled; it does not tick
            ' it.
            autotime.Enabled = True
        Else
            compression = Nothing
            ' Unticking compress ticks raw, so raw and compress stay mutually exclusive.
            raw.Checked = True
        End If
    End Sub

    Private Sub tc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tc.CheckedChanged
        If tc.Checked = True Then
            tc1.Enabled = True
            tc2.Enabled = True
            tc3.Enabled = True
            tc4.Enabled = True
            Button8.Enabled = True
        Else
            Button8.Enabled = False
            tc1.Enabled = False
            tc2.Enabled = False
            tc3.Enabled = False
            tc4.Enabled = False
            timecode1 = Nothing
            timecode2 = Nothing
            timecode3 = Nothing
            timecode4 = Nothing
        End If
    End Sub

    Private Sub passages_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles passages.CheckedChanged
        If passages.Checked = True Then
            pass = 1
        Else
            pass = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Swaps the size list between cropped and full-frame sizes, and any change clears the stored
    ''' pixels value so it must be validated again.
    ''' </summary>
    Private Sub crop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crop.CheckedChanged
        If crop.Checked = True Then
            vpixels.Items.Clear()
            vpixels.Items.Add("1920x802")
            vpixels.Items.Add("1280x536")
            vpixels.Items.Add("854x356")
            vpixels.Items.Add("640x266")
            vpixels.Items.Add("320x134")
            ' Crop and wide are mutually exclusive: each handler unticks the other.
            wide.Checked = False
            ' The croped flag limits the reset to the first tick after crop was off, so that a
            ' repeated Checked=True event does not wipe a validated size.
            If croped = Nothing Then
                pixels = Nothing
                vpixels.Text = "1920x802"
                Button4.Enabled = True
                vpixels.Enabled = True
                croped = 1
            End If
        Else
            vpixels.Items.Clear()
            vpixels.Items.Add("Source")
            vpixels.Items.Add("1920x1080")
            vpixels.Items.Add("1440x1080")
            vpixels.Items.Add("1280x720")
            vpixels.Items.Add("1024x768")
            vpixels.Items.Add("854x480")
            vpixels.Items.Add("720x576")
            vpixels.Items.Add("640x360")
            vpixels.Items.Add("320x180")
            vpixels.Text = "Source"
            croped = Nothing
            Button4.Enabled = True
            vpixels.Enabled = True
            pixels = Nothing

        End If

    End Sub

    Private Sub couleurs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleurs.CheckedChanged
        If couleurs.Checked = True Then
            color = "-pix_fmt yuv422p10"
        Else
            color = Nothing
        End If
    End Sub

    Private Sub autotime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autotime.CheckedChanged
        ' Auto mode locks every manual frame-rate input and clears framerate, leaving auto set
        ' instead.
        If autotime.Checked = True Then
            h264.Enabled = False
            frame.Enabled = False
            fmin.Enabled = False
            fsec.Enabled = False
            Button6.Enabled = False
            Button7.Enabled = False
            framerate = Nothing
            auto = 1
        ElseIf autotime.Checked = False And compression <> Nothing Then
            ' The audio input and its button are locked in this branch.
            vaudio.Enabled = False
            Button5.Enabled = False
            h264.Enabled = True
            frame.Enabled = True
            fmin.Enabled = True
            fsec.Enabled = True
            Button6.Enabled = True
            Button7.Enabled = True
            auto = Nothing
        End If
    End Sub

    Private Sub wide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wide.CheckedChanged
        If wide.Checked = True Then
            widescreen = 1
            crop.Checked = False
        Else
            widescreen = Nothing
        End If
    End Sub

    Private Sub Reset1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reset1.Click
        Button2.Enabled = True
        vsize.Enabled = True
        taille = Nothing
        vsize.Text = "1920x1080"
        fsec.Text = "30"
        fmin.Text = "1"
        framerate = Nothing
        ' The frame-rate fields are restored only outside auto mode, which keeps them disabled.
        If autotime.Checked = False Then
            frame.Enabled = True
            frame.Text = "25"
            Button6.Enabled = True
        End If

        Button3.Enabled = True
        Button4.Enabled = True
        ' Audio stays locked in Timelapse mode.
        If Form1.ComboBox1.Text <> "Timelapse" Then
            Button5.Enabled = True
            vaudio.Enabled = True
        End If
        vpixels.Enabled = True
        vdebit.Enabled = True
        debit = Nothing
        audio = Nothing
        pixels = Nothing
        source = Nothing
        vpixels.Text = "Source"
        vdebit.Text = "10000"
        vaudio.Text = "320"
        jpgpixels = Nothing
        jpixels.Text = "Source"
        bjpeg.Enabled = True
        jpixels.Enabled = True
        ' Reset clears only the validated text values; checkbox flags such as compression, auto,
        ' widescreen, color and the timecodes keep their values.
        Button1.Enabled = False
    End Sub
    Private Sub inandout_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inandout.CheckedChanged
        If inandout.Checked = True Then
            ' Disc modes check for media first: Form1.device() is expected to set Form1.drive, and
            ' the tick is undone if that folder is absent.
            If Form1.ComboBox1.Text = "DVD RIP" Or Form1.ComboBox1.Text = "CD RIP" Then
                Me.Cursor = Cursors.WaitCursor
                'controle du lecteurs et descente dans le dossier vob
                Form1.device()
                If System.IO.Directory.Exists(Form1.drive) = False Then
                    ' Unticking here re-enters this handler, which runs the reset branch below
                    ' (clearing Form3's values and closing it) before this call continues.
                    inandout.Checked = False
                    If Form1.ComboBox1.Text = "DVD RIP" Then
                        MessageBox.Show("Insérez un DVD", "Aucun DVD", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ElseIf Form1.ComboBox1.Text = "CD RIP" Then
                        MessageBox.Show("Insérez un CD", "Aucun CD", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Form1.closes()
                ElseIf Form1.ComboBox1.Text = "CD RIP" Then
                    ' A CD that is present has its audio tracks read by Form1.tracksaudio().
                    Form1.tracksaudio()
                End If
            End If
            Me.Cursor = Cursors.Default
        End If

        ' The box is read again rather than reusing the first test, so a tick undone above falls
        ' into the reset branch.
        If inandout.Checked = True Then
            ' Form3 is opened only when no start part is stored yet, so re-ticking after a start
            ' was kept does not reopen it.
            If Form3.start1 = Nothing And Form3.start2 = Nothing And Form3.start3 = Nothing And Form3.start4 = Nothing Then
                Form3.Show()
            End If
            inout = 1
        Else
            ' Clears Form3's start and length fields and its display so that a later tick starts
            ' from scratch.
            Form3.dmin.Text = "00"
            Form3.dsec.Text = "00"
            Form3.dframe.Text = "00"
            Form3.start1 = Nothing
            Form3.start2 = Nothing
            Form3.start3 = Nothing
            Form3.start4 = Nothing
            Form3.length1 = Nothing
            Form3.length2 = Nothing
            Form3.length3 = Nothing
            Form3.length4 = Nothing
            inout = Nothing
            Form3.Close()
        End If

    End Sub

    Private Sub fps_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fps.CheckedChanged
        If fps.Checked = True Then
            rate = 1
        Else
            rate = Nothing
        End If
    End Sub

    Private Sub calcul_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles calcul.CheckedChanged
        If calcul.Checked = True Then
            calc = 1

            ' Reads Items(0) without a count check. Timer1 disables this box whenever the list is
            ' empty, so the user cannot tick it then.
            Form4.TextBox1.Text = System.IO.Path.GetFileName(Form1.ListBox1.Items(0))
            Me.Cursor = Cursors.WaitCursor
            Form1.data()
            Form1.boxencode.Text = "Aucun fichier en cours d'encodage"
            Form4.Show()
            Me.Cursor = Cursors.Default
            ' Splits the duration in seconds into h:m:s for Form4. For example, 3725 gives 3725
            ' Mod 60 = 5 s, Int(62.08) Mod 60 = 2 min and Int(1.03) = 1 h.
            If Form1.duree <> Nothing Then
                Dim nombre As String = Form1.duree
                Form4.secondes = Int(nombre) Mod 60 'Secondes
                Form4.minutes = (Int(nombre / 60)) Mod 60 ' Minutes
                Form4.heures = Int(nombre / 3600)
            End If
        Else
            calc = Nothing
            ' Unticking disables Button1 so that a stale result from the closed Form4 cannot be
            ' applied.
            Button1.Enabled = False
            Form4.Close()

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Copies Form4's computed bitrate into vdebit, then re-enables Button3 so that its click
        ' can store it in debit and lock the field.
        vdebit.Text = Form4.resultat
        Button1.Enabled = False
        Button3.Enabled = True
        Button3.PerformClick()
        ' Button5's click stores audio only if that button is still enabled, because PerformClick
        ' does nothing on a disabled button.
        Button5.PerformClick()
        ' Unticking calcul clears calc and closes Form4 through its handler.
        calcul.Checked = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Polls Form1 so that the calculator box is usable only when the list has items and the
        ' mode is not Timelapse.
        If Form1.ListBox1.Items.Count = 0 Or Form1.ComboBox1.Text = "Timelapse" Then
            calcul.Enabled = False
        Else
            calcul.Enabled = True
        End If

    End Sub
End Class
