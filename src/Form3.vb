''' <summary>
''' Lets the user preview a source in embedded Windows Media Player controls and pick an in point
''' (dh, dmin, dsec, dframe). The in point is paired with either an out point shown in a second
''' player (sortie) or a typed total length (manuel), all in hours, minutes, seconds and
''' 25-per-second frames. The source comes from Form1: a dropped or listed file, a DVD IFO path, or
''' a CD track built from index. Timerglobal rebuilds that path into TextBox1 on each tick and keeps
''' captions, enabled states and both trackbars in step. The play button's caption (Lire, Pause,
''' Reprendre) acts as the playback state that most handlers branch on. Button1 turns the fields
''' into the shared start1-4 and length1-4 strings and locks the inputs until reset clears them.
''' </summary>
Public Class Form3
    ''' <summary>
    ''' start1 to start4 hold the confirmed in point as hours, minutes, seconds and milliseconds
    ''' strings; Button1 sets them and reset clears them to Nothing.
    ''' </summary>
    Public Shared start1 As String
    Public Shared start2 As String
    Public Shared start3 As String
    Public Shared start4 As String
    ''' <summary>
    ''' length1 to length4 hold the clip length in the same four parts, taken from the computed
    ''' duration fields when sortie is checked or from total1-total4 in manual mode; Nothing means
    ''' no length was set.
    ''' </summary>
    Public Shared length1 As String
    Public Shared length2 As String
    Public Shared length3 As String
    Public Shared length4 As String
    ''' <summary>
    ''' Set to 1 only after manual mode fetched the source duration through Form1.data, and set to
    ''' Nothing in every other manual_CheckedChanged branch.
    ''' </summary>
    Public Shared manuelinout As String
    ''' <summary>
    ''' One-based CD track number used to build the TrackNN.cda path, kept between 1 and
    ''' Form1.tracks by the track buttons; being Shared, it keeps its value when the form is closed
    ''' and reopened.
    ''' </summary>
    Public Shared index As Integer = 1
    Private timeHour As Integer
    Private timeSec As Integer
    Private timeMin As Integer
    Dim dpi As String
    Dim newsize As Integer

    ''' <summary>
    ''' Hides the players' own controls and context menus, so seeking goes only through this form's
    ''' buttons and trackbars.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.icon
        Me.AcceptButton = Button1
        wmp.uiMode = "none"
        wmp.Ctlenabled = False
        wmp.enableContextMenu = False
        wmp.stretchToFit = True
        wmp2.uiMode = "none"
        wmp2.Ctlenabled = False
        wmp2.enableContextMenu = False
        wmp2.stretchToFit = True

        ' Scales the main player for a non-96 DPI setting; at 120 DPI the width becomes Int(421 *
        ' 120 / 96) = 526.
        If Form1.dpisize <> 96 Then
            wmp.Size = New Size(Int(421 * Form1.dpisize / 96), Int(237 * Form1.dpisize / 96))
            wmp.Location = New Point(Int(10 * Form1.dpisize / 96), Int(71 * Form1.dpisize / 96))
        End If

    End Sub
    ''' <summary>
    ''' Undoes Button1's lock: it re-enables the in-point fields and mode checkboxes and clears
    ''' every stored start and length part, so the next Button1 click is accepted again.
    ''' </summary>
    Private Sub reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reset.Click
        dh.Enabled = True
        dmin.Enabled = True
        dsec.Enabled = True
        dframe.Enabled = True
        ' If sortie was checked, unchecking it fires sortie_CheckedChanged, which restores the
        ' single-player layout.
        sortie.Checked = False
        manuel.Checked = False
        sortie.Enabled = True
        manuel.Enabled = True
        start1 = Nothing
        start2 = Nothing
        start3 = Nothing
        start4 = Nothing
        length1 = Nothing
        length2 = Nothing
        length3 = Nothing
        length4 = Nothing
        Button1.Enabled = True
        TrackBar2.Enabled = False
    End Sub

    ''' <summary>
    ''' Accepts a drag only when it carries file paths.
    ''' </summary>
    Private Sub Form3_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All 'drop is acceptable
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Appends every dropped path to Form1's list and refreshes Form1.Label2 with the new count,
    ''' which play_Click and Timerglobal read as the number of loaded files.
    ''' </summary>
    Private Sub Form3_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim array() As String
        array = e.Data.GetData("FileDrop", False)
        Dim Count As Integer
        For Count = 0 To array.Length - 1
            Form1.ListBox1.Items.Add(array(Count))
            Form1.Label2.Text = Form1.ListBox1.Items.Count
        Next
    End Sub
    ''' <summary>
    ''' If any in-point part was never confirmed, Form2's in/out option is turned off when this form
    ''' closes.
    ''' </summary>
    Private Sub form3_FormClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        If start1 = Nothing Or start2 = Nothing Or start3 = Nothing Or start4 = Nothing Then
            Form2.inandout.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Lire starts a new session from the path in TextBox1, Pause pauses and steps one frame, and
    ''' Reprendre resumes. The caption only becomes Pause once Timerglobal sees the player in the
    ''' playing state.
    ''' </summary>
    Private Sub play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles play.Click
        If play.Text = "Lire" Then
            If Form1.dpisize <> 96 Then
                ' Restores the durée box to its non-manual width; manual mode narrows it to 104.
                durée.Size = New Size(Int(119 * Form1.dpisize / 96), Int(40 * Form1.dpisize / 96))
            Else
                durée.Size = New Size(119, 40)
            End If
            total1.Visible = False
            total2.Visible = False
            total3.Visible = False
            total4.Visible = False
            total1.Enabled = False
            total2.Enabled = False
            total3.Enabled = False
            total4.Enabled = False
            ' Label2 holds the file count as text and is compared numerically; the disc modes can
            ' play with no list entries because their path is built from the drive.
            If Form1.Label2.Text <> 0 Or Form1.ComboBox1.Text = "DVD RIP" Or Form1.ComboBox1.Text = "CD RIP" Then
                wmp.URL = TextBox1.Text
            Else
                MessageBox.Show("Il n'y a pas de fichier à lire", "Problème de lecture", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            wmp.Ctlcontrols.play()
            fh.Visible = True
            h.Visible = True
            fmin.Visible = True
            min.Visible = True
            fsec.Visible = True
            sec.Visible = True
            fframe.Visible = True
            i.Visible = True
        ElseIf play.Text = "Pause" Then
            wmp.Ctlcontrols.pause()
            ' suivante steps the paused player one frame forward from where it stopped.
            suivante.PerformClick()
            play.Text = "Reprendre"
        ElseIf play.Text = "Reprendre" Then
            wmp.Ctlcontrols.play()
            play.Text = "Pause"
        End If
    End Sub

    ''' <summary>
    ''' The second player has no Reprendre state: pausing steps one frame and returns the caption to
    ''' Lire, so a later click calls play again.
    ''' </summary>
    Private Sub play2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles play2.Click
        If play2.Text = "Lire" Then
            wmp2.Ctlcontrols.play()
        ElseIf play2.Text = "Pause" Then
            wmp2.Ctlcontrols.pause()
            suivante2.PerformClick()
            play2.Text = "Lire"
        End If
    End Sub

    ''' <summary>
    ''' Full stop of both players: hides the computed duration fields, sets both captions back to
    ''' Lire (which turns off most of Timerglobal's work) and returns the main slider to 0.
    ''' Unchecking sortie first collapses the split view.
    ''' </summary>
    Private Sub arret_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles arret.Click
        sortie.Checked = False
        wmp.Ctlcontrols.stop()
        wmp2.Ctlcontrols.stop()
        fh.Visible = False
        h.Visible = False
        fmin.Visible = False
        min.Visible = False
        fsec.Visible = False
        sec.Visible = False
        fframe.Visible = False
        i.Visible = False
        play.Text = "Lire"
        play2.Text = "Lire"
        TrackBar1.Value = 0
    End Sub
    ''' <summary>
    ''' Only resets wmp2's caption and unchecks sortie, which hides the split view; the main player
    ''' keeps its state.
    ''' </summary>
    Private Sub arret2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles arret2.Click
        play2.Text = "Lire"
        sortie.Checked = False
    End Sub
    ''' <summary>
    ''' Sets the slider range to the media duration in seconds, then either stops at the end or
    ''' mirrors the position on the slider, and refreshes the in-point fields through frame.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With TrackBar1
            'Set progression minimum
            .Minimum = 0
            'Set progression maximum when a stream is loaded
            .Maximum = wmp.currentMedia.duration
        End With
        If wmp.Ctlcontrols.currentPositionString = wmp.currentMedia.duration Then arret.PerformClick() Else TrackBar1.Value = wmp.Ctlcontrols.currentPosition
        'affichage du decompte de lecture
        frame()
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Seeks only once playback has moved off zero and a session is running (Pause or
        ' Reprendre), so dragging before play has no effect.
        If wmp.Ctlcontrols.currentPosition <> 0 Then
            If play.Text = "Pause" Or play.Text = "Reprendre" Then
                wmp.Ctlcontrols.currentPosition = TrackBar1.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the second player to the out slider. While the inputs are still unlocked, it rewrites
    ''' sh, smin, ssec and sframe from the slider value in whole seconds; for example, 3725 gives
    ''' 01, 02 and 05.
    ''' </summary>
    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        If play.Text = "Pause" Or play.Text = "Reprendre" Then
            wmp2.Ctlcontrols.currentPosition = TrackBar2.Value
        End If
        If wmp.currentMedia.duration <> 0 Then
            If Button1.Enabled = True Then
                ' tempsfin first writes the media duration into the out fields, and the lines
                ' below then overwrite them from the slider.
                tempsfin()
                If Int(TrackBar2.Value / 3600) Mod 60 < 10 Then
                    sh.Text = "0" & Int(TrackBar2.Value / 3600) Mod 60
                Else
                    sh.Text = Int(TrackBar2.Value / 3600) Mod 60
                End If
                If Int(TrackBar2.Value / 60) Mod 60 < 10 Then
                    smin.Text = "0" & Int(TrackBar2.Value / 60) Mod 60
                Else
                    smin.Text = Int(TrackBar2.Value / 60) Mod 60
                End If
                If Int(TrackBar2.Value) Mod 60 < 10 Then
                    ssec.Text = "0" & Int(TrackBar2.Value) Mod 60
                Else
                    ssec.Text = Int(TrackBar2.Value) Mod 60
                End If
                ' TrackBar2.Value is an integer, so Value * 25 is a multiple of 25 and the frame
                ' part comes out as 00.
                If Int(TrackBar2.Value * 25) Mod 25 < 10 Then
                    sframe.Text = "0" & Int(TrackBar2.Value * 25) Mod 25
                Else
                    sframe.Text = Int(TrackBar2.Value * 25) Mod 25
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: S steps forward while suivante has focus, and P steps back while
    ''' précédente has focus.
    ''' </summary>
    Private Sub suivante_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles suivante.KeyDown
        If e.KeyCode = Keys.S Then
            suivante.PerformClick()
        End If
    End Sub
    Private Sub précédente_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles précédente.KeyDown
        If e.KeyCode = Keys.P Then
            précédente.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' step(1) on IWMPControls3 advances the paused main player one frame; setting the caption to
    ''' Reprendre makes the next play click resume instead of reloading.
    ''' </summary>
    Private Sub suivante_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles suivante.Click
        CType(wmp.Ctlcontrols, WMPLib.IWMPControls3).step(1)
        play.Text = "Reprendre"
    End Sub
    ''' <summary>
    ''' Steps back by moving 0.4 s earlier (10 frames at 25 per second) and then one frame forward,
    ''' a net of 9 frames back.
    ''' </summary>
    Private Sub précédente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles précédente.Click
        wmp.Ctlcontrols.currentPosition -= 0.4
        suivante.PerformClick()
        play.Text = "Reprendre"
    End Sub

    ''' <summary>
    ''' Same frame stepping for the second player, leaving its caption at Lire.
    ''' </summary>
    Private Sub suivante2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles suivante2.Click
        CType(wmp2.Ctlcontrols, WMPLib.IWMPControls3).step(1)
        play2.Text = "Lire"
    End Sub
    Private Sub précédente2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles précédente2.Click
        wmp2.Ctlcontrols.currentPosition -= 0.4
        suivante2.PerformClick()
        play2.Text = "Lire"
    End Sub
    ''' <summary>
    ''' Advances index unless it is already the last track, then stops and restarts playback. The
    ''' path played is whatever TextBox1 holds, and Timerglobal rebuilds it from index on its ticks.
    ''' </summary>
    Private Sub tracksuivant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tracksuivant.Click
        If index <> Form1.tracks Then
            index += 1
        End If
        sortie.Checked = False
        arret.PerformClick()
        play.PerformClick()
    End Sub
    ''' <summary>
    ''' Same as tracksuivant but moves back, never below track 1.
    ''' </summary>
    Private Sub trackprecedent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackprecedent.Click
        If index > 1 Then
            index -= 1
        End If
        sortie.Checked = False
        arret.PerformClick()
        play.PerformClick()
    End Sub
    ''' <summary>
    ''' Rewrites the in-point fields from the main player's position, but only when all four already
    ''' hold numbers. It returns "0" in every case, and the callers shown ignore the value.
    ''' </summary>
    Public Function frame() As String
        If IsNumeric(dh.Text) And IsNumeric(dmin.Text) And IsNumeric(dsec.Text) And IsNumeric(dframe.Text) Then
            Dim frameint As Integer
            ' Frame part: the position times 25, Mod 25, rounded on assignment to Integer. For
            ' 3725.6 s, 93140 Mod 25 = 15.
            frameint = wmp.Ctlcontrols.currentPosition * 25 Mod 25
            Dim position As String
            position = wmp.Ctlcontrols.currentPosition
            ' For 3725.6 s this gives seconds 3725 Mod 60 = 5, minutes Int(62.09) Mod 60 = 2 and
            ' hours 1. Each '< 10' test reads the field's text before it is overwritten.
            If dsec.Text < 10 Then dsec.Text = "0" & Int(position) Mod 60 Else dsec.Text = Int(position) Mod 60
            If dmin.Text < 10 Then dmin.Text = "0" & Int(position / 60) Mod 60 Else dmin.Text = Int(position / 60) Mod 60
            If dh.Text < 10 Then dh.Text = "0" & Int(position / 3600) Mod 60 Else dh.Text = Int(position / 3600) Mod 60
            If dframe.Text < 10 Then dframe.Text = "0" & frameint Else dframe.Text = frameint
            ' Rounding to Integer can give 25 (a fraction of .99 gives 24.75, which rounds to 25),
            ' so the frame wraps to 00 and one is added to the seconds field.
            If dframe.Text = 25 Then
                dframe.Text = "00"
                dsec.Text += 1
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Same conversion as frame, applied to the second player and the out-point fields.
    ''' </summary>
    Public Function frameout() As String
        If IsNumeric(sh.Text) And IsNumeric(smin.Text) And IsNumeric(ssec.Text) And IsNumeric(sframe.Text) Then
            Dim sframeint As Integer
            sframeint = wmp2.Ctlcontrols.currentPosition * 25 Mod 25
            Dim position As String
            position = wmp2.Ctlcontrols.currentPosition
            If ssec.Text < 10 Then ssec.Text = "0" & Int(position) Mod 60 Else ssec.Text = Int(position) Mod 60
            If smin.Text < 10 Then smin.Text = "0" & Int(position / 60) Mod 60 Else smin.Text = Int(position / 60) Mod 60
            If sh.Text < 10 Then sh.Text = "0" & Int(position / 3600) Mod 60 Else sh.Text = Int(position / 3600) Mod 60
            If sframe.Text < 10 Then sframe.Text = "0" & sframeint Else sframe.Text = sframeint
            If sframe.Text = 25 Then
                sframe.Text = "00"
                ssec.Text += 1
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Fills the out-point fields with the full media duration, so the clip ends at the end of the
    ''' source when no out point is chosen. It uses the same split into hours, minutes, seconds and
    ''' frames as frame.
    ''' </summary>
    Function tempsfin()
        Dim tframeint As Integer
        tframeint = wmp.currentMedia.duration * 25 Mod 25
        Dim position As String
        position = wmp.currentMedia.duration
        If ssec.Text < 10 Then ssec.Text = "0" & Int(position) Mod 60 Else ssec.Text = Int(position) Mod 60
        If smin.Text < 10 Then smin.Text = "0" & Int(position / 60) Mod 60 Else smin.Text = Int(position / 60) Mod 60
        If sh.Text < 10 Then sh.Text = "0" & Int(position / 3600) Mod 60 Else sh.Text = Int(position / 3600) Mod 60
        If sframe.Text < 10 Then sframe.Text = "0" & tframeint Else sframe.Text = tframeint
        If sframe.Text = 25 Then
            sframe.Text = "00"
            ssec.Text += 1
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Computes the clip length as out minus in, in seconds, and writes it to fh, fmin, fsec and
    ''' fframe. The out point comes from the sh fields when sortie is checked and they are numeric,
    ''' otherwise from the media duration. Example: in 00:00:10:05 is 10.2 s and the duration is 95
    ''' s, so 84.8 s gives 0 h, 1 min, 24 s and frame 2120 Mod 25 = 20.
    ''' </summary>
    Function tempsfinal() As String
        Dim tcalc As String
        Dim tframeint As Integer
        Dim psh As String
        Dim tt As String
        If IsNumeric(dh.Text) And IsNumeric(dmin.Text) And IsNumeric(dsec.Text) And IsNumeric(dframe.Text) Then
            ' Each frame counts 0.04 s (1/25), and the arithmetic converts the text fields to
            ' numbers implicitly.
            psh = dh.Text * 3600 + dmin.Text * 60 + dsec.Text + dframe.Text * 0.04
        Else
            psh = Nothing
        End If
        If sortie.Checked = True And IsNumeric(sh.Text) And IsNumeric(smin.Text) And IsNumeric(ssec.Text) And IsNumeric(sframe.Text) Then
            tcalc = sh.Text * 3600 + smin.Text * 60 + ssec.Text + sframe.Text * 0.04
        Else
            tcalc = wmp.currentMedia.duration
        End If
        tt = tcalc - psh
        tframeint = tt * 25 Mod 25
        Dim position As String
        position = tt
        fsec.Text = Int(position) Mod 60
        fmin.Text = Int(position / 60) Mod 60
        fh.Text = Int(position / 3600) Mod 60
        fframe.Text = tframeint
        If fframe.Text = 25 Then
            fframe.Text = "00"
            fsec.Text += 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Refreshes the fields while a session is running. Once Button1 has locked the values only the
    ''' first line runs, and in manual mode the early exit leaves the typed in point untouched.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If play.Text = "Pause" Or play.Text = "Reprendre" Then
            ' Recomputes the duration only when all eight in and out fields have text.
            If dh.Text <> Nothing And dmin.Text <> Nothing And dsec.Text <> Nothing And dframe.Text <> Nothing And sh.Text <> Nothing And smin.Text <> Nothing And ssec.Text <> Nothing And sframe.Text <> Nothing Then tempsfinal()
            If Button1.Enabled = True Then
                If manuel.Checked = True Then Exit Sub
                ' The out and in fields are refreshed before tempsfinal so it works from current
                ' values; tempsfin then resets the out fields to the full duration when no out
                ' point is in use.
                If sortie.Checked = True Then frameout()
                frame()
                tempsfinal()
                If sortie.Checked = False Then tempsfin()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Confirms the selection, but only while the in fields are unlocked, which means once per
    ''' reset.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If dh.Enabled = True And dmin.Enabled = True And dsec.Enabled = True And dframe.Enabled = True Then
            'calcul du timing de départ
            Dim secondes, secinbetween, centiemes As String

            secinbetween = dsec.Text
            ' Frames become milliseconds at 40 ms each: frame 12 gives 480, and frame 2 gives 80,
            ' padded to "080" so it reads as three digits. Frame 25 gives 1000, which is carried
            ' into the seconds.
            centiemes = dframe.Text * 40
            If centiemes < 100 Then centiemes = "0" & centiemes
            If centiemes = 1000 Then
                centiemes = 0
                secinbetween += 1
            End If

            start1 = dh.Text
            start2 = dmin.Text
            start3 = secinbetween
            start4 = centiemes

            ' Chooses where the length comes from: the computed fields when there is an out point,
            ' the typed totals in manual mode before playback, and no length otherwise.
            If sortie.Checked Then
                'calcul de la durée
                Dim secondes2, secinbetween2, centiemes2 As String
                secinbetween2 = fsec.Text
                centiemes2 = fframe.Text * 40
                If centiemes2 < 100 Then centiemes2 = "0" & centiemes2
                If centiemes2 = 1000 Then
                    centiemes2 = 0
                    centiemes2 += 1
                End If

                ' Hours and minutes are padded to two digits, so 1 becomes "01".
                If fh.Text < 10 Then
                    length1 = "0" & fh.Text
                Else
                    length1 = fh.Text
                End If
                If fmin.Text < 10 Then
                    length2 = "0" & fmin.Text
                Else
                    length2 = fmin.Text
                End If
                If secinbetween2 < 10 Then
                    length3 = "0" & secinbetween2
                Else
                    length3 = secinbetween2
                End If
                length4 = centiemes2

            ElseIf manuel.Checked = True And play.Text = "Lire" Then
                ' Stores the typed totals only when their hours, minutes and seconds differ from
                ' Form1.duree. With duree 5025 and 01:23:45 the sum is 3600 + 1380 + 45 = 5025, so
                ' the length parts keep their earlier values. total4 is left out of the
                ' comparison.
                If total1.Text * 3600 + total2.Text * 60 + total3.Text <> Form1.duree Then

                    length1 = total1.Text
                    length2 = total2.Text
                    length3 = total3.Text
                    length4 = total4.Text

                End If
            Else
                length1 = Nothing
                length2 = Nothing
                length3 = Nothing
                length4 = Nothing
            End If
            'empêcher toute modification
            dh.Enabled = False
            dmin.Enabled = False
            dsec.Enabled = False
            dframe.Enabled = False
            sh.Enabled = False
            smin.Enabled = False
            ssec.Enabled = False
            sframe.Enabled = False
            total1.Enabled = False
            total2.Enabled = False
            total3.Enabled = False
            total4.Enabled = False
            Button1.Enabled = False
            If manuel.Checked = True And IsNumeric(dh.Text) And IsNumeric(dmin.Text) And IsNumeric(dsec.Text) And IsNumeric(dframe.Text) And play.Text = "Pause" Or play.Text = "Reprendre" Then
                ' Seeks the main player to the typed in point in seconds (00:00:10:05 gives 10.2),
                ' then recomputes the duration and steps one frame.
                wmp.Ctlcontrols.currentPosition = dh.Text * 3600 + dmin.Text * 60 + dsec.Text + dframe.Text * 0.04
                tempsfinal()
                wmp.Refresh()
                suivante.PerformClick()
            End If
            If manuel.Checked = True And IsNumeric(sh.Text) And IsNumeric(smin.Text) And IsNumeric(ssec.Text) And IsNumeric(sframe.Text) And play.Text = "Pause" Or play.Text = "Reprendre" Then
                ' Same seek for the second player, to the typed out point.
                wmp2.Ctlcontrols.currentPosition = sh.Text * 3600 + smin.Text * 60 + ssec.Text + sframe.Text * 0.04
                wmp2.Refresh()
                suivante2.PerformClick()
            End If
            If sortie.Checked = True And IsNumeric(sh.Text) And IsNumeric(smin.Text) And IsNumeric(ssec.Text) And IsNumeric(sframe.Text) Then

                ' TrackBar values are integers, so 00:01:35:12 (95.48 s) lands at 95.
                TrackBar2.Value = sh.Text * 3600 + smin.Text * 60 + ssec.Text + sframe.Text * 0.04

            End If
            manuel.Enabled = False
            sortie.Enabled = False
            TrackBar2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Polling loop that drives the form. It switches captions to Pause when a player is playing
    ''' and rebuilds the source path in TextBox1 from Form1's mode. It also enables controls by
    ''' state and keeps the sliders, duration text, volume and in/out looping in step.
    ''' </summary>
    Private Sub Timerglobal_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timerglobal.Tick
        If wmp.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            play.Text = "Pause"
        End If
        If wmp2.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            play2.Text = "Pause"
        End If
        ' DVD mode plays the first title set's IFO file under the drive's VIDEO_TS folder and
        ' hides the track buttons.
        If Form1.ComboBox1.Text = "DVD RIP" Then
            trackprecedent.Visible = False
            tracksuivant.Visible = False
            Dim voldvd As String
            voldvd = Form1.drive & "VIDEO_TS"
            TextBox1.Text = voldvd & "\VTS_01_0.IFO"
        ElseIf Form1.ComboBox1.Text = "CD RIP" Then
            trackprecedent.Visible = True
            tracksuivant.Visible = True
            Dim vartracks As String
            ' CD mode builds a two-digit track file name, so index 7 gives Track07.cda on
            ' Form1.drive.
            If index < 10 Then
                vartracks = "0" & index
            Else
                vartracks = index
            End If
            TextBox1.Text = Form1.drive & "Track" & vartracks & ".cda"
        ElseIf Form1.ListBox1.Items.Count <> 0 Then
            trackprecedent.Visible = False
            tracksuivant.Visible = False
            TextBox1.Text = Form1.ListBox1.Items.Item(0)
        Else
            ' With no source at all, playback is stopped on every tick.
            trackprecedent.Visible = False
            tracksuivant.Visible = False
            TextBox1.Text = Nothing
            arret.PerformClick()
        End If

        ' Seeking and reset are enabled only while a session runs on loaded files or a disc.
        ' Otherwise the duration and out controls are disabled, and the in and out fields are too
        ' unless manual mode is on.
        If Form1.Label2.Text <> 0 And play.Text <> "Lire" Then
            duration.Visible = True
            reset.Enabled = True
            TrackBar1.Enabled = True
        ElseIf (Form1.ComboBox1.Text = "DVD RIP" And play.Text <> "Lire") Or (Form1.ComboBox1.Text = "CD RIP" And play.Text <> "Lire") Then
            reset.Enabled = True
            TrackBar1.Enabled = True
        Else
            duration.Visible = False
            sortie.Enabled = False
            TrackBar1.Enabled = False
            reset.Enabled = True
            If manuel.Checked = False Then
                dh.Enabled = False
                dmin.Enabled = False
                dsec.Enabled = False
                dframe.Enabled = False
                sh.Enabled = False
                smin.Enabled = False
                ssec.Enabled = False
                sframe.Enabled = False
                reset.Enabled = False
            End If
        End If

        ' While Button1 is still active and a session is running, the in fields and both mode
        ' checkboxes are reopened, overriding the block above.
        If Form1.Label2.Text <> 0 And Button1.Enabled = True And play.Text <> "Lire" Then
            dh.Enabled = True
            dmin.Enabled = True
            dsec.Enabled = True
            dframe.Enabled = True
            sortie.Enabled = True
            manuel.Enabled = True
        End If

        If (Form1.ComboBox1.Text = "DVD RIP" And Button1.Enabled = True And play.Text <> "Lire") Or (Form1.ComboBox1.Text = "CD RIP" And Button1.Enabled = True And play.Text <> "Lire") Then
            dh.Enabled = True
            dmin.Enabled = True
            dsec.Enabled = True
            dframe.Enabled = True
            sortie.Enabled = True
            manuel.Enabled = True
        End If

        ' Both slider ranges span the media duration in whole seconds.
        If play.Text = "Pause" Or play.Text = "Reprendre" Then
            With TrackBar1
                'Set progression minimum
                .Minimum = 0
                'Set progression maximum when a stream is loaded
                .Maximum = wmp.currentMedia.duration
            End With
            With TrackBar2
                'Set progression maximum when a stream is loaded
                .Maximum = wmp.currentMedia.duration
                'Set progression minimum
                .Minimum = 0
            End With
            ' Stops at the end of the media; otherwise the main slider mirrors the position.
            If wmp.Ctlcontrols.currentPosition = wmp.currentMedia.duration Then arret.PerformClick() Else TrackBar1.Value = wmp.Ctlcontrols.currentPosition
            duration.Text = wmp.Ctlcontrols.currentPositionString & "/" & wmp.currentMedia.durationString
            ' The volume slider is applied again on every tick.
            wmp.settings.volume = volume.Value
            ' Looping: once the main slider reaches or passes the out slider, playback jumps back
            ' to 0.
            If TrackBar1.Value = TrackBar2.Value Or TrackBar1.Value > TrackBar2.Value Then wmp.Ctlcontrols.currentPosition = TrackBar1.Minimum
            ' With no out point, the out slider stays pinned at the end, so the loop only fires at
            ' the end of the media.
            If sortie.Checked = False Then TrackBar2.Value = TrackBar2.Maximum
        End If
        ' While the second player runs, reaching the whole-second duration pauses it and sends it
        ' back to the out slider; otherwise the out slider follows its position.
        If play2.Text = "Pause" Then
            If wmp2.Ctlcontrols.currentPosition = Int(wmp.currentMedia.duration) Or wmp2.Ctlcontrols.currentPosition > Int(wmp.currentMedia.duration) Then
                wmp2.Ctlcontrols.pause()
                wmp2.Ctlcontrols.currentPosition = TrackBar2.Value
                play2.Text = "Lire"
            Else
                TrackBar2.Value = wmp2.Ctlcontrols.currentPosition
            End If
        End If
        ' In split view, wmp2's play and step buttons are disabled once it sits at or past the
        ' end.
        If sortie.Checked = True Then
            If wmp2.Ctlcontrols.currentPosition = Int(wmp.currentMedia.duration) Or wmp2.Ctlcontrols.currentPosition > Int(wmp.currentMedia.duration) Then
                play2.Enabled = False
                suivante2.Enabled = False
            Else
                play2.Enabled = True
                suivante2.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Checked: enables the out-point controls and fills them with the full duration. It then loads
    ''' the same source into wmp2, parked at the end, and lays both players side by side with their
    ''' button rows below. Unchecked: restores the single large player and, if the out slider was
    ''' moved, sets it from the out fields.
    ''' </summary>
    Private Sub sortie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sortie.CheckedChanged
        If sortie.Checked = True Then
            TrackBar2.Enabled = True
            sh.Enabled = True
            smin.Enabled = True
            ssec.Enabled = True
            sframe.Enabled = True
            tempsfin()
            ' autoStart is turned off before URL is set, so loading the source does not start
            ' playback.
            wmp2.settings.autoStart = False
            wmp2.URL = TextBox1.Text
            TrackBar2.Value = TrackBar2.Maximum
            wmp2.Ctlcontrols.currentPosition = TrackBar2.Value
            wmp.Size = New Size(218, 130)
            wmp.Location = New Point(2, 121)
            wmp2.visible = True
            wmp2.Size = New Size(218, 130)
            wmp2.Location = New Point(220, 121)
            play.Location = New Point(2, 257)
            précédente.Location = New Point(83, 257)
            suivante.Location = New Point(113, 257)
            arret.Location = New Point(143, 257)
            play2.Location = New Point(222, 257)
            précédente2.Location = New Point(303, 257)
            suivante2.Location = New Point(333, 257)
            arret2.Location = New Point(363, 257)
            play2.visible = True
            précédente2.visible = True
            suivante2.visible = True
            arret2.visible = True
        Else
            wmp.Size = New Size(421, 237)
            wmp.Location = New Point(10, 71)
            wmp2.visible = False
            play.Location = New Point(112, 314)
            précédente.Location = New Point(193, 314)
            suivante.Location = New Point(223, 314)
            arret.Location = New Point(253, 314)
            play2.visible = False
            précédente2.visible = False
            suivante2.visible = False
            arret2.visible = False
            TrackBar2.Enabled = False
            sh.Enabled = False
            smin.Enabled = False
            ssec.Enabled = False
            sframe.Enabled = False
            tempsfin()
            If IsNumeric(sh.Text) And IsNumeric(smin.Text) And IsNumeric(ssec.Text) And IsNumeric(sframe.Text) Then
                If TrackBar2.Value <> TrackBar2.Maximum Then
                    TrackBar2.Value = sh.Text * 3600 + smin.Text * 60 + ssec.Text + sframe.Text * 0.04
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Three cases. During playback (Pause) it pauses and opens the in fields. Before playback
    ''' (Lire) with files listed, it asks Form1.data for the duration and shows it in total1 to
    ''' total4 for editing. Otherwise it clears the flags and hides the totals.
    ''' </summary>
    Private Sub manuel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles manuel.CheckedChanged
        If manuel.Checked = True And play.Text = "Pause" Then
            manuelinout = Nothing
            wmp.Ctlcontrols.pause()
            play.Text = "Reprendre"
            dh.Enabled = True
            dmin.Enabled = True
            dsec.Enabled = True
            dframe.Enabled = True
        Else
            If manuel.Checked = True And play.Text = "Lire" Then
                If Form1.ListBox1.Items.Count > 0 Then
                    ' Form2.calc and manuelinout are set before Form1.data runs and cleared in the
                    ' else branch; the wait cursor covers the call.
                    Form2.calc = 1
                    manuelinout = 1
                    Me.Cursor = Cursors.WaitCursor
                    Form1.data()
                    Form1.boxencode.Text = "Aucun fichier en cours d'encodage"
                    Me.Cursor = Cursors.Default
                    If Form1.duree <> Nothing Then
                        Dim calctotal As String
                        calctotal = Form1.duree
                        ' Splits Form1.duree seconds: 5025 gives total3 = 45, total2 = Int(83.75)
                        ' Mod 60 = 23 and total1 = "01". Hours are not wrapped at 60 here.
                        If Int(calctotal) Mod 60 < 10 Then
                            total3.Text = "0" & Int(calctotal) Mod 60
                        Else
                            total3.Text = Int(calctotal) Mod 60
                        End If
                        If Int(calctotal / 60) Mod 60 < 10 Then
                            total2.Text = "0" & Int(calctotal / 60) Mod 60
                        Else
                            total2.Text = Int(calctotal / 60) Mod 60
                        End If
                        If Int(calctotal / 3600) < 10 Then
                            total1.Text = "0" & Int(calctotal / 3600)
                        Else
                            total1.Text = Int(calctotal / 3600)
                        End If
                    End If
                End If

                ' Narrows the durée box to make room for the totals.
                If Form1.dpisize <> 96 Then
                    durée.Size = New Size(Int(104 * Form1.dpisize / 96), Int(40 * Form1.dpisize / 96))
                Else
                    durée.Size = New Size(104, 40)
                End If
                dh.Enabled = True
                dmin.Enabled = True
                dsec.Enabled = True
                dframe.Enabled = True
                total1.Visible = True
                total2.Visible = True
                total3.Visible = True
                total4.Visible = True
                total1.Enabled = True
                total2.Enabled = True
                total3.Enabled = True
                total4.Enabled = True
            Else
                Form2.calc = Nothing
                manuelinout = Nothing
                If Form1.dpisize <> 96 Then
                    durée.Size = New Size(Int(119 * Form1.dpisize / 96), Int(40 * Form1.dpisize / 96))
                Else
                    durée.Size = New Size(119, 40)
                End If
                total1.Visible = False
                total2.Visible = False
                total3.Visible = False
                total4.Visible = False
            End If
        End If
    End Sub

End Class
