Imports DevComponents.DotNetBar
Partial Class Form1
    Inherits DevComponents.DotNetBar.Office2007Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.etat = New System.Windows.Forms.GroupBox()
        Me.ProgressBar2 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.ffmpeg = New System.Windows.Forms.TextBox()
        Me.boxencode = New System.Windows.Forms.TextBox()
        Me.AC3 = New System.ComponentModel.BackgroundWorker()
        Me.DNxHD120 = New System.ComponentModel.BackgroundWorker()
        Me.DNxHD185X = New System.ComponentModel.BackgroundWorker()
        Me.DV = New System.ComponentModel.BackgroundWorker()
        Me.h264_TBD = New System.ComponentModel.BackgroundWorker()
        Me.h264_BD = New System.ComponentModel.BackgroundWorker()
        Me.h264_DS = New System.ComponentModel.BackgroundWorker()
        Me.h264_THD = New System.ComponentModel.BackgroundWorker()
        Me.Loudness = New System.ComponentModel.BackgroundWorker()
        Me.Vignettes = New System.ComponentModel.BackgroundWorker()
        Me.settings = New System.Windows.Forms.Button()
        Me.h264_parametrable = New System.ComponentModel.BackgroundWorker()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.dest = New System.Windows.Forms.TextBox()
        Me.server = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cserver = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.demarrer = New System.Windows.Forms.Button()
        Me.vider = New System.Windows.Forms.Button()
        Me.cancel = New System.Windows.Forms.Button()
        Me.parcourir = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.encodage = New System.Windows.Forms.GroupBox()
        Me.filter = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.choix = New System.Windows.Forms.GroupBox()
        Me.slash = New System.Windows.Forms.Label()
        Me.fencode = New System.Windows.Forms.Label()
        Me.destination = New System.Windows.Forms.GroupBox()
        Me.wave = New System.ComponentModel.BackgroundWorker()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timelapse = New System.ComponentModel.BackgroundWorker()
        Me.proreshq = New System.ComponentModel.BackgroundWorker()
        Me.prores = New System.ComponentModel.BackgroundWorker()
        Me.dvd = New System.ComponentModel.BackgroundWorker()
        Me.progress = New System.ComponentModel.BackgroundWorker()
        Me.DNxHD36 = New System.ComponentModel.BackgroundWorker()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.showffmpeg = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.metadata = New System.ComponentModel.BackgroundWorker()
        Me.jpeg = New System.ComponentModel.BackgroundWorker()
        Me.mp3 = New System.ComponentModel.BackgroundWorker()
        Me.info = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mediainfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Eserver = New System.Windows.Forms.ToolStripMenuItem()
        Me.rip = New System.ComponentModel.BackgroundWorker()
        Me.youtube = New System.ComponentModel.BackgroundWorker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ffmpegshow = New System.Windows.Forms.ToolStripMenuItem()
        Me.remaining = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tempsrestant = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ripcd = New System.ComponentModel.BackgroundWorker()
        Me.truepeak = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.directupload = New System.ComponentModel.BackgroundWorker()
        Me.etat.SuspendLayout()
        Me.server.SuspendLayout()
        Me.encodage.SuspendLayout()
        Me.choix.SuspendLayout()
        Me.destination.SuspendLayout()
        Me.info.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'etat
        '
        Me.etat.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.etat.Controls.Add(Me.ProgressBar2)
        Me.etat.Controls.Add(Me.ProgressBar1)
        Me.etat.Controls.Add(Me.ffmpeg)
        Me.etat.Controls.Add(Me.boxencode)
        resources.ApplyResources(Me.etat, "etat")
        Me.etat.ForeColor = System.Drawing.Color.White
        Me.etat.Name = "etat"
        Me.etat.TabStop = False
        '
        'ProgressBar2
        '
        Me.ProgressBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ProgressBar2, "ProgressBar2")
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'ffmpeg
        '
        Me.ffmpeg.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ffmpeg.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.ffmpeg, "ffmpeg")
        Me.ffmpeg.ForeColor = System.Drawing.Color.Firebrick
        Me.ffmpeg.Name = "ffmpeg"
        Me.ffmpeg.ReadOnly = True
        '
        'boxencode
        '
        Me.boxencode.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.boxencode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.boxencode.ForeColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.boxencode, "boxencode")
        Me.boxencode.Name = "boxencode"
        Me.boxencode.ReadOnly = True
        '
        'AC3
        '
        Me.AC3.WorkerSupportsCancellation = True
        '
        'DNxHD120
        '
        Me.DNxHD120.WorkerSupportsCancellation = True
        '
        'DNxHD185X
        '
        Me.DNxHD185X.WorkerSupportsCancellation = True
        '
        'DV
        '
        Me.DV.WorkerSupportsCancellation = True
        '
        'h264_TBD
        '
        Me.h264_TBD.WorkerSupportsCancellation = True
        '
        'h264_BD
        '
        Me.h264_BD.WorkerSupportsCancellation = True
        '
        'h264_DS
        '
        Me.h264_DS.WorkerSupportsCancellation = True
        '
        'h264_THD
        '
        Me.h264_THD.WorkerSupportsCancellation = True
        '
        'Loudness
        '
        Me.Loudness.WorkerSupportsCancellation = True
        '
        'Vignettes
        '
        Me.Vignettes.WorkerSupportsCancellation = True
        '
        'settings
        '
        Me.settings.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.settings, "settings")
        Me.settings.Name = "settings"
        Me.settings.UseVisualStyleBackColor = False
        '
        'h264_parametrable
        '
        Me.h264_parametrable.WorkerSupportsCancellation = True
        '
        'CheckBox2
        '
        Me.CheckBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'CheckBox3
        '
        Me.CheckBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.CheckBox3.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = False
        '
        'dest
        '
        Me.dest.AllowDrop = True
        Me.dest.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.dest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dest.ContextMenuStrip = Me.server
        Me.dest.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dest.ForeColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.dest, "dest")
        Me.dest.Name = "dest"
        Me.dest.ReadOnly = True
        '
        'server
        '
        Me.server.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cserver})
        Me.server.Name = "info"
        resources.ApplyResources(Me.server, "server")
        '
        'cserver
        '
        Me.cserver.BackgroundImage = My.Resources.Resources.boutton
        Me.cserver.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cserver.Name = "cserver"
        resources.ApplyResources(Me.cserver, "cserver")
        '
        'ComboBox1
        '
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Name = "ComboBox1"
        '
        'demarrer
        '
        Me.demarrer.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.demarrer, "demarrer")
        Me.demarrer.ForeColor = System.Drawing.Color.Black
        Me.demarrer.Name = "demarrer"
        Me.demarrer.UseVisualStyleBackColor = False
        '
        'vider
        '
        Me.vider.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.vider, "vider")
        Me.vider.ForeColor = System.Drawing.Color.Black
        Me.vider.Name = "vider"
        Me.vider.UseVisualStyleBackColor = False
        '
        'cancel
        '
        Me.cancel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.cancel, "cancel")
        Me.cancel.ForeColor = System.Drawing.Color.Black
        Me.cancel.Name = "cancel"
        Me.cancel.UseVisualStyleBackColor = False
        '
        'parcourir
        '
        Me.parcourir.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.parcourir, "parcourir")
        Me.parcourir.ForeColor = System.Drawing.Color.Black
        Me.parcourir.Name = "parcourir"
        Me.parcourir.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.BackColor = System.Drawing.Color.Silver
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBox1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox1.Sorted = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'encodage
        '
        Me.encodage.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.encodage.Controls.Add(Me.filter)
        Me.encodage.Controls.Add(Me.ComboBox2)
        Me.encodage.Controls.Add(Me.cancel)
        Me.encodage.Controls.Add(Me.ComboBox1)
        Me.encodage.Controls.Add(Me.demarrer)
        resources.ApplyResources(Me.encodage, "encodage")
        Me.encodage.ForeColor = System.Drawing.Color.White
        Me.encodage.Name = "encodage"
        Me.encodage.TabStop = False
        '
        'filter
        '
        resources.ApplyResources(Me.filter, "filter")
        Me.filter.Name = "filter"
        '
        'ComboBox2
        '
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Name = "ComboBox2"
        '
        'choix
        '
        Me.choix.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.choix.Controls.Add(Me.slash)
        Me.choix.Controls.Add(Me.fencode)
        Me.choix.Controls.Add(Me.parcourir)
        Me.choix.Controls.Add(Me.ListBox1)
        Me.choix.Controls.Add(Me.Label1)
        Me.choix.Controls.Add(Me.Label2)
        Me.choix.Controls.Add(Me.vider)
        resources.ApplyResources(Me.choix, "choix")
        Me.choix.ForeColor = System.Drawing.Color.White
        Me.choix.Name = "choix"
        Me.choix.TabStop = False
        '
        'slash
        '
        resources.ApplyResources(Me.slash, "slash")
        Me.slash.ForeColor = System.Drawing.Color.Firebrick
        Me.slash.Name = "slash"
        '
        'fencode
        '
        resources.ApplyResources(Me.fencode, "fencode")
        Me.fencode.ForeColor = System.Drawing.Color.Firebrick
        Me.fencode.Name = "fencode"
        '
        'destination
        '
        Me.destination.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.destination.Controls.Add(Me.dest)
        resources.ApplyResources(Me.destination, "destination")
        Me.destination.ForeColor = System.Drawing.Color.White
        Me.destination.Name = "destination"
        Me.destination.TabStop = False
        '
        'wave
        '
        Me.wave.WorkerSupportsCancellation = True
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'Timelapse
        '
        Me.Timelapse.WorkerSupportsCancellation = True
        '
        'proreshq
        '
        Me.proreshq.WorkerSupportsCancellation = True
        '
        'prores
        '
        Me.prores.WorkerSupportsCancellation = True
        '
        'dvd
        '
        Me.dvd.WorkerSupportsCancellation = True
        '
        'progress
        '
        Me.progress.WorkerReportsProgress = True
        Me.progress.WorkerSupportsCancellation = True
        '
        'DNxHD36
        '
        Me.DNxHD36.WorkerSupportsCancellation = True
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'ToolStripDropDownButton1
        '
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.showffmpeg})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'showffmpeg
        '
        Me.showffmpeg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.showffmpeg.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.showffmpeg, "showffmpeg")
        Me.showffmpeg.Name = "showffmpeg"
        Me.showffmpeg.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        '
        'jpeg
        '
        Me.jpeg.WorkerSupportsCancellation = True
        '
        'mp3
        '
        Me.mp3.WorkerSupportsCancellation = True
        '
        'info
        '
        Me.info.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mediainfo, Me.Eserver})
        Me.info.Name = "info"
        resources.ApplyResources(Me.info, "info")
        '
        'mediainfo
        '
        Me.mediainfo.BackgroundImage = My.Resources.Resources.boutton
        Me.mediainfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mediainfo.Name = "mediainfo"
        resources.ApplyResources(Me.mediainfo, "mediainfo")
        '
        'Eserver
        '
        Me.Eserver.BackgroundImage = My.Resources.Resources.boutton
        Me.Eserver.Name = "Eserver"
        resources.ApplyResources(Me.Eserver, "Eserver")
        '
        'rip
        '
        Me.rip.WorkerSupportsCancellation = True
        '
        'youtube
        '
        Me.youtube.WorkerSupportsCancellation = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.HAUT
        Me.Panel1.Name = "Panel1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.StatusStrip1.BackgroundImage = My.Resources.Resources.boutton
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel4, Me.ToolStripSplitButton1, Me.remaining, Me.tempsrestant})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.SizingGrip = False
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ffmpegshow})
        resources.ApplyResources(Me.ToolStripSplitButton1, "ToolStripSplitButton1")
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        '
        'ffmpegshow
        '
        Me.ffmpegshow.BackgroundImage = My.Resources.Resources.boutton
        Me.ffmpegshow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ffmpegshow.Name = "ffmpegshow"
        resources.ApplyResources(Me.ffmpegshow, "ffmpegshow")
        '
        'remaining
        '
        Me.remaining.ActiveLinkColor = System.Drawing.Color.Red
        Me.remaining.BackColor = System.Drawing.Color.Transparent
        Me.remaining.Name = "remaining"
        resources.ApplyResources(Me.remaining, "remaining")
        '
        'tempsrestant
        '
        Me.tempsrestant.BackColor = System.Drawing.Color.Transparent
        Me.tempsrestant.Name = "tempsrestant"
        resources.ApplyResources(Me.tempsrestant, "tempsrestant")
        '
        'ripcd
        '
        Me.ripcd.WorkerSupportsCancellation = True
        '
        'truepeak
        '
        Me.truepeak.WorkerSupportsCancellation = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'directupload
        '
        Me.directupload.WorkerSupportsCancellation = True
        '
        'Form1
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.destination)
        Me.Controls.Add(Me.choix)
        Me.Controls.Add(Me.encodage)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.settings)
        Me.Controls.Add(Me.etat)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.IsMdiContainer = True
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.etat.ResumeLayout(False)
        Me.etat.PerformLayout()
        Me.server.ResumeLayout(False)
        Me.encodage.ResumeLayout(False)
        Me.choix.ResumeLayout(False)
        Me.destination.ResumeLayout(False)
        Me.destination.PerformLayout()
        Me.info.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

	#Region "Background Worker"
	Friend WithEvents etat As System.Windows.Forms.GroupBox
    Public WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents AC3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DNxHD120 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DNxHD185X As System.ComponentModel.BackgroundWorker
    Friend WithEvents DV As System.ComponentModel.BackgroundWorker
    Friend WithEvents h264_TBD As System.ComponentModel.BackgroundWorker
    Friend WithEvents h264_BD As System.ComponentModel.BackgroundWorker
    Friend WithEvents h264_DS As System.ComponentModel.BackgroundWorker
    Friend WithEvents h264_THD As System.ComponentModel.BackgroundWorker
    Friend WithEvents Loudness As System.ComponentModel.BackgroundWorker
    Friend WithEvents Vignettes As System.ComponentModel.BackgroundWorker
    Friend WithEvents settings As System.Windows.Forms.Button

#End Region

End Class
