<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class demarrage
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TFFMPEG = New System.Windows.Forms.TextBox()
        Me.THANDBRAKE = New System.Windows.Forms.TextBox()
        Me.TMEDIA = New System.Windows.Forms.TextBox()
        Me.TR128 = New System.Windows.Forms.TextBox()
        Me.TYOUTUBE = New System.Windows.Forms.TextBox()
        Me.TCDBURNER = New System.Windows.Forms.TextBox()
        Me.TCDRTOOLS = New System.Windows.Forms.TextBox()
        Me.TDVD = New System.Windows.Forms.TextBox()
        Me.PFFMPEG = New System.Windows.Forms.Button()
        Me.PHANDBRAKE = New System.Windows.Forms.Button()
        Me.PMEDIA = New System.Windows.Forms.Button()
        Me.PR128 = New System.Windows.Forms.Button()
        Me.PYOUTUBE = New System.Windows.Forms.Button()
        Me.PCDBURNER = New System.Windows.Forms.Button()
        Me.PCDRTOOLS = New System.Windows.Forms.Button()
        Me.PDVD = New System.Windows.Forms.Button()
        Me.LFFMPEG32 = New System.Windows.Forms.LinkLabel()
        Me.LFFMPEG64 = New System.Windows.Forms.LinkLabel()
        Me.LHANDBRAKE32 = New System.Windows.Forms.LinkLabel()
        Me.LHANDBRAKE64 = New System.Windows.Forms.LinkLabel()
        Me.LMEDIA32 = New System.Windows.Forms.LinkLabel()
        Me.LMEDIA64 = New System.Windows.Forms.LinkLabel()
        Me.LR12832 = New System.Windows.Forms.LinkLabel()
        Me.LR12864 = New System.Windows.Forms.LinkLabel()
        Me.LYOUTUBE = New System.Windows.Forms.LinkLabel()
        Me.LCDBURNER = New System.Windows.Forms.LinkLabel()
        Me.LCDRTOOLS = New System.Windows.Forms.LinkLabel()
        Me.LDVD = New System.Windows.Forms.LinkLabel()
        Me.GFFMPEG = New System.Windows.Forms.GroupBox()
        Me.BFFMPEG = New System.Windows.Forms.Button()
        Me.GHANDBRAKE = New System.Windows.Forms.GroupBox()
        Me.BHANDBRAKE = New System.Windows.Forms.Button()
        Me.GR128 = New System.Windows.Forms.GroupBox()
        Me.BR128 = New System.Windows.Forms.Button()
        Me.GYOUTUBE = New System.Windows.Forms.GroupBox()
        Me.BYOUTUBE = New System.Windows.Forms.Button()
        Me.GCDBURNER = New System.Windows.Forms.GroupBox()
        Me.BCDBURNER = New System.Windows.Forms.Button()
        Me.GCDRTOOLS = New System.Windows.Forms.GroupBox()
        Me.BCDRTOOLS = New System.Windows.Forms.Button()
        Me.GDVD = New System.Windows.Forms.GroupBox()
        Me.BDVD = New System.Windows.Forms.Button()
        Me.GMEDIA = New System.Windows.Forms.GroupBox()
        Me.BMEDIA = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GFFMPEG.SuspendLayout()
        Me.GHANDBRAKE.SuspendLayout()
        Me.GR128.SuspendLayout()
        Me.GYOUTUBE.SuspendLayout()
        Me.GCDBURNER.SuspendLayout()
        Me.GCDRTOOLS.SuspendLayout()
        Me.GDVD.SuspendLayout()
        Me.GMEDIA.SuspendLayout()
        Me.SuspendLayout()
        '
        'TFFMPEG
        '
        Me.TFFMPEG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TFFMPEG.ForeColor = System.Drawing.Color.Black
        Me.TFFMPEG.Location = New System.Drawing.Point(235, 21)
        Me.TFFMPEG.Name = "TFFMPEG"
        Me.TFFMPEG.ReadOnly = True
        Me.TFFMPEG.Size = New System.Drawing.Size(139, 20)
        Me.TFFMPEG.TabIndex = 0
        '
        'THANDBRAKE
        '
        Me.THANDBRAKE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.THANDBRAKE.ForeColor = System.Drawing.Color.Black
        Me.THANDBRAKE.Location = New System.Drawing.Point(235, 22)
        Me.THANDBRAKE.Name = "THANDBRAKE"
        Me.THANDBRAKE.ReadOnly = True
        Me.THANDBRAKE.Size = New System.Drawing.Size(139, 20)
        Me.THANDBRAKE.TabIndex = 2
        '
        'TMEDIA
        '
        Me.TMEDIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TMEDIA.ForeColor = System.Drawing.Color.Black
        Me.TMEDIA.Location = New System.Drawing.Point(235, 22)
        Me.TMEDIA.Name = "TMEDIA"
        Me.TMEDIA.ReadOnly = True
        Me.TMEDIA.Size = New System.Drawing.Size(139, 20)
        Me.TMEDIA.TabIndex = 4
        '
        'TR128
        '
        Me.TR128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TR128.ForeColor = System.Drawing.Color.Black
        Me.TR128.Location = New System.Drawing.Point(235, 21)
        Me.TR128.Name = "TR128"
        Me.TR128.ReadOnly = True
        Me.TR128.Size = New System.Drawing.Size(139, 20)
        Me.TR128.TabIndex = 6
        '
        'TYOUTUBE
        '
        Me.TYOUTUBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TYOUTUBE.ForeColor = System.Drawing.Color.Black
        Me.TYOUTUBE.Location = New System.Drawing.Point(235, 13)
        Me.TYOUTUBE.Name = "TYOUTUBE"
        Me.TYOUTUBE.ReadOnly = True
        Me.TYOUTUBE.Size = New System.Drawing.Size(139, 20)
        Me.TYOUTUBE.TabIndex = 8
        '
        'TCDBURNER
        '
        Me.TCDBURNER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCDBURNER.ForeColor = System.Drawing.Color.Black
        Me.TCDBURNER.Location = New System.Drawing.Point(235, 13)
        Me.TCDBURNER.Name = "TCDBURNER"
        Me.TCDBURNER.ReadOnly = True
        Me.TCDBURNER.Size = New System.Drawing.Size(139, 20)
        Me.TCDBURNER.TabIndex = 9
        '
        'TCDRTOOLS
        '
        Me.TCDRTOOLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TCDRTOOLS.ForeColor = System.Drawing.Color.Black
        Me.TCDRTOOLS.Location = New System.Drawing.Point(235, 13)
        Me.TCDRTOOLS.Name = "TCDRTOOLS"
        Me.TCDRTOOLS.ReadOnly = True
        Me.TCDRTOOLS.Size = New System.Drawing.Size(139, 20)
        Me.TCDRTOOLS.TabIndex = 10
        '
        'TDVD
        '
        Me.TDVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDVD.ForeColor = System.Drawing.Color.Black
        Me.TDVD.Location = New System.Drawing.Point(235, 11)
        Me.TDVD.Name = "TDVD"
        Me.TDVD.ReadOnly = True
        Me.TDVD.Size = New System.Drawing.Size(139, 20)
        Me.TDVD.TabIndex = 11
        '
        'PFFMPEG
        '
        Me.PFFMPEG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PFFMPEG.ForeColor = System.Drawing.Color.Black
        Me.PFFMPEG.Location = New System.Drawing.Point(154, 19)
        Me.PFFMPEG.Name = "PFFMPEG"
        Me.PFFMPEG.Size = New System.Drawing.Size(75, 23)
        Me.PFFMPEG.TabIndex = 12
        Me.PFFMPEG.Text = "Parcourir..."
        Me.PFFMPEG.UseVisualStyleBackColor = True
        '
        'PHANDBRAKE
        '
        Me.PHANDBRAKE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PHANDBRAKE.ForeColor = System.Drawing.Color.Black
        Me.PHANDBRAKE.Location = New System.Drawing.Point(154, 20)
        Me.PHANDBRAKE.Name = "PHANDBRAKE"
        Me.PHANDBRAKE.Size = New System.Drawing.Size(75, 23)
        Me.PHANDBRAKE.TabIndex = 14
        Me.PHANDBRAKE.Text = "Parcourir..."
        Me.PHANDBRAKE.UseVisualStyleBackColor = True
        '
        'PMEDIA
        '
        Me.PMEDIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PMEDIA.ForeColor = System.Drawing.Color.Black
        Me.PMEDIA.Location = New System.Drawing.Point(154, 20)
        Me.PMEDIA.Name = "PMEDIA"
        Me.PMEDIA.Size = New System.Drawing.Size(75, 23)
        Me.PMEDIA.TabIndex = 16
        Me.PMEDIA.Text = "Parcourir..."
        Me.PMEDIA.UseVisualStyleBackColor = True
        '
        'PR128
        '
        Me.PR128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PR128.ForeColor = System.Drawing.Color.Black
        Me.PR128.Location = New System.Drawing.Point(154, 19)
        Me.PR128.Name = "PR128"
        Me.PR128.Size = New System.Drawing.Size(75, 23)
        Me.PR128.TabIndex = 18
        Me.PR128.Text = "Parcourir..."
        Me.PR128.UseVisualStyleBackColor = True
        '
        'PYOUTUBE
        '
        Me.PYOUTUBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PYOUTUBE.ForeColor = System.Drawing.Color.Black
        Me.PYOUTUBE.Location = New System.Drawing.Point(154, 11)
        Me.PYOUTUBE.Name = "PYOUTUBE"
        Me.PYOUTUBE.Size = New System.Drawing.Size(75, 23)
        Me.PYOUTUBE.TabIndex = 20
        Me.PYOUTUBE.Text = "Parcourir..."
        Me.PYOUTUBE.UseVisualStyleBackColor = True
        '
        'PCDBURNER
        '
        Me.PCDBURNER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCDBURNER.ForeColor = System.Drawing.Color.Black
        Me.PCDBURNER.Location = New System.Drawing.Point(154, 11)
        Me.PCDBURNER.Name = "PCDBURNER"
        Me.PCDBURNER.Size = New System.Drawing.Size(75, 23)
        Me.PCDBURNER.TabIndex = 21
        Me.PCDBURNER.Text = "Parcourir..."
        Me.PCDBURNER.UseVisualStyleBackColor = True
        '
        'PCDRTOOLS
        '
        Me.PCDRTOOLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCDRTOOLS.ForeColor = System.Drawing.Color.Black
        Me.PCDRTOOLS.Location = New System.Drawing.Point(154, 11)
        Me.PCDRTOOLS.Name = "PCDRTOOLS"
        Me.PCDRTOOLS.Size = New System.Drawing.Size(75, 23)
        Me.PCDRTOOLS.TabIndex = 22
        Me.PCDRTOOLS.Text = "Parcourir..."
        Me.PCDRTOOLS.UseVisualStyleBackColor = True
        '
        'PDVD
        '
        Me.PDVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDVD.ForeColor = System.Drawing.Color.Black
        Me.PDVD.Location = New System.Drawing.Point(154, 9)
        Me.PDVD.Name = "PDVD"
        Me.PDVD.Size = New System.Drawing.Size(75, 23)
        Me.PDVD.TabIndex = 23
        Me.PDVD.Text = "Parcourir..."
        Me.PDVD.UseVisualStyleBackColor = True
        '
        'LFFMPEG32
        '
        Me.LFFMPEG32.AutoSize = True
        Me.LFFMPEG32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFFMPEG32.ForeColor = System.Drawing.Color.Black
        Me.LFFMPEG32.LinkColor = System.Drawing.Color.Blue
        Me.LFFMPEG32.Location = New System.Drawing.Point(2, 16)
        Me.LFFMPEG32.Name = "LFFMPEG32"
        Me.LFFMPEG32.Size = New System.Drawing.Size(146, 13)
        Me.LFFMPEG32.TabIndex = 24
        Me.LFFMPEG32.TabStop = True
        Me.LFFMPEG32.Text = "Télécharger la version 32 bits"
        '
        'LFFMPEG64
        '
        Me.LFFMPEG64.AutoSize = True
        Me.LFFMPEG64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LFFMPEG64.LinkColor = System.Drawing.Color.Blue
        Me.LFFMPEG64.Location = New System.Drawing.Point(2, 29)
        Me.LFFMPEG64.Name = "LFFMPEG64"
        Me.LFFMPEG64.Size = New System.Drawing.Size(146, 13)
        Me.LFFMPEG64.TabIndex = 25
        Me.LFFMPEG64.TabStop = True
        Me.LFFMPEG64.Text = "Télécharger la version 64 bits"
        '
        'LHANDBRAKE32
        '
        Me.LHANDBRAKE32.AutoSize = True
        Me.LHANDBRAKE32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LHANDBRAKE32.ForeColor = System.Drawing.Color.Black
        Me.LHANDBRAKE32.LinkColor = System.Drawing.Color.Blue
        Me.LHANDBRAKE32.Location = New System.Drawing.Point(2, 16)
        Me.LHANDBRAKE32.Name = "LHANDBRAKE32"
        Me.LHANDBRAKE32.Size = New System.Drawing.Size(146, 13)
        Me.LHANDBRAKE32.TabIndex = 26
        Me.LHANDBRAKE32.TabStop = True
        Me.LHANDBRAKE32.Text = "Télécharger la version 32 bits"
        '
        'LHANDBRAKE64
        '
        Me.LHANDBRAKE64.AutoSize = True
        Me.LHANDBRAKE64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LHANDBRAKE64.ForeColor = System.Drawing.Color.Black
        Me.LHANDBRAKE64.LinkColor = System.Drawing.Color.Blue
        Me.LHANDBRAKE64.Location = New System.Drawing.Point(2, 29)
        Me.LHANDBRAKE64.Name = "LHANDBRAKE64"
        Me.LHANDBRAKE64.Size = New System.Drawing.Size(146, 13)
        Me.LHANDBRAKE64.TabIndex = 27
        Me.LHANDBRAKE64.TabStop = True
        Me.LHANDBRAKE64.Text = "Télécharger la version 64 bits"
        '
        'LMEDIA32
        '
        Me.LMEDIA32.AutoSize = True
        Me.LMEDIA32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LMEDIA32.ForeColor = System.Drawing.Color.Black
        Me.LMEDIA32.LinkColor = System.Drawing.Color.Blue
        Me.LMEDIA32.Location = New System.Drawing.Point(2, 16)
        Me.LMEDIA32.Name = "LMEDIA32"
        Me.LMEDIA32.Size = New System.Drawing.Size(146, 13)
        Me.LMEDIA32.TabIndex = 28
        Me.LMEDIA32.TabStop = True
        Me.LMEDIA32.Text = "Télécharger la version 32 bits"
        '
        'LMEDIA64
        '
        Me.LMEDIA64.AutoSize = True
        Me.LMEDIA64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LMEDIA64.LinkColor = System.Drawing.Color.Blue
        Me.LMEDIA64.Location = New System.Drawing.Point(2, 29)
        Me.LMEDIA64.Name = "LMEDIA64"
        Me.LMEDIA64.Size = New System.Drawing.Size(146, 13)
        Me.LMEDIA64.TabIndex = 29
        Me.LMEDIA64.TabStop = True
        Me.LMEDIA64.Text = "Télécharger la version 64 bits"
        '
        'LR12832
        '
        Me.LR12832.AutoSize = True
        Me.LR12832.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LR12832.ForeColor = System.Drawing.Color.Black
        Me.LR12832.LinkColor = System.Drawing.Color.Blue
        Me.LR12832.Location = New System.Drawing.Point(2, 16)
        Me.LR12832.Name = "LR12832"
        Me.LR12832.Size = New System.Drawing.Size(146, 13)
        Me.LR12832.TabIndex = 30
        Me.LR12832.TabStop = True
        Me.LR12832.Text = "Télécharger la version 32 bits"
        '
        'LR12864
        '
        Me.LR12864.AutoSize = True
        Me.LR12864.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LR12864.ForeColor = System.Drawing.Color.Black
        Me.LR12864.LinkColor = System.Drawing.Color.Blue
        Me.LR12864.Location = New System.Drawing.Point(2, 29)
        Me.LR12864.Name = "LR12864"
        Me.LR12864.Size = New System.Drawing.Size(146, 13)
        Me.LR12864.TabIndex = 31
        Me.LR12864.TabStop = True
        Me.LR12864.Text = "Télécharger la version 64 bits"
        '
        'LYOUTUBE
        '
        Me.LYOUTUBE.AutoSize = True
        Me.LYOUTUBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LYOUTUBE.ForeColor = System.Drawing.Color.Black
        Me.LYOUTUBE.LinkColor = System.Drawing.Color.Blue
        Me.LYOUTUBE.Location = New System.Drawing.Point(2, 16)
        Me.LYOUTUBE.Name = "LYOUTUBE"
        Me.LYOUTUBE.Size = New System.Drawing.Size(64, 13)
        Me.LYOUTUBE.TabIndex = 32
        Me.LYOUTUBE.TabStop = True
        Me.LYOUTUBE.Text = "Télécharger"
        '
        'LCDBURNER
        '
        Me.LCDBURNER.AutoSize = True
        Me.LCDBURNER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCDBURNER.ForeColor = System.Drawing.Color.Black
        Me.LCDBURNER.LinkColor = System.Drawing.Color.Blue
        Me.LCDBURNER.Location = New System.Drawing.Point(2, 16)
        Me.LCDBURNER.Name = "LCDBURNER"
        Me.LCDBURNER.Size = New System.Drawing.Size(64, 13)
        Me.LCDBURNER.TabIndex = 33
        Me.LCDBURNER.TabStop = True
        Me.LCDBURNER.Text = "Télécharger"
        '
        'LCDRTOOLS
        '
        Me.LCDRTOOLS.AutoSize = True
        Me.LCDRTOOLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCDRTOOLS.ForeColor = System.Drawing.Color.Black
        Me.LCDRTOOLS.LinkColor = System.Drawing.Color.Blue
        Me.LCDRTOOLS.Location = New System.Drawing.Point(1, 16)
        Me.LCDRTOOLS.Name = "LCDRTOOLS"
        Me.LCDRTOOLS.Size = New System.Drawing.Size(64, 13)
        Me.LCDRTOOLS.TabIndex = 34
        Me.LCDRTOOLS.TabStop = True
        Me.LCDRTOOLS.Text = "Télécharger"
        '
        'LDVD
        '
        Me.LDVD.AutoSize = True
        Me.LDVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDVD.ForeColor = System.Drawing.Color.Black
        Me.LDVD.LinkColor = System.Drawing.Color.Blue
        Me.LDVD.Location = New System.Drawing.Point(2, 14)
        Me.LDVD.Name = "LDVD"
        Me.LDVD.Size = New System.Drawing.Size(64, 13)
        Me.LDVD.TabIndex = 35
        Me.LDVD.TabStop = True
        Me.LDVD.Text = "Télécharger"
        '
        'GFFMPEG
        '
        Me.GFFMPEG.Controls.Add(Me.BFFMPEG)
        Me.GFFMPEG.Controls.Add(Me.LFFMPEG32)
        Me.GFFMPEG.Controls.Add(Me.TFFMPEG)
        Me.GFFMPEG.Controls.Add(Me.PFFMPEG)
        Me.GFFMPEG.Controls.Add(Me.LFFMPEG64)
        Me.GFFMPEG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GFFMPEG.ForeColor = System.Drawing.Color.Black
        Me.GFFMPEG.Location = New System.Drawing.Point(8, 51)
        Me.GFFMPEG.Name = "GFFMPEG"
        Me.GFFMPEG.Size = New System.Drawing.Size(466, 52)
        Me.GFFMPEG.TabIndex = 36
        Me.GFFMPEG.TabStop = False
        Me.GFFMPEG.Text = "FFMPEG"
        '
        'BFFMPEG
        '
        Me.BFFMPEG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BFFMPEG.Location = New System.Drawing.Point(380, 19)
        Me.BFFMPEG.Name = "BFFMPEG"
        Me.BFFMPEG.Size = New System.Drawing.Size(75, 23)
        Me.BFFMPEG.TabIndex = 30
        Me.BFFMPEG.Text = "OK"
        Me.BFFMPEG.UseVisualStyleBackColor = True
        '
        'GHANDBRAKE
        '
        Me.GHANDBRAKE.Controls.Add(Me.BHANDBRAKE)
        Me.GHANDBRAKE.Controls.Add(Me.PHANDBRAKE)
        Me.GHANDBRAKE.Controls.Add(Me.THANDBRAKE)
        Me.GHANDBRAKE.Controls.Add(Me.LHANDBRAKE32)
        Me.GHANDBRAKE.Controls.Add(Me.LHANDBRAKE64)
        Me.GHANDBRAKE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GHANDBRAKE.ForeColor = System.Drawing.Color.Black
        Me.GHANDBRAKE.Location = New System.Drawing.Point(8, 109)
        Me.GHANDBRAKE.Name = "GHANDBRAKE"
        Me.GHANDBRAKE.Size = New System.Drawing.Size(466, 52)
        Me.GHANDBRAKE.TabIndex = 37
        Me.GHANDBRAKE.TabStop = False
        Me.GHANDBRAKE.Text = "Handbrake"
        '
        'BHANDBRAKE
        '
        Me.BHANDBRAKE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BHANDBRAKE.Location = New System.Drawing.Point(380, 20)
        Me.BHANDBRAKE.Name = "BHANDBRAKE"
        Me.BHANDBRAKE.Size = New System.Drawing.Size(75, 23)
        Me.BHANDBRAKE.TabIndex = 31
        Me.BHANDBRAKE.Text = "OK"
        Me.BHANDBRAKE.UseVisualStyleBackColor = True
        '
        'GR128
        '
        Me.GR128.Controls.Add(Me.BR128)
        Me.GR128.Controls.Add(Me.LR12832)
        Me.GR128.Controls.Add(Me.TR128)
        Me.GR128.Controls.Add(Me.PR128)
        Me.GR128.Controls.Add(Me.LR12864)
        Me.GR128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GR128.ForeColor = System.Drawing.Color.Black
        Me.GR128.Location = New System.Drawing.Point(8, 225)
        Me.GR128.Name = "GR128"
        Me.GR128.Size = New System.Drawing.Size(466, 51)
        Me.GR128.TabIndex = 37
        Me.GR128.TabStop = False
        Me.GR128.Text = "r128gain"
        '
        'BR128
        '
        Me.BR128.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BR128.Location = New System.Drawing.Point(380, 19)
        Me.BR128.Name = "BR128"
        Me.BR128.Size = New System.Drawing.Size(75, 23)
        Me.BR128.TabIndex = 34
        Me.BR128.Text = "OK"
        Me.BR128.UseVisualStyleBackColor = True
        '
        'GYOUTUBE
        '
        Me.GYOUTUBE.Controls.Add(Me.BYOUTUBE)
        Me.GYOUTUBE.Controls.Add(Me.LYOUTUBE)
        Me.GYOUTUBE.Controls.Add(Me.TYOUTUBE)
        Me.GYOUTUBE.Controls.Add(Me.PYOUTUBE)
        Me.GYOUTUBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GYOUTUBE.ForeColor = System.Drawing.Color.Black
        Me.GYOUTUBE.Location = New System.Drawing.Point(8, 282)
        Me.GYOUTUBE.Name = "GYOUTUBE"
        Me.GYOUTUBE.Size = New System.Drawing.Size(466, 39)
        Me.GYOUTUBE.TabIndex = 37
        Me.GYOUTUBE.TabStop = False
        Me.GYOUTUBE.Text = "youtube-dl"
        '
        'BYOUTUBE
        '
        Me.BYOUTUBE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BYOUTUBE.Location = New System.Drawing.Point(380, 11)
        Me.BYOUTUBE.Name = "BYOUTUBE"
        Me.BYOUTUBE.Size = New System.Drawing.Size(75, 23)
        Me.BYOUTUBE.TabIndex = 41
        Me.BYOUTUBE.Text = "OK"
        Me.BYOUTUBE.UseVisualStyleBackColor = True
        '
        'GCDBURNER
        '
        Me.GCDBURNER.Controls.Add(Me.BCDBURNER)
        Me.GCDBURNER.Controls.Add(Me.LCDBURNER)
        Me.GCDBURNER.Controls.Add(Me.TCDBURNER)
        Me.GCDBURNER.Controls.Add(Me.PCDBURNER)
        Me.GCDBURNER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GCDBURNER.ForeColor = System.Drawing.Color.Black
        Me.GCDBURNER.Location = New System.Drawing.Point(8, 327)
        Me.GCDBURNER.Name = "GCDBURNER"
        Me.GCDBURNER.Size = New System.Drawing.Size(466, 40)
        Me.GCDBURNER.TabIndex = 37
        Me.GCDBURNER.TabStop = False
        Me.GCDBURNER.Text = "cdburnerxp"
        '
        'BCDBURNER
        '
        Me.BCDBURNER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BCDBURNER.Location = New System.Drawing.Point(380, 11)
        Me.BCDBURNER.Name = "BCDBURNER"
        Me.BCDBURNER.Size = New System.Drawing.Size(75, 23)
        Me.BCDBURNER.TabIndex = 42
        Me.BCDBURNER.Text = "OK"
        Me.BCDBURNER.UseVisualStyleBackColor = True
        '
        'GCDRTOOLS
        '
        Me.GCDRTOOLS.Controls.Add(Me.BCDRTOOLS)
        Me.GCDRTOOLS.Controls.Add(Me.LCDRTOOLS)
        Me.GCDRTOOLS.Controls.Add(Me.TCDRTOOLS)
        Me.GCDRTOOLS.Controls.Add(Me.PCDRTOOLS)
        Me.GCDRTOOLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GCDRTOOLS.ForeColor = System.Drawing.Color.Black
        Me.GCDRTOOLS.Location = New System.Drawing.Point(8, 373)
        Me.GCDRTOOLS.Name = "GCDRTOOLS"
        Me.GCDRTOOLS.Size = New System.Drawing.Size(466, 41)
        Me.GCDRTOOLS.TabIndex = 37
        Me.GCDRTOOLS.TabStop = False
        Me.GCDRTOOLS.Text = "cdrtools"
        '
        'BCDRTOOLS
        '
        Me.BCDRTOOLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BCDRTOOLS.Location = New System.Drawing.Point(380, 11)
        Me.BCDRTOOLS.Name = "BCDRTOOLS"
        Me.BCDRTOOLS.Size = New System.Drawing.Size(75, 23)
        Me.BCDRTOOLS.TabIndex = 43
        Me.BCDRTOOLS.Text = "OK"
        Me.BCDRTOOLS.UseVisualStyleBackColor = True
        '
        'GDVD
        '
        Me.GDVD.Controls.Add(Me.BDVD)
        Me.GDVD.Controls.Add(Me.LDVD)
        Me.GDVD.Controls.Add(Me.TDVD)
        Me.GDVD.Controls.Add(Me.PDVD)
        Me.GDVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GDVD.ForeColor = System.Drawing.Color.Black
        Me.GDVD.Location = New System.Drawing.Point(8, 420)
        Me.GDVD.Name = "GDVD"
        Me.GDVD.Size = New System.Drawing.Size(466, 35)
        Me.GDVD.TabIndex = 37
        Me.GDVD.TabStop = False
        Me.GDVD.Text = "dvdauthor"
        '
        'BDVD
        '
        Me.BDVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BDVD.Location = New System.Drawing.Point(380, 9)
        Me.BDVD.Name = "BDVD"
        Me.BDVD.Size = New System.Drawing.Size(75, 23)
        Me.BDVD.TabIndex = 44
        Me.BDVD.Text = "OK"
        Me.BDVD.UseVisualStyleBackColor = True
        '
        'GMEDIA
        '
        Me.GMEDIA.Controls.Add(Me.BMEDIA)
        Me.GMEDIA.Controls.Add(Me.PMEDIA)
        Me.GMEDIA.Controls.Add(Me.TMEDIA)
        Me.GMEDIA.Controls.Add(Me.LMEDIA32)
        Me.GMEDIA.Controls.Add(Me.LMEDIA64)
        Me.GMEDIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GMEDIA.ForeColor = System.Drawing.Color.Black
        Me.GMEDIA.Location = New System.Drawing.Point(8, 167)
        Me.GMEDIA.Name = "GMEDIA"
        Me.GMEDIA.Size = New System.Drawing.Size(466, 52)
        Me.GMEDIA.TabIndex = 38
        Me.GMEDIA.TabStop = False
        Me.GMEDIA.Text = "Mediainfo"
        '
        'BMEDIA
        '
        Me.BMEDIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BMEDIA.Location = New System.Drawing.Point(380, 20)
        Me.BMEDIA.Name = "BMEDIA"
        Me.BMEDIA.Size = New System.Drawing.Size(75, 23)
        Me.BMEDIA.TabIndex = 32
        Me.BMEDIA.Text = "OK"
        Me.BMEDIA.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Enabled = False
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Blue
        Me.TextBox1.Location = New System.Drawing.Point(8, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(464, 29)
        Me.TextBox1.TabIndex = 39
        Me.TextBox1.Text = "Conseil : Décompréssez tous vos fichiers téléchargés dans un même dossier, sélect" & _
            "ionnez le avec n'importe quel bouton ""Parcourir..."" et cliquez sur ""OK"""
        '
        'demarrage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 459)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.GMEDIA)
        Me.Controls.Add(Me.GHANDBRAKE)
        Me.Controls.Add(Me.GR128)
        Me.Controls.Add(Me.GYOUTUBE)
        Me.Controls.Add(Me.GCDBURNER)
        Me.Controls.Add(Me.GCDRTOOLS)
        Me.Controls.Add(Me.GDVD)
        Me.Controls.Add(Me.GFFMPEG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "demarrage"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Démarrage Shutter Encoder"
        Me.GFFMPEG.ResumeLayout(False)
        Me.GFFMPEG.PerformLayout()
        Me.GHANDBRAKE.ResumeLayout(False)
        Me.GHANDBRAKE.PerformLayout()
        Me.GR128.ResumeLayout(False)
        Me.GR128.PerformLayout()
        Me.GYOUTUBE.ResumeLayout(False)
        Me.GYOUTUBE.PerformLayout()
        Me.GCDBURNER.ResumeLayout(False)
        Me.GCDBURNER.PerformLayout()
        Me.GCDRTOOLS.ResumeLayout(False)
        Me.GCDRTOOLS.PerformLayout()
        Me.GDVD.ResumeLayout(False)
        Me.GDVD.PerformLayout()
        Me.GMEDIA.ResumeLayout(False)
        Me.GMEDIA.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TFFMPEG As System.Windows.Forms.TextBox
    Friend WithEvents THANDBRAKE As System.Windows.Forms.TextBox
    Friend WithEvents TMEDIA As System.Windows.Forms.TextBox
    Friend WithEvents TR128 As System.Windows.Forms.TextBox
    Friend WithEvents TYOUTUBE As System.Windows.Forms.TextBox
    Friend WithEvents TCDBURNER As System.Windows.Forms.TextBox
    Friend WithEvents TCDRTOOLS As System.Windows.Forms.TextBox
    Friend WithEvents TDVD As System.Windows.Forms.TextBox
    Friend WithEvents PFFMPEG As System.Windows.Forms.Button
    Friend WithEvents PHANDBRAKE As System.Windows.Forms.Button
    Friend WithEvents PMEDIA As System.Windows.Forms.Button
    Friend WithEvents PR128 As System.Windows.Forms.Button
    Friend WithEvents PYOUTUBE As System.Windows.Forms.Button
    Friend WithEvents PCDBURNER As System.Windows.Forms.Button
    Friend WithEvents PCDRTOOLS As System.Windows.Forms.Button
    Friend WithEvents PDVD As System.Windows.Forms.Button
    Friend WithEvents LFFMPEG32 As System.Windows.Forms.LinkLabel
    Friend WithEvents LFFMPEG64 As System.Windows.Forms.LinkLabel
    Friend WithEvents LHANDBRAKE32 As System.Windows.Forms.LinkLabel
    Friend WithEvents LHANDBRAKE64 As System.Windows.Forms.LinkLabel
    Friend WithEvents LMEDIA32 As System.Windows.Forms.LinkLabel
    Friend WithEvents LMEDIA64 As System.Windows.Forms.LinkLabel
    Friend WithEvents LR12832 As System.Windows.Forms.LinkLabel
    Friend WithEvents LR12864 As System.Windows.Forms.LinkLabel
    Friend WithEvents LYOUTUBE As System.Windows.Forms.LinkLabel
    Friend WithEvents LCDBURNER As System.Windows.Forms.LinkLabel
    Friend WithEvents LCDRTOOLS As System.Windows.Forms.LinkLabel
    Friend WithEvents LDVD As System.Windows.Forms.LinkLabel
    Friend WithEvents GFFMPEG As System.Windows.Forms.GroupBox
    Friend WithEvents GHANDBRAKE As System.Windows.Forms.GroupBox
    Friend WithEvents GR128 As System.Windows.Forms.GroupBox
    Friend WithEvents GYOUTUBE As System.Windows.Forms.GroupBox
    Friend WithEvents GCDBURNER As System.Windows.Forms.GroupBox
    Friend WithEvents GCDRTOOLS As System.Windows.Forms.GroupBox
    Friend WithEvents GDVD As System.Windows.Forms.GroupBox
    Friend WithEvents GMEDIA As System.Windows.Forms.GroupBox
    Friend WithEvents BFFMPEG As System.Windows.Forms.Button
    Friend WithEvents BHANDBRAKE As System.Windows.Forms.Button
    Friend WithEvents BR128 As System.Windows.Forms.Button
    Friend WithEvents BYOUTUBE As System.Windows.Forms.Button
    Friend WithEvents BCDBURNER As System.Windows.Forms.Button
    Friend WithEvents BCDRTOOLS As System.Windows.Forms.Button
    Friend WithEvents BDVD As System.Windows.Forms.Button
    Friend WithEvents BMEDIA As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
