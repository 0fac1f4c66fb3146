' Keeps the main window's controls in step with the chosen preset by polling on a timer instead of
' reacting to each change. Each Timer1 tick reads ComboBox1's text, the file count in ListBox1 and
' whether demarrer is enabled. From these it derives control visibility, the filter label's size,
' position and caption, the Form2 option switches, the start button's caption and the taskbar
' progress. Because every tick recomputes this state, a value set elsewhere on these controls
' lasts only until the next tick. The title-bar help button opens help through help().
Imports System.Threading
Imports System.Xml
Imports System.Xml.XPath
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel
Imports System.Environment
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Globalization.Calendar
Imports DevComponents.DotNetBar
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports System.Media
Imports AxWMPLib
Imports System.Threading.Thread
Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Déclarations"

#End Region

#Region "Chargement du form"

#End Region

#Region "Enregistrement XML"

#End Region

#Region "Menu Principal"

#End Region

#Region "Aide"
    ''' <summary>
    ''' Runs when the title-bar help button is clicked; e.Cancel is left untouched.
    ''' </summary>
    Private Sub Form1_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
        help()
    End Sub
#End Region

#Region "Timer"
    ''' <summary>
    ''' Each branch below assigns its controls on every tick, so the order of the If/ElseIf tests
    ''' decides which preset wins when several conditions could match.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Taskbar progress is pushed only when the OS name contains "7", and only for a positive
        ' ProgressBar1 value, reported against a maximum of 100.
        If My.Computer.Info.OSFullName.Contains("7") Then
            If ProgressBar1.Value > 0 And ProgressBar1.Value <> 0 Then
                TaskbarManager.Instance.SetProgressValue(ProgressBar1.Value, 100)
            End If
        End If

        ' cserver is hidden only for the DVD and CD RIP presets.
        If ComboBox1.Text = "DVD" Or ComboBox1.Text = "CD RIP" Then
            cserver.Visible = False
        Else
            cserver.Visible = True
        End If

        ' Eserver's visibility follows demarrer.Enabled, so it disappears while the start button
        ' is disabled.
        If demarrer.Enabled = False Then
            Eserver.Visible = False
        Else
            Eserver.Visible = True
        End If

        ' Selecting the "- Conversions sonores :" entry is turned into "WAV" on the next tick, so
        ' that entry never stays selected as a preset.
        If ComboBox1.Text = "- Conversions sonores :" Then ComboBox1.Text = "WAV"

        ' The H.264 and DV PAL cases need at least one file in the list, while the general case
        ' also fires with an empty list for DVD RIP, Web vidéo and CD RIP. If none of the three
        ' matches, the label keeps its previous layout and caption.
        If ComboBox1.Text.Contains("H.264") And ListBox1.Items.Count > 0 Then
            If dpisize <> 96 Then
                ' Sizes are designed for 96 DPI and scaled by dpisize / 96, truncated by Int. With
                ' dpisize = 120, the size becomes 37*1.25 = 46.25 → 46 by 13*1.25 = 16.25 → 16,
                ' and the location becomes 169*1.25 = 211.25 → 211, 22*1.25 = 27.5 → 27.
                filter.Size = New Size(Int(37 * dpisize / 96), Int(13 * dpisize / 96))
                filter.Location = New Point(Int(169 * dpisize / 96), Int(22 * dpisize / 96))
            Else
                filter.Size = New Size(37, 13)
                filter.Location = New Point(169, 22)
            End If
            filter.Text = "Ext. :"
            ' ComboBox2 is usable only while demarrer is enabled, the same rule used in each of
            ' the three layout branches.
            If demarrer.Enabled = True Then
                ComboBox2.Enabled = True
            Else
                ComboBox2.Enabled = False
            End If

        ElseIf ComboBox1.Text = "DV PAL" And ListBox1.Items.Count > 0 Then
            If dpisize <> 96 Then
                filter.Size = New Size(Int(49 * dpisize / 96), Int(13 * dpisize / 96))
                filter.Location = New Point(Int(158 * dpisize / 96), Int(22 * dpisize / 96))
            Else
                filter.Size = New Size(49, 13)
                filter.Location = New Point(158, 22)
            End If
            filter.Text = "Format:"
            If demarrer.Enabled = True Then
                ComboBox2.Enabled = True
            Else
                ComboBox2.Enabled = False
            End If

        ElseIf ListBox1.Items.Count > 0 Or ComboBox1.Text = "DVD RIP" Or ComboBox1.Text = "Web vidéo" Or ComboBox1.Text = "CD RIP" Then
            If dpisize <> 96 Then
                filter.Size = New Size(Int(43 * dpisize / 96), Int(13 * dpisize / 96))
                filter.Location = New Point(Int(163 * dpisize / 96), Int(22 * dpisize / 96))
            Else
                filter.Size = New Size(43, 13)
                filter.Location = New Point(163, 22)
            End If
            filter.Text = "Filtre :"
            If demarrer.Enabled = True Then
                ComboBox2.Enabled = True
            Else
                ComboBox2.Enabled = False
            End If
        End If

        ' The raw count is written first and then replaced at 1000 or more, so Label2 always
        ' reflects the current count.
        Label2.Text = ListBox1.Items.Count

        ' Shortens a numeric value of 1000 or more by integer division, for example 2500 → "2k".
        ' The result is no longer numeric, so later ticks leave it alone.
        If IsNumeric(fencode.Text) Then
            If fencode.Text = 1000 Or fencode.Text > 1000 Then
                fencode.Text = CLng(fencode.Text) \ 1000 & "k"
            End If
        End If

        ' Same shortening for the file count: 1500 files shows "1k" and 999 shows "999".
        If ListBox1.Items.Count = 1000 Or ListBox1.Items.Count > 1000 Then Label2.Text = ListBox1.Items.Count \ 1000 & "k"

        ' "demo" and "tous" switch on every Form2 option and enable settings.
        If ComboBox1.Text = "demo" Or ComboBox1.Text = "tous" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = True
            Form2.vignettes.Enabled = True
            Form2.timelapse.Enabled = True
            Form2.h264.Enabled = True
            Form2.timecode.Enabled = True
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = True
            settings.Enabled = True
        ElseIf ComboBox1.Text.Contains("DNxHD") _
        Or ComboBox1.Text.Contains("Apple ProRes") Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = True
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text.Contains("H.264 (très bas débit)") _
        Or ComboBox1.Text.Contains("H.264 (bas débit)") _
        Or ComboBox1.Text.Contains("H.264 (débit standard)") _
        Or ComboBox1.Text.Contains("H.264 (très haut débit)") _
        Or ComboBox1.Text = "AC3 vers PCM" _
        Or ComboBox1.Text = "Web vidéo" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = False
            Form2.qtjpeg.Enabled = False
            ' AC3 vers PCM and Web vidéo have no settings. The form shrinks to its minimum size,
            ' Form2 is closed and the settings button gets its collapsed caption and is disabled,
            ' and this repeats on every tick while either preset stays selected.
            If ComboBox1.Text = "AC3 vers PCM" Or ComboBox1.Text = "Web vidéo" Then
                Me.Size = Me.MinimumSize
                Form2.Close()
                settings.Text = "Paramètres >>"
                settings.Enabled = False
            Else
                settings.Enabled = True
            End If
        ElseIf ComboBox1.Text = "WAV" Or ComboBox1.Text = "MP3" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "Image vidéo" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = True
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "Loudness & True Peak" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True

        ElseIf ComboBox1.Text = "Timelapse" Then
            ' Timelapse is the only preset that sorts ListBox1; every other branch turns sorting
            ' off.
            ListBox1.Sorted = True
            ' When Form2.auto is 1 the h264 option is disabled; otherwise its current state is
            ' kept.
            If Form2.auto = 1 Then
                Form2.h264.Enabled = False
            End If
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = True
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = False
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "H.264 (paramétrable)" Then
            ListBox1.Sorted = False
            ' The configurable H.264 preset enables DNxHD, h264, timecode and pointentree
            ' together, more than any preset except demo/tous.
            Form2.DNxHD.Enabled = True
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = True
            Form2.timecode.Enabled = True
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "DV PAL" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = True
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "DVD" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = True
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "DVD RIP" Or ComboBox1.Text = "CD RIP" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = False
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = False
            settings.Enabled = True
        ElseIf ComboBox1.Text = "QT JPEG" Then
            ListBox1.Sorted = False
            Form2.DNxHD.Enabled = False
            Form2.vignettes.Enabled = False
            Form2.timelapse.Enabled = False
            Form2.h264.Enabled = False
            Form2.timecode.Enabled = True
            Form2.pointentree.Enabled = True
            Form2.qtjpeg.Enabled = True
            settings.Enabled = True
        End If

        ' The rip and web presets change the start button's caption and disable choix. Loudness &
        ' True Peak gets an analysis caption, and every other preset uses the encoding caption
        ' with choix enabled.
        If ComboBox1.Text = "DVD RIP" Then
            demarrer.Text = "Récupérer le DVD"
            choix.Enabled = False
        ElseIf ComboBox1.Text = "CD RIP" Then
            demarrer.Text = "Récupérer le CD"
            choix.Enabled = False
        ElseIf ComboBox1.Text = "Web vidéo" Then
            demarrer.Text = "Télécharger une vidéo web"
            choix.Enabled = False
        ElseIf ComboBox1.Text = "Loudness & True Peak" Then
            choix.Enabled = True
            demarrer.Text = "Démarrer l'analyse"
        Else
            choix.Enabled = True
            demarrer.Text = "Démarrer l'encodage"
        End If

    End Sub
#End Region

#Region "Téléchargements DL : events"

#End Region

End Class
