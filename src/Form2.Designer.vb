<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.vignettes = New System.Windows.Forms.GroupBox()
        Me.vsize = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.h264 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.couleurs = New System.Windows.Forms.CheckBox()
        Me.calcul = New System.Windows.Forms.CheckBox()
        Me.vdebit = New System.Windows.Forms.ComboBox()
        Me.vpixels = New System.Windows.Forms.ComboBox()
        Me.vaudio = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.crop = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.passages = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.tc4 = New System.Windows.Forms.TextBox()
        Me.tc3 = New System.Windows.Forms.TextBox()
        Me.tc2 = New System.Windows.Forms.TextBox()
        Me.tc1 = New System.Windows.Forms.TextBox()
        Me.tc = New System.Windows.Forms.CheckBox()
        Me.inandout = New System.Windows.Forms.CheckBox()
        Me.Reset1 = New System.Windows.Forms.Button()
        Me.timelapse = New System.Windows.Forms.GroupBox()
        Me.wide = New System.Windows.Forms.CheckBox()
        Me.autotime = New System.Windows.Forms.CheckBox()
        Me.compress = New System.Windows.Forms.CheckBox()
        Me.raw = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.fsec = New System.Windows.Forms.TextBox()
        Me.fmin = New System.Windows.Forms.TextBox()
        Me.frame = New System.Windows.Forms.TextBox()
        Me.pointentree = New System.Windows.Forms.GroupBox()
        Me.timecode = New System.Windows.Forms.GroupBox()
        Me.DNxHD = New System.Windows.Forms.GroupBox()
        Me.fps = New System.Windows.Forms.CheckBox()
        Me.qtjpeg = New System.Windows.Forms.GroupBox()
        Me.jpixels = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bjpeg = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.vignettes.SuspendLayout()
        Me.h264.SuspendLayout()
        Me.timelapse.SuspendLayout()
        Me.pointentree.SuspendLayout()
        Me.timecode.SuspendLayout()
        Me.DNxHD.SuspendLayout()
        Me.qtjpeg.SuspendLayout()
        Me.SuspendLayout()
        '
        'vignettes
        '
        Me.vignettes.BackColor = System.Drawing.Color.Transparent
        Me.vignettes.Controls.Add(Me.vsize)
        Me.vignettes.Controls.Add(Me.Label4)
        Me.vignettes.Controls.Add(Me.Button2)
        Me.vignettes.Controls.Add(Me.Label1)
        Me.vignettes.Enabled = False
        Me.vignettes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vignettes.ForeColor = System.Drawing.Color.White
        Me.vignettes.Location = New System.Drawing.Point(6, 53)
        Me.vignettes.Name = "vignettes"
        Me.vignettes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.vignettes.Size = New System.Drawing.Size(235, 49)
        Me.vignettes.TabIndex = 1
        Me.vignettes.TabStop = False
        Me.vignettes.Text = "Image vidéo"
        '
        'vsize
        '
        Me.vsize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsize.ForeColor = System.Drawing.Color.Black
        Me.vsize.FormattingEnabled = True
        Me.vsize.Items.AddRange(New Object() {"1920x1080", "1280X720", "1024x768", "1000x1000", "640x360", "500x500", "320x180", "200x200", "100x100", "86x73", "50x50"})
        Me.vsize.Location = New System.Drawing.Point(73, 19)
        Me.vsize.Name = "vsize"
        Me.vsize.Size = New System.Drawing.Size(80, 21)
        Me.vsize.TabIndex = 1
        Me.vsize.Text = "1920x1080"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(153, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "pixels"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(187, 20)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(42, 20)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(31, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Taille :"
        '
        'h264
        '
        Me.h264.BackColor = System.Drawing.Color.Transparent
        Me.h264.Controls.Add(Me.Button1)
        Me.h264.Controls.Add(Me.couleurs)
        Me.h264.Controls.Add(Me.calcul)
        Me.h264.Controls.Add(Me.vdebit)
        Me.h264.Controls.Add(Me.vpixels)
        Me.h264.Controls.Add(Me.vaudio)
        Me.h264.Controls.Add(Me.Label18)
        Me.h264.Controls.Add(Me.Button5)
        Me.h264.Controls.Add(Me.crop)
        Me.h264.Controls.Add(Me.Label7)
        Me.h264.Controls.Add(Me.passages)
        Me.h264.Controls.Add(Me.Label6)
        Me.h264.Controls.Add(Me.Label5)
        Me.h264.Controls.Add(Me.Button4)
        Me.h264.Controls.Add(Me.Label3)
        Me.h264.Controls.Add(Me.Button3)
        Me.h264.Controls.Add(Me.Label2)
        Me.h264.Enabled = False
        Me.h264.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.h264.ForeColor = System.Drawing.Color.White
        Me.h264.Location = New System.Drawing.Point(6, 259)
        Me.h264.Name = "h264"
        Me.h264.Size = New System.Drawing.Size(235, 141)
        Me.h264.TabIndex = 3
        Me.h264.TabStop = False
        Me.h264.Text = "H.264 Paramètres"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(187, 96)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(42, 20)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'couleurs
        '
        Me.couleurs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.couleurs.Location = New System.Drawing.Point(174, 120)
        Me.couleurs.Name = "couleurs"
        Me.couleurs.Size = New System.Drawing.Size(50, 17)
        Me.couleurs.TabIndex = 10
        Me.couleurs.Text = "4:2:2"
        Me.couleurs.UseVisualStyleBackColor = True
        '
        'calcul
        '
        Me.calcul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calcul.Location = New System.Drawing.Point(6, 99)
        Me.calcul.Name = "calcul"
        Me.calcul.Size = New System.Drawing.Size(158, 17)
        Me.calcul.TabIndex = 0
        Me.calcul.Text = "Calcul du débit et de la taille"
        Me.calcul.UseVisualStyleBackColor = True
        '
        'vdebit
        '
        Me.vdebit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vdebit.ForeColor = System.Drawing.Color.Black
        Me.vdebit.FormattingEnabled = True
        Me.vdebit.Items.AddRange(New Object() {"50000", "40000", "30000", "25000", "20000", "15000", "10000", "8000", "5000", "2500", "2000", "1500", "1000", "500"})
        Me.vdebit.Location = New System.Drawing.Point(98, 45)
        Me.vdebit.Name = "vdebit"
        Me.vdebit.Size = New System.Drawing.Size(55, 21)
        Me.vdebit.TabIndex = 2
        Me.vdebit.Text = "10000"
        '
        'vpixels
        '
        Me.vpixels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vpixels.ForeColor = System.Drawing.Color.Black
        Me.vpixels.FormattingEnabled = True
        Me.vpixels.ItemHeight = 13
        Me.vpixels.Items.AddRange(New Object() {"Source", "1920x1080", "1440x1080", "1280x720", "1024x768", "854x480", "720x576", "640x360", "320x180"})
        Me.vpixels.Location = New System.Drawing.Point(73, 20)
        Me.vpixels.Name = "vpixels"
        Me.vpixels.Size = New System.Drawing.Size(80, 21)
        Me.vpixels.TabIndex = 1
        Me.vpixels.Text = "Source"
        '
        'vaudio
        '
        Me.vaudio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vaudio.ForeColor = System.Drawing.Color.Black
        Me.vaudio.FormattingEnabled = True
        Me.vaudio.Items.AddRange(New Object() {"320", "256", "192", "128", "96"})
        Me.vaudio.Location = New System.Drawing.Point(98, 72)
        Me.vaudio.Name = "vaudio"
        Me.vaudio.Size = New System.Drawing.Size(55, 21)
        Me.vaudio.TabIndex = 3
        Me.vaudio.Text = "320"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(24, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Débit Audio :"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(187, 71)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(42, 20)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "OK"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'crop
        '
        Me.crop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.crop.Location = New System.Drawing.Point(89, 120)
        Me.crop.Name = "crop"
        Me.crop.Size = New System.Drawing.Size(82, 17)
        Me.crop.TabIndex = 9
        Me.crop.Text = "Format 2:39"
        Me.crop.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(154, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "kb/s"
        '
        'passages
        '
        Me.passages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.passages.Location = New System.Drawing.Point(6, 120)
        Me.passages.Name = "passages"
        Me.passages.Size = New System.Drawing.Size(80, 17)
        Me.passages.TabIndex = 8
        Me.passages.Text = "2 passages"
        Me.passages.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(153, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "pixels"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(10, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Résolution :"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(187, 19)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(42, 21)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "OK"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(154, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "kb/s"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(187, 45)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(42, 20)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "OK"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(24, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Débit Vidéo :"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.Enabled = False
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(187, 12)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(42, 20)
        Me.Button8.TabIndex = 6
        Me.Button8.Text = "OK"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'tc4
        '
        Me.tc4.Enabled = False
        Me.tc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc4.ForeColor = System.Drawing.Color.Black
        Me.tc4.Location = New System.Drawing.Point(164, 13)
        Me.tc4.MaxLength = 2
        Me.tc4.Name = "tc4"
        Me.tc4.Size = New System.Drawing.Size(19, 20)
        Me.tc4.TabIndex = 5
        Me.tc4.Text = "00"
        Me.tc4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tc3
        '
        Me.tc3.Enabled = False
        Me.tc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc3.ForeColor = System.Drawing.Color.Black
        Me.tc3.Location = New System.Drawing.Point(139, 13)
        Me.tc3.MaxLength = 2
        Me.tc3.Name = "tc3"
        Me.tc3.Size = New System.Drawing.Size(19, 20)
        Me.tc3.TabIndex = 4
        Me.tc3.Text = "00"
        Me.tc3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tc2
        '
        Me.tc2.Enabled = False
        Me.tc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc2.ForeColor = System.Drawing.Color.Black
        Me.tc2.Location = New System.Drawing.Point(114, 13)
        Me.tc2.MaxLength = 2
        Me.tc2.Name = "tc2"
        Me.tc2.Size = New System.Drawing.Size(19, 20)
        Me.tc2.TabIndex = 3
        Me.tc2.Text = "00"
        Me.tc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tc1
        '
        Me.tc1.Enabled = False
        Me.tc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc1.ForeColor = System.Drawing.Color.Black
        Me.tc1.Location = New System.Drawing.Point(89, 13)
        Me.tc1.MaxLength = 2
        Me.tc1.Name = "tc1"
        Me.tc1.Size = New System.Drawing.Size(19, 20)
        Me.tc1.TabIndex = 2
        Me.tc1.Text = "10"
        Me.tc1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tc
        '
        Me.tc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tc.ForeColor = System.Drawing.Color.White
        Me.tc.Location = New System.Drawing.Point(6, 17)
        Me.tc.Name = "tc"
        Me.tc.Size = New System.Drawing.Size(82, 17)
        Me.tc.TabIndex = 1
        Me.tc.Text = "Ajout du TC"
        Me.tc.UseVisualStyleBackColor = True
        '
        'inandout
        '
        Me.inandout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inandout.ForeColor = System.Drawing.Color.White
        Me.inandout.Location = New System.Drawing.Point(6, 17)
        Me.inandout.Name = "inandout"
        Me.inandout.Size = New System.Drawing.Size(223, 17)
        Me.inandout.TabIndex = 1
        Me.inandout.Text = "Changement du point d'entrée et de sortie"
        Me.inandout.UseVisualStyleBackColor = True
        '
        'Reset1
        '
        Me.Reset1.BackColor = System.Drawing.Color.Transparent
        Me.Reset1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Reset1.Location = New System.Drawing.Point(6, 539)
        Me.Reset1.Name = "Reset1"
        Me.Reset1.Size = New System.Drawing.Size(235, 22)
        Me.Reset1.TabIndex = 5
        Me.Reset1.Text = "Reset"
        Me.Reset1.UseVisualStyleBackColor = False
        '
        'timelapse
        '
        Me.timelapse.BackColor = System.Drawing.Color.Transparent
        Me.timelapse.Controls.Add(Me.wide)
        Me.timelapse.Controls.Add(Me.autotime)
        Me.timelapse.Controls.Add(Me.compress)
        Me.timelapse.Controls.Add(Me.raw)
        Me.timelapse.Controls.Add(Me.Label22)
        Me.timelapse.Controls.Add(Me.Button7)
        Me.timelapse.Controls.Add(Me.Button6)
        Me.timelapse.Controls.Add(Me.Label21)
        Me.timelapse.Controls.Add(Me.Label20)
        Me.timelapse.Controls.Add(Me.Label19)
        Me.timelapse.Controls.Add(Me.fsec)
        Me.timelapse.Controls.Add(Me.fmin)
        Me.timelapse.Controls.Add(Me.frame)
        Me.timelapse.Enabled = False
        Me.timelapse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.timelapse.ForeColor = System.Drawing.Color.White
        Me.timelapse.Location = New System.Drawing.Point(6, 153)
        Me.timelapse.Name = "timelapse"
        Me.timelapse.Size = New System.Drawing.Size(235, 100)
        Me.timelapse.TabIndex = 2
        Me.timelapse.TabStop = False
        Me.timelapse.Text = "Timelapse"
        '
        'wide
        '
        Me.wide.AutoSize = True
        Me.wide.Checked = True
        Me.wide.CheckState = System.Windows.Forms.CheckState.Checked
        Me.wide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wide.Location = New System.Drawing.Point(174, 73)
        Me.wide.Name = "wide"
        Me.wide.Size = New System.Drawing.Size(49, 17)
        Me.wide.TabIndex = 9
        Me.wide.Text = "16/9"
        Me.wide.UseVisualStyleBackColor = True
        '
        'autotime
        '
        Me.autotime.Checked = True
        Me.autotime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.autotime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.autotime.Location = New System.Drawing.Point(121, 73)
        Me.autotime.Name = "autotime"
        Me.autotime.Size = New System.Drawing.Size(48, 17)
        Me.autotime.TabIndex = 8
        Me.autotime.Text = "Auto"
        Me.autotime.UseVisualStyleBackColor = True
        '
        'compress
        '
        Me.compress.Checked = True
        Me.compress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.compress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.compress.Location = New System.Drawing.Point(65, 73)
        Me.compress.Name = "compress"
        Me.compress.Size = New System.Drawing.Size(55, 17)
        Me.compress.TabIndex = 7
        Me.compress.Text = "H.264"
        Me.compress.UseVisualStyleBackColor = True
        '
        'raw
        '
        Me.raw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.raw.Location = New System.Drawing.Point(9, 73)
        Me.raw.Name = "raw"
        Me.raw.Size = New System.Drawing.Size(56, 17)
        Me.raw.TabIndex = 6
        Me.raw.Text = "RAW"
        Me.raw.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(33, 47)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(42, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Durée :"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(187, 44)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(42, 20)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "OK"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(187, 18)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(42, 20)
        Me.Button6.TabIndex = 2
        Me.Button6.Text = "OK"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(10, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(109, 13)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "Images par seconde :"
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(154, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 13)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "sec"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(99, 47)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "min"
        '
        'fsec
        '
        Me.fsec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fsec.ForeColor = System.Drawing.Color.Black
        Me.fsec.Location = New System.Drawing.Point(122, 44)
        Me.fsec.MaxLength = 3
        Me.fsec.Name = "fsec"
        Me.fsec.Size = New System.Drawing.Size(31, 20)
        Me.fsec.TabIndex = 4
        Me.fsec.Text = "30"
        Me.fsec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fmin
        '
        Me.fmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmin.ForeColor = System.Drawing.Color.Black
        Me.fmin.Location = New System.Drawing.Point(79, 44)
        Me.fmin.MaxLength = 2
        Me.fmin.Name = "fmin"
        Me.fmin.Size = New System.Drawing.Size(19, 20)
        Me.fmin.TabIndex = 3
        Me.fmin.Text = "1"
        Me.fmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frame
        '
        Me.frame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame.ForeColor = System.Drawing.Color.Black
        Me.frame.Location = New System.Drawing.Point(122, 18)
        Me.frame.MaxLength = 4
        Me.frame.Name = "frame"
        Me.frame.Size = New System.Drawing.Size(31, 20)
        Me.frame.TabIndex = 1
        Me.frame.Text = "25"
        Me.frame.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pointentree
        '
        Me.pointentree.BackColor = System.Drawing.Color.Transparent
        Me.pointentree.Controls.Add(Me.inandout)
        Me.pointentree.Enabled = False
        Me.pointentree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pointentree.ForeColor = System.Drawing.Color.White
        Me.pointentree.Location = New System.Drawing.Point(6, 495)
        Me.pointentree.Name = "pointentree"
        Me.pointentree.Size = New System.Drawing.Size(235, 39)
        Me.pointentree.TabIndex = 5
        Me.pointentree.TabStop = False
        Me.pointentree.Text = "Point d'entrée et sortie"
        '
        'timecode
        '
        Me.timecode.BackColor = System.Drawing.Color.Transparent
        Me.timecode.Controls.Add(Me.tc)
        Me.timecode.Controls.Add(Me.tc1)
        Me.timecode.Controls.Add(Me.tc2)
        Me.timecode.Controls.Add(Me.tc3)
        Me.timecode.Controls.Add(Me.tc4)
        Me.timecode.Controls.Add(Me.Button8)
        Me.timecode.Enabled = False
        Me.timecode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.timecode.ForeColor = System.Drawing.Color.White
        Me.timecode.Location = New System.Drawing.Point(6, 406)
        Me.timecode.Name = "timecode"
        Me.timecode.Size = New System.Drawing.Size(235, 39)
        Me.timecode.TabIndex = 4
        Me.timecode.TabStop = False
        Me.timecode.Text = "Timecode"
        '
        'DNxHD
        '
        Me.DNxHD.BackColor = System.Drawing.Color.Transparent
        Me.DNxHD.Controls.Add(Me.fps)
        Me.DNxHD.Enabled = False
        Me.DNxHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DNxHD.ForeColor = System.Drawing.Color.White
        Me.DNxHD.Location = New System.Drawing.Point(6, 451)
        Me.DNxHD.Name = "DNxHD"
        Me.DNxHD.Size = New System.Drawing.Size(235, 38)
        Me.DNxHD.TabIndex = 6
        Me.DNxHD.TabStop = False
        Me.DNxHD.Text = "Cadence d'images"
        '
        'fps
        '
        Me.fps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fps.ForeColor = System.Drawing.Color.White
        Me.fps.Location = New System.Drawing.Point(6, 16)
        Me.fps.Name = "fps"
        Me.fps.Size = New System.Drawing.Size(184, 17)
        Me.fps.TabIndex = 1
        Me.fps.Text = "Forcer en 25 images par seconde"
        Me.fps.UseVisualStyleBackColor = True
        '
        'qtjpeg
        '
        Me.qtjpeg.BackColor = System.Drawing.Color.Transparent
        Me.qtjpeg.Controls.Add(Me.jpixels)
        Me.qtjpeg.Controls.Add(Me.Label8)
        Me.qtjpeg.Controls.Add(Me.bjpeg)
        Me.qtjpeg.Controls.Add(Me.Label9)
        Me.qtjpeg.Enabled = False
        Me.qtjpeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qtjpeg.ForeColor = System.Drawing.Color.White
        Me.qtjpeg.Location = New System.Drawing.Point(6, 108)
        Me.qtjpeg.Name = "qtjpeg"
        Me.qtjpeg.Size = New System.Drawing.Size(235, 39)
        Me.qtjpeg.TabIndex = 7
        Me.qtjpeg.TabStop = False
        Me.qtjpeg.Text = "QT JPEG"
        '
        'jpixels
        '
        Me.jpixels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.jpixels.ForeColor = System.Drawing.Color.Black
        Me.jpixels.FormattingEnabled = True
        Me.jpixels.ItemHeight = 13
        Me.jpixels.Items.AddRange(New Object() {"Source", "1920x1080", "1440x1080", "1280x720", "1024x768", "854x480", "720x576", "640x360", "320x180"})
        Me.jpixels.Location = New System.Drawing.Point(73, 12)
        Me.jpixels.Name = "jpixels"
        Me.jpixels.Size = New System.Drawing.Size(80, 21)
        Me.jpixels.TabIndex = 1
        Me.jpixels.Text = "Source"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(153, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "pixels"
        '
        'bjpeg
        '
        Me.bjpeg.BackColor = System.Drawing.Color.Transparent
        Me.bjpeg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bjpeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bjpeg.ForeColor = System.Drawing.Color.Black
        Me.bjpeg.Location = New System.Drawing.Point(187, 12)
        Me.bjpeg.Name = "bjpeg"
        Me.bjpeg.Size = New System.Drawing.Size(42, 21)
        Me.bjpeg.TabIndex = 2
        Me.bjpeg.Text = "OK"
        Me.bjpeg.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(6, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Résolution :"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(247, 563)
        Me.ControlBox = False
        Me.Controls.Add(Me.qtjpeg)
        Me.Controls.Add(Me.DNxHD)
        Me.Controls.Add(Me.timecode)
        Me.Controls.Add(Me.pointentree)
        Me.Controls.Add(Me.timelapse)
        Me.Controls.Add(Me.Reset1)
        Me.Controls.Add(Me.h264)
        Me.Controls.Add(Me.vignettes)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(280, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.vignettes.ResumeLayout(False)
        Me.h264.ResumeLayout(False)
        Me.timelapse.ResumeLayout(False)
        Me.timelapse.PerformLayout()
        Me.pointentree.ResumeLayout(False)
        Me.timecode.ResumeLayout(False)
        Me.timecode.PerformLayout()
        Me.DNxHD.ResumeLayout(False)
        Me.qtjpeg.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents vignettes As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents h264 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Reset1 As System.Windows.Forms.Button
    Friend WithEvents timelapse As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents fsec As System.Windows.Forms.TextBox
    Friend WithEvents fmin As System.Windows.Forms.TextBox
    Friend WithEvents frame As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents compress As System.Windows.Forms.CheckBox
    Friend WithEvents raw As System.Windows.Forms.CheckBox
    Friend WithEvents tc As System.Windows.Forms.CheckBox
    Friend WithEvents tc4 As System.Windows.Forms.TextBox
    Friend WithEvents tc3 As System.Windows.Forms.TextBox
    Friend WithEvents tc2 As System.Windows.Forms.TextBox
    Friend WithEvents tc1 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents passages As System.Windows.Forms.CheckBox
    Friend WithEvents crop As System.Windows.Forms.CheckBox
    Friend WithEvents vaudio As System.Windows.Forms.ComboBox
    Friend WithEvents vpixels As System.Windows.Forms.ComboBox
    Friend WithEvents vdebit As System.Windows.Forms.ComboBox
    Friend WithEvents vsize As System.Windows.Forms.ComboBox
    Friend WithEvents couleurs As System.Windows.Forms.CheckBox
    Friend WithEvents autotime As System.Windows.Forms.CheckBox
    Friend WithEvents inandout As System.Windows.Forms.CheckBox
    Friend WithEvents pointentree As System.Windows.Forms.GroupBox
    Friend WithEvents timecode As System.Windows.Forms.GroupBox
    Friend WithEvents DNxHD As System.Windows.Forms.GroupBox
    Friend WithEvents fps As System.Windows.Forms.CheckBox
    Friend WithEvents calcul As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents qtjpeg As System.Windows.Forms.GroupBox
    Friend WithEvents jpixels As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents bjpeg As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents wide As System.Windows.Forms.CheckBox
End Class
