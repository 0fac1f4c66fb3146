' Sets up the main window of a batch media conversion tool and routes the user's chosen job to one
' of many background workers. On load it checks for the bundled external tool executables, warns
' if the display is not 96 dpi, and fills the job list and the extension filter list. The job list
' mixes group headers, blank spacer lines and real entries. The selection handler adjusts the
' destination and option controls for each entry, and the start button checks the settings for
' that entry before starting its worker. On close, every external process is killed, every worker
' is asked to cancel, and the temp folder under the destination is removed.
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Runtime.InteropServices
Partial Public Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs once when the form opens: verifies the tools, applies the title and icon, checks the
    ''' screen DPI, tints the MDI area, then fills both combo boxes.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every listed tool file is checked with paths relative to the working directory. The
        ' operator is And, not AndAlso, so all checks are evaluated. If any file is missing,
        ' demarrage is shown modally before the rest of loading continues.
        If IO.File.Exists("FFMPEG\ffmpeg.exe") = True And IO.File.Exists("FFMPEG\ffprobe.exe") = True And IO.File.Exists("HandBrake\HandBrakeCLI.exe") = True And System.IO.File.Exists("cdda2wav\cdda2wav.exe") = True And System.IO.File.Exists("cdda2wav\cygwin1.dll") = True And System.IO.File.Exists("cdburner\cdbxpcmd.exe") = True And System.IO.File.Exists("cdburner\cdbxpcmd.exe.manifest") = True And File.Exists("cdburner\CsLib.dll") = True And File.Exists("cdburner\Interop.RocketDivision.StarBurnX.dll") = True And File.Exists("cdburner\Native.CsLib.manifest") = True And File.Exists("cdburner\StarBurn.dll") = True And File.Exists("cdburner\StarBurnX15.dll") = True And File.Exists("youtubedl\youtube-dl.exe") = True And File.Exists("r128\r128gain.exe") = True And File.Exists("r128\r128gain-tools\libsox-2.dll") = True And File.Exists("r128\r128gain-tools\sox.exe") = True And File.Exists("mediainfo\MediaInfo.exe") = True And File.Exists("mediainfo\MediaInfo.dll") = True And File.Exists("dvdauthor\dvdauthor.exe") = True And File.Exists("dvdauthor\cyggcc_s-1.dll") = True And File.Exists("dvdauthor\cygz.dll") = True And File.Exists("dvdauthor\cygwin1.dll") = True And File.Exists("dvdauthor\cygiconv-2.dll") = True And File.Exists("dvdauthor\cygxml2-2.dll") = True Then
        Else
            demarrage.ShowDialog()
        End If
        ' ProgressBar2 starts hidden, and only ProgressBar1 is reset when a job is launched.
        Me.ProgressBar2.Hide()
        Me.Text = nom 'ecriture du nom de l application en tête
        Me.Icon = My.Resources.icon
        Dim control As Control
        Using g As Graphics = Me.CreateGraphics
            ' The horizontal DPI is turned into a string and kept in dpisize. For example, 125 %
            ' scaling gives "120", which differs from 96 after conversion, so the warning is
            ' shown; loading still carries on.
            Dim res As String = String.Format(g.DpiX)
            dpisize = res
            If res <> 96 Then
                MessageBox.Show("Ce logiciel est fait pour un affichage en 96 dpi", "Votre affichage est en " & res & " dpi", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Using
        ' Casting a control that is not an MdiClient throws InvalidCastException, which the empty
        ' Catch swallows. Only MdiClient controls receive the form's back colour.
        For Each control In Me.Controls
            Try
                Dim mdi As MdiClient = CType(control, MdiClient)
                mdi.BackColor = Me.BackColor
            Catch

            End Try

        Next
        ' The header lines starting with "- " and the blank lines are ordinary items and can be
        ' selected. Picking them reaches the start button with no matching branch, so nothing is
        ' launched. The mouse-wheel handler below relies on these exact header strings.
        Me.ComboBox1.Items.Add("- Conversions sonores :")
        Me.ComboBox1.Items.Add("WAV")
        Me.ComboBox1.Items.Add("MP3")
        Me.ComboBox1.Items.Add("AC3 vers PCM")
        Me.ComboBox1.Items.Add("") 'ligne vide
        Me.ComboBox1.Items.Add("- Codecs de montage :")
        Me.ComboBox1.Items.Add("DNxHD 36")
        Me.ComboBox1.Items.Add("DNxHD 120")
        Me.ComboBox1.Items.Add("DNxHD 185 X")
        Me.ComboBox1.Items.Add("Apple ProRes 422")
        Me.ComboBox1.Items.Add("Apple ProRes 422 HQ")
        Me.ComboBox1.Items.Add("") 'ligne vide
        Me.ComboBox1.Items.Add("- Gravure et récupération :")
        Me.ComboBox1.Items.Add("DVD")
        Me.ComboBox1.Items.Add("DVD RIP")
        Me.ComboBox1.Items.Add("CD RIP")
        Me.ComboBox1.Items.Add("") 'ligne vide
        Me.ComboBox1.Items.Add("- Codecs de sortie :")
        Me.ComboBox1.Items.Add("H.264 (très bas débit)")
        Me.ComboBox1.Items.Add("H.264 (bas débit)")
        Me.ComboBox1.Items.Add("H.264 (débit standard)")
        Me.ComboBox1.Items.Add("H.264 (très haut débit)")
        Me.ComboBox1.Items.Add("H.264 (paramétrable)")
        Me.ComboBox1.Items.Add("Timelapse")
        Me.ComboBox1.Items.Add("DV PAL")
        Me.ComboBox1.Items.Add("QT JPEG")
        Me.ComboBox1.Items.Add("Image vidéo")
        Me.ComboBox1.Items.Add("") 'ligne vide
        Me.ComboBox1.Items.Add("- Analyse :")
        Me.ComboBox1.Items.Add("Loudness & True Peak")
        Me.ComboBox1.Items.Add("") 'ligne vide
        Me.ComboBox1.Items.Add("- Téléchargement :")
        Me.ComboBox1.Items.Add("Web vidéo")
        ' Extension choices for ComboBox2, with "aucun" as the preset text.
        Me.ComboBox2.Items.Add("aucun")
        Me.ComboBox2.Items.Add(".mp3")
        Me.ComboBox2.Items.Add(".wav")
        Me.ComboBox2.Items.Add(".avi")
        Me.ComboBox2.Items.Add(".mp4")
        Me.ComboBox2.Items.Add(".mov")
        Me.ComboBox2.Items.Add(".mts")
        Me.ComboBox2.Items.Add(".mpg")
        Me.ComboBox2.Items.Add(".jpg")
        Me.ComboBox2.Items.Add(".png")
        Me.ComboBox2.Items.Add(".tif")
        Me.ComboBox2.Text = "aucun"
        ' Pressing Enter anywhere on the form acts as a click on the start button.
        Me.AcceptButton = demarrer 'Appuyer sur Entrée Permet de démarrer
    End Sub
    ''' <summary>
    ''' Shuts down all background work when the window closes. Each Kill sits in its own Try, so an
    ''' exception, for instance from a process object never assigned or already exited, is ignored
    ''' and the remaining kills still run.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        Try
            objinfo.Kill()
        Catch : End Try
        Try
            objinfo2.Kill()
        Catch : End Try
        Try
            objlufs.Kill()
        Catch : End Try
        Try
            objweb.Kill()
        Catch : End Try
        Try
            objProcess.Kill()
        Catch : End Try
        Try
            objframe.Kill()
        Catch : End Try
        Try
            objburn.Kill()
        Catch : End Try
        Try
            objripcd.Kill()
        Catch : End Try
        Try
            objrip.Kill()
        Catch : End Try
        Try
            objdvd.Kill()
        Catch : End Try
        'arrete les encodages de façon indiscriminée a la fermeture de l'application afin de s'assurer de ne pas laisser de processus en arriere plan non desirés
        directupload.CancelAsync()
        ' CancelAsync only sets CancellationPending. Each worker's DoWork has to check that flag
        ' to actually stop, so killing the external processes above is what ends the running
        ' tools.
        wave.CancelAsync()
        mp3.CancelAsync()
        AC3.CancelAsync()
        DNxHD36.CancelAsync()
        DNxHD120.CancelAsync()
        DNxHD185X.CancelAsync()
        prores.CancelAsync()
        proreshq.CancelAsync()
        h264_TBD.CancelAsync()
        h264_BD.CancelAsync()
        h264_DS.CancelAsync()
        h264_THD.CancelAsync()
        h264_parametrable.CancelAsync()
        DV.CancelAsync()
        Timelapse.CancelAsync()
        jpeg.CancelAsync()
        Vignettes.CancelAsync()
        dvd.CancelAsync()
        rip.CancelAsync()
        ripcd.CancelAsync()
        youtube.CancelAsync()
        Try
            ' The temp folder is looked for under the destination text. If that text is not a real
            ' folder path, the delete throws and the empty Catch ignores it.
            My.Computer.FileSystem.DeleteDirectory(dest.Text & "\temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch : End Try

    End Sub

    ''' <summary>
    ''' Opens the PDF manual by its file name through the shell's file association. The name is
    ''' resolved relative to the working directory, so the file must sit next to the program.
    ''' </summary>
    Private Sub help() 'appel de la doc
        Dim objProcess As New Process()
        objProcess.StartInfo.FileName = "Documentation Shutter Encoder.pdf"
        objProcess.Start()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets the back colour of every MdiClient child to Color.Empty, the opposite of the tinting
    ''' done in Form1_Load.
    ''' </summary>
    Private Sub SetBackGroundColorOfMDIForm()
        Dim ctrl As Control
        For Each ctrl In Me.Controls
            'If the control ctrl is MdiClient then set its backbolor to Color.Empty.
            If TypeOf ctrl Is MdiClient Then
                ctrl.BackColor = Color.Empty
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handles Delete to remove the selection and Ctrl+A to select every file, then calls
    ''' comboxbox2 after any key so that routine sees the current list.
    ''' </summary>
    Private Sub Listbox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown 'Suppimer et séléctionner les fichiers
        If e.KeyCode = Keys.Delete Then
            ' Removing SelectedItem drops the first selected entry each pass, so the loop ends
            ' once nothing is left selected. A single Remove would clear only one item of a
            ' multi-selection.
            While Me.ListBox1.SelectedItems.Count > 0
                Me.ListBox1.Items.Remove(Me.ListBox1.SelectedItem)
            End While
        End If
        ' Comparisons bind tighter than And in VB, so this needs the A key with exactly Control
        ' held. Ctrl+Shift+A fails the ModifierKeys test.
        If e.KeyCode = Keys.A And Control.ModifierKeys = Keys.Control Then
            For i As Integer = 0 To Me.ListBox1.Items.Count - 1
                Me.ListBox1.SetSelected(i, True)
            Next
        End If
        comboxbox2()
    End Sub

    Private Sub ListBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown 'Affichage du menu contextuel (droit) de la liste des fichiers
        ' The right-click menu appears only when an item is already selected. Otherwise the click
        ' just performs the normal selection.
        If ListBox1.SelectedItem <> Nothing AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
            info.Show(MousePosition)
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking either destination control opens the server menu at the cursor.
    ''' </summary>
    Private Sub Dest_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dest.MouseDown, destination.MouseDown 'Affichage du menu contextuel (droit) destination
        If e.Button = Windows.Forms.MouseButtons.Right Then
            server.Show(MousePosition)
        End If
    End Sub

    Private Sub mediainfo_Click(sender As Object, e As System.EventArgs) Handles mediainfo.Click
        videoinfo()
    End Sub

    Private Sub Eserver_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Eserver.Click
        ' Without stored FTP details, Form7 is opened to collect them and no upload starts.
        ' Otherwise the cancel flags are cleared both before and after comboxbox, so the upload
        ' worker starts with both False.
        If Form7.FTP = Nothing Then
            Form7.Show()
            MessageBox.Show("Veuillez renseigner une adresse FTP ainsi que vos identifiants", "Envoi sur serveur FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            cancelled = False
            cancelftp = False
            comboxbox()
            cancelled = False
            cancelftp = False
            directupload.RunWorkerAsync() 'upload worker
        End If
    End Sub

    Private Sub cserver_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cserver.Click
        Form7.Show()
    End Sub
    Private Sub YTupload_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Form8.Show()
    End Sub

    Private Sub parcourir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles parcourir.Click
        ' Multiselect lets several files be added at once. AddRange appends them to the existing
        ' list rather than replacing it, and comboxbox2 runs only when the dialog returns OK.
        Dim ouvrir As New OpenFileDialog
        ouvrir.RestoreDirectory = True
        ouvrir.Multiselect = True
        ouvrir.InitialDirectory = "C:\Documents and settings\%username%\Bureau"
        ouvrir.Title = "Importer les éléments"
        ouvrir.Filter = "Tous les fichiers|*.*|*.mp3|*.mp3|*.wav|*.wav|*.avi|*.avi|*.mp4|*.mp4|*.mov|*.mov|*.mts|*.mts|*.mpg|*.mpg|*.jpg|*.jpg|*.png|*.png|*.tif|*.tif"
        If ouvrir.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.ListBox1.Items.AddRange(ouvrir.FileNames)
            comboxbox2()
        End If
    End Sub

    ''' <summary>
    ''' Changes how the mouse wheel moves through ComboBox1 at group borders. On wheel up (positive
    ''' Delta) from the first entry of a group, Text is set to that group's header. On wheel down
    ''' from the last entry of a group, Text is set to the next header, and from certain headers to
    ''' the first entry below. For example, scrolling down on "CD RIP" shows "- Codecs de sortie :".
    ''' </summary>
    Private Sub Button1_MouseUp(ByVal ByValsender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBox1.MouseWheel
        If e.Delta > 0 Then
            If ComboBox1.Text = "DNxHD 36" Then
                ComboBox1.Text = "- Codecs de montage :"
            ElseIf ComboBox1.Text = "DVD" Then
                ComboBox1.Text = "- Gravure et récupération :"
            ElseIf ComboBox1.Text = "H.264 (très bas débit)" Then
                ComboBox1.Text = "- Codecs de sortie :"
            ElseIf ComboBox1.Text = "Loudness & True Peak" Then
                ComboBox1.Text = "- Analyse :"
            ElseIf ComboBox1.Text = "Web vidéo" Then
                ComboBox1.Text = "- Téléchargement :"
            End If
        Else
            If ComboBox1.Text = "AC3 vers PCM" Then
                ComboBox1.Text = "- Codecs de montage :"
            ElseIf ComboBox1.Text = "Apple ProRes 422 HQ" Then
                ComboBox1.Text = "- Gravure et récupération :"
            ElseIf ComboBox1.Text = "CD RIP" Then
                ComboBox1.Text = "- Codecs de sortie :"
            ElseIf ComboBox1.Text = "- Codecs de sortie :" Then
                ComboBox1.Text = "H.264 (très bas débit)"
            ElseIf ComboBox1.Text = "Image vidéo" Then
                ComboBox1.Text = "- Analyse :"
            ElseIf ComboBox1.Text = "- Analyse :" Then
                ComboBox1.Text = "Loudness & True Peak"
            ElseIf ComboBox1.Text = "Loudness & True Peak" Then
                ComboBox1.Text = "Web vidéo"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the destination and option controls consistent with the chosen job. The order of the
    ''' tests matters, because each block reads CheckBox3 and dest.Text as left by the block before
    ''' it.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' For "Web vidéo" and "CD RIP", CheckBox3 is first forced off, so the Desktop assignment
        ' below always applies to them on selection.
        If (CheckBox3.Checked = True And Me.ComboBox1.Text = "Web vidéo") Or (CheckBox3.Checked = True And Me.ComboBox1.Text = "CD RIP") Then
            CheckBox3.Checked = False
        End If
        ' For every other entry, including headers and blank lines, an unchecked CheckBox3 puts
        ' the destination back to "Identique à la source". That text then keeps CheckBox3
        ' unchecked in the next test.
        If Me.ComboBox1.Text <> "Web vidéo" And Me.ComboBox1.Text <> "CD RIP" And CheckBox3.Checked = False Then
            dest.Text = "Identique à la source"
        End If
        If dest.Text = "Identique à la source" Then
            CheckBox3.Checked = False
        End If
        ' VB gives And priority over Or, so this reads as (unchecked And Web) Or (unchecked And CD
        ' RIP). Both of these jobs write to the Desktop by default.
        If CheckBox3.Checked = False And Me.ComboBox1.Text = "Web vidéo" Or CheckBox3.Checked = False And Me.ComboBox1.Text = "CD RIP" Then
            dest.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        End If
        ' Timelapse turns off Form2's audio controls. Any other entry turns them back on only
        ' while Form2.audio is still unset.
        If ComboBox1.Text = "Timelapse" Then
            Form2.vaudio.Enabled = False
            Form2.Button5.Enabled = False
        ElseIf Form2.audio = Nothing Then
            Form2.vaudio.Enabled = True
            Form2.Button5.Enabled = True
        End If
        ' Loudness analysis and the two DVD entries hide the destination and lock both check
        ' boxes. Web and CD jobs lock only CheckBox2, and all other entries unlock everything.
        If ComboBox1.Text = "Loudness & True Peak" Or ComboBox1.Text = "DVD" Or ComboBox1.Text = "DVD RIP" Then
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            destination.Enabled = False
            dest.Visible = False
        ElseIf ComboBox1.Text = "Web vidéo" Or ComboBox1.Text = "CD RIP" Then
            CheckBox2.Enabled = False
            CheckBox3.Enabled = True
            destination.Enabled = True
            dest.Visible = True
        Else
            CheckBox2.Enabled = True
            CheckBox3.Enabled = True
            destination.Enabled = True
            dest.Visible = True
        End If
        ' comboxbox2 is called only when there are files in the list.
        If ListBox1.Items.Count > 0 Then
            comboxbox2()
        End If
    End Sub
    ''' <summary>
    ''' Clears the cancel flags, then validates the job and the file list and starts the worker for
    ''' the chosen entry. Each branch calls comboxbox next to RunWorkerAsync. Because the worker
    ''' runs asynchronously, comboxbox runs while the worker may already be busy, except for DVD RIP
    ''' and CD RIP, where it is called first.
    ''' </summary>
    Public Sub demarrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles demarrer.Click
        cancelled = False
        cancelftp = False
        burncancel = False
        Me.boxencode.ForeColor = System.Drawing.Color.DarkGray 'Initialisation de l'encodeur actuel
        If ComboBox1.Text = Nothing Then
            MessageBox.Show("Choisir un encodeur", "Problème d'encodage", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' An empty file list is allowed only for DVD RIP, CD RIP and Web vidéo, which do not
            ' take input from the list. Headers and blank entries pass this check but match no
            ' branch below.
            If ListBox1.Items.Count = 0 And ComboBox1.Text <> "DVD RIP" And ComboBox1.Text <> "Web vidéo" And ComboBox1.Text <> "CD RIP" Then
                MessageBox.Show("Aucun Fichier", "Liste vide", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ProgressBar1.Value = 0 'remise a zero de la barre de progression
                Me.Text = nom
                Me.boxencode.ForeColor = System.Drawing.Color.DarkGray 'Initialisation de l'encodeur actuel
                Me.boxencode.Text = "Aucun fichier en cours d'encodage"
                If ComboBox1.Text = "WAV" Then
                    wave.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "MP3" Then
                    mp3.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "AC3 vers PCM" Then
                    AC3.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "DNxHD 36" Then
                    DNxHD36.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "DNxHD 120" Then
                    DNxHD120.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "DNxHD 185 X" Then
                    DNxHD185X.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "Apple ProRes 422" Then
                    prores.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "Apple ProRes 422 HQ" Then
                    proreshq.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "DV PAL" Then
                    DV.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "H.264 (très bas débit)" Then
                    h264_TBD.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "H.264 (bas débit)" Then
                    h264_BD.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "H.264 (débit standard)" Then
                    h264_DS.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "H.264 (très haut débit)" Then
                    h264_THD.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "H.264 (paramétrable)" Then
                    ' The configurable H.264 job needs a resolution, a video bitrate and an audio
                    ' bitrate from Form2, checked in that order. At the first missing one, the
                    ' settings panel is opened if its button still shows "Paramètres >>", a
                    ' message explains what is missing, and no worker starts.
                    If Form2.pixels = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir une résolution", "Problème de résolution", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Form2.debit = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir un débit vidéo", "Problème de débit vidéo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Form2.audio = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir un débit audio", "Problème de débit audio", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' RunWorkerAsync throws InvalidOperationException if this worker is still
                        ' busy from an earlier click.
                        h264_parametrable.RunWorkerAsync()
                        comboxbox()
                    End If
                ElseIf ComboBox1.Text = "Timelapse" Then
                    ' This reads as (no compression And no framerate) Or (no framerate And no
                    ' auto). A frame rate is therefore required unless compression or auto is set,
                    ' and auto alone suffices only when compression is also set. For example,
                    ' compression = 1 with auto set and no frame rate passes this first test.
                    If Form2.compression = Nothing And Form2.framerate = Nothing Or Form2.framerate = Nothing And Form2.auto = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir le nombre d'images par seconde", "Problème de réglage d'image", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Form2.pixels = Nothing And Form2.compression = 1 And Form2.auto = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir une résolution dans les paramètres H.264", "Problème de résolution", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Form2.debit = Nothing And Form2.compression = 1 And Form2.auto = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir un débit vidéo dans les paramètres H.264", "Problème de débit vidéo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Timelapse.RunWorkerAsync()
                        comboxbox()
                    End If
                ElseIf ComboBox1.Text = "Loudness & True Peak" Then
                    truepeak.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "QT JPEG" Then
                    ' The QT JPEG job requires its own resolution value, jpgpixels, which is
                    ' separate from the H.264 pixels setting.
                    If Form2.jpgpixels = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir une résolution", "Problème de résolution", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        jpeg.RunWorkerAsync()
                        comboxbox()
                    End If
                ElseIf ComboBox1.Text = "Image vidéo" Then
                    ' The "Image vidéo" job starts the Vignettes worker only once Form2.taille is
                    ' chosen.
                    If Form2.taille = Nothing Then
                        If settings.Text = "Paramètres >>" Then
                            settings.PerformClick()
                        End If
                        MessageBox.Show("Vous devez choisir une résolution", "Problème de résolution", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Vignettes.RunWorkerAsync()
                        comboxbox()
                    End If
                ElseIf ComboBox1.Text = "DVD" Then
                    dvd.RunWorkerAsync()
                    comboxbox()
                ElseIf ComboBox1.Text = "DVD RIP" Then
                    ' For the two rip jobs, comboxbox runs before the worker starts rather than
                    ' after.
                    comboxbox()
                    rip.RunWorkerAsync()
                ElseIf ComboBox1.Text = "CD RIP" Then
                    comboxbox()
                    ripcd.RunWorkerAsync()
                ElseIf ComboBox1.Text = "Web vidéo" Then
                    youtube.RunWorkerAsync()
                    comboxbox()
                End If
            End If
        End If
    End Sub

End Class
