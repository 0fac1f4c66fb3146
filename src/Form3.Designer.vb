<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.Button1 = New System.Windows.Forms.Button
        Me.dframe = New System.Windows.Forms.TextBox
        Me.dsec = New System.Windows.Forms.TextBox
        Me.dmin = New System.Windows.Forms.TextBox
        Me.reset = New System.Windows.Forms.Button
        Me.play = New System.Windows.Forms.Button
        Me.arret = New System.Windows.Forms.Button
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.duration = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.suivante = New System.Windows.Forms.Button
        Me.précédente = New System.Windows.Forms.Button
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.dh = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.manuel = New System.Windows.Forms.CheckBox
        Me.Timerglobal = New System.Windows.Forms.Timer(Me.components)
        Me.wmp = New AxWMPLib.AxWindowsMediaPlayer
        Me.fh = New System.Windows.Forms.TextBox
        Me.fframe = New System.Windows.Forms.TextBox
        Me.fsec = New System.Windows.Forms.TextBox
        Me.fmin = New System.Windows.Forms.TextBox
        Me.h = New System.Windows.Forms.Label
        Me.min = New System.Windows.Forms.Label
        Me.sec = New System.Windows.Forms.Label
        Me.i = New System.Windows.Forms.Label
        Me.durée = New System.Windows.Forms.GroupBox
        Me.total4 = New System.Windows.Forms.TextBox
        Me.total3 = New System.Windows.Forms.TextBox
        Me.total2 = New System.Windows.Forms.TextBox
        Me.total1 = New System.Windows.Forms.TextBox
        Me.entree = New System.Windows.Forms.GroupBox
        Me.fin = New System.Windows.Forms.GroupBox
        Me.sh = New System.Windows.Forms.TextBox
        Me.smin = New System.Windows.Forms.TextBox
        Me.ssec = New System.Windows.Forms.TextBox
        Me.sframe = New System.Windows.Forms.TextBox
        Me.TrackBar2 = New System.Windows.Forms.TrackBar
        Me.sortie = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.volume = New System.Windows.Forms.TrackBar
        Me.tracksuivant = New System.Windows.Forms.Button
        Me.trackprecedent = New System.Windows.Forms.Button
        Me.wmp2 = New AxWMPLib.AxWindowsMediaPlayer
        Me.précédente2 = New System.Windows.Forms.Button
        Me.suivante2 = New System.Windows.Forms.Button
        Me.arret2 = New System.Windows.Forms.Button
        Me.play2 = New System.Windows.Forms.Button
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.durée.SuspendLayout()
        Me.entree.SuspendLayout()
        Me.fin.SuspendLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.volume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmp2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(234, 445)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(74, 23)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'dframe
        '
        Me.dframe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dframe.ForeColor = System.Drawing.Color.Black
        Me.dframe.Location = New System.Drawing.Point(79, 14)
        Me.dframe.MaxLength = 2
        Me.dframe.Name = "dframe"
        Me.dframe.Size = New System.Drawing.Size(19, 20)
        Me.dframe.TabIndex = 4
        Me.dframe.Text = "00"
        Me.dframe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dsec
        '
        Me.dsec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dsec.ForeColor = System.Drawing.Color.Black
        Me.dsec.Location = New System.Drawing.Point(54, 14)
        Me.dsec.MaxLength = 2
        Me.dsec.Name = "dsec"
        Me.dsec.Size = New System.Drawing.Size(19, 20)
        Me.dsec.TabIndex = 3
        Me.dsec.Text = "00"
        Me.dsec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dmin
        '
        Me.dmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dmin.ForeColor = System.Drawing.Color.Black
        Me.dmin.Location = New System.Drawing.Point(29, 14)
        Me.dmin.MaxLength = 2
        Me.dmin.Name = "dmin"
        Me.dmin.Size = New System.Drawing.Size(19, 20)
        Me.dmin.TabIndex = 2
        Me.dmin.Text = "00"
        Me.dmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'reset
        '
        Me.reset.BackColor = System.Drawing.Color.Transparent
        Me.reset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.reset.Location = New System.Drawing.Point(314, 445)
        Me.reset.Name = "reset"
        Me.reset.Size = New System.Drawing.Size(72, 23)
        Me.reset.TabIndex = 18
        Me.reset.Text = "Reset"
        Me.reset.UseVisualStyleBackColor = False
        '
        'play
        '
        Me.play.BackColor = System.Drawing.Color.Transparent
        Me.play.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.play.Location = New System.Drawing.Point(112, 314)
        Me.play.Name = "play"
        Me.play.Size = New System.Drawing.Size(75, 23)
        Me.play.TabIndex = 1
        Me.play.Text = "Lire"
        Me.play.UseVisualStyleBackColor = False
        '
        'arret
        '
        Me.arret.BackColor = System.Drawing.Color.Transparent
        Me.arret.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.arret.Location = New System.Drawing.Point(253, 314)
        Me.arret.Name = "arret"
        Me.arret.Size = New System.Drawing.Size(75, 23)
        Me.arret.TabIndex = 4
        Me.arret.Text = "Arrêter"
        Me.arret.UseVisualStyleBackColor = False
        '
        'TrackBar1
        '
        Me.TrackBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.TrackBar1.Location = New System.Drawing.Point(120, 343)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(308, 45)
        Me.TrackBar1.TabIndex = 13
        '
        'duration
        '
        Me.duration.AutoSize = True
        Me.duration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.duration.ForeColor = System.Drawing.Color.Firebrick
        Me.duration.Location = New System.Drawing.Point(7, 314)
        Me.duration.Name = "duration"
        Me.duration.Size = New System.Drawing.Size(0, 13)
        Me.duration.TabIndex = 48
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Firebrick
        Me.TextBox1.Location = New System.Drawing.Point(10, 51)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(421, 13)
        Me.TextBox1.TabIndex = 50
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'suivante
        '
        Me.suivante.BackColor = System.Drawing.Color.Transparent
        Me.suivante.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.suivante.Location = New System.Drawing.Point(223, 314)
        Me.suivante.Name = "suivante"
        Me.suivante.Size = New System.Drawing.Size(24, 23)
        Me.suivante.TabIndex = 3
        Me.suivante.Text = ">"
        Me.suivante.UseVisualStyleBackColor = False
        '
        'précédente
        '
        Me.précédente.BackColor = System.Drawing.Color.Transparent
        Me.précédente.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.précédente.Location = New System.Drawing.Point(193, 314)
        Me.précédente.Name = "précédente"
        Me.précédente.Size = New System.Drawing.Size(24, 23)
        Me.précédente.TabIndex = 2
        Me.précédente.Text = "<<"
        Me.précédente.UseVisualStyleBackColor = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'dh
        '
        Me.dh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dh.ForeColor = System.Drawing.Color.Black
        Me.dh.Location = New System.Drawing.Point(4, 14)
        Me.dh.MaxLength = 2
        Me.dh.Name = "dh"
        Me.dh.Size = New System.Drawing.Size(19, 20)
        Me.dh.TabIndex = 1
        Me.dh.Text = "00"
        Me.dh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(330, 319)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Vol."
        '
        'manuel
        '
        Me.manuel.BackColor = System.Drawing.Color.Transparent
        Me.manuel.ForeColor = System.Drawing.Color.White
        Me.manuel.Location = New System.Drawing.Point(135, 458)
        Me.manuel.Name = "manuel"
        Me.manuel.Size = New System.Drawing.Size(90, 17)
        Me.manuel.TabIndex = 16
        Me.manuel.Text = "Mode manuel"
        Me.manuel.UseVisualStyleBackColor = False
        '
        'Timerglobal
        '
        Me.Timerglobal.Enabled = True
        '
        'wmp
        '
        Me.wmp.Enabled = True
        Me.wmp.Location = New System.Drawing.Point(10, 71)
        Me.wmp.Name = "wmp"
        Me.wmp.OcxState = CType(resources.GetObject("wmp.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp.Size = New System.Drawing.Size(421, 237)
        Me.wmp.TabIndex = 66
        '
        'fh
        '
        Me.fh.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.fh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fh.Cursor = System.Windows.Forms.Cursors.Default
        Me.fh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fh.ForeColor = System.Drawing.Color.White
        Me.fh.Location = New System.Drawing.Point(2, 17)
        Me.fh.MaxLength = 2
        Me.fh.Name = "fh"
        Me.fh.Size = New System.Drawing.Size(13, 13)
        Me.fh.TabIndex = 68
        Me.fh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.fh.Visible = False
        '
        'fframe
        '
        Me.fframe.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.fframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fframe.Cursor = System.Windows.Forms.Cursors.Default
        Me.fframe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fframe.ForeColor = System.Drawing.Color.White
        Me.fframe.Location = New System.Drawing.Point(96, 17)
        Me.fframe.MaxLength = 2
        Me.fframe.Name = "fframe"
        Me.fframe.Size = New System.Drawing.Size(12, 13)
        Me.fframe.TabIndex = 71
        Me.fframe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.fframe.Visible = False
        '
        'fsec
        '
        Me.fsec.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.fsec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fsec.Cursor = System.Windows.Forms.Cursors.Default
        Me.fsec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fsec.ForeColor = System.Drawing.Color.White
        Me.fsec.Location = New System.Drawing.Point(61, 17)
        Me.fsec.MaxLength = 2
        Me.fsec.Name = "fsec"
        Me.fsec.Size = New System.Drawing.Size(12, 13)
        Me.fsec.TabIndex = 70
        Me.fsec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.fsec.Visible = False
        '
        'fmin
        '
        Me.fmin.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.fmin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.fmin.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmin.ForeColor = System.Drawing.Color.White
        Me.fmin.Location = New System.Drawing.Point(27, 17)
        Me.fmin.MaxLength = 2
        Me.fmin.Name = "fmin"
        Me.fmin.Size = New System.Drawing.Size(12, 13)
        Me.fmin.TabIndex = 69
        Me.fmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.fmin.Visible = False
        '
        'h
        '
        Me.h.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.h.ForeColor = System.Drawing.Color.White
        Me.h.Location = New System.Drawing.Point(14, 17)
        Me.h.Name = "h"
        Me.h.Size = New System.Drawing.Size(13, 13)
        Me.h.TabIndex = 72
        Me.h.Text = "h"
        Me.h.Visible = False
        '
        'min
        '
        Me.min.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.min.ForeColor = System.Drawing.Color.White
        Me.min.Location = New System.Drawing.Point(39, 17)
        Me.min.Name = "min"
        Me.min.Size = New System.Drawing.Size(23, 13)
        Me.min.TabIndex = 73
        Me.min.Text = "min"
        Me.min.Visible = False
        '
        'sec
        '
        Me.sec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sec.ForeColor = System.Drawing.Color.White
        Me.sec.Location = New System.Drawing.Point(73, 17)
        Me.sec.Name = "sec"
        Me.sec.Size = New System.Drawing.Size(24, 13)
        Me.sec.TabIndex = 74
        Me.sec.Text = "sec"
        Me.sec.Visible = False
        '
        'i
        '
        Me.i.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.i.ForeColor = System.Drawing.Color.White
        Me.i.Location = New System.Drawing.Point(108, 17)
        Me.i.Name = "i"
        Me.i.Size = New System.Drawing.Size(9, 13)
        Me.i.TabIndex = 75
        Me.i.Text = "i"
        Me.i.Visible = False
        '
        'durée
        '
        Me.durée.BackColor = System.Drawing.Color.Transparent
        Me.durée.Controls.Add(Me.total4)
        Me.durée.Controls.Add(Me.total3)
        Me.durée.Controls.Add(Me.total2)
        Me.durée.Controls.Add(Me.total1)
        Me.durée.Controls.Add(Me.fh)
        Me.durée.Controls.Add(Me.i)
        Me.durée.Controls.Add(Me.fmin)
        Me.durée.Controls.Add(Me.sec)
        Me.durée.Controls.Add(Me.fsec)
        Me.durée.Controls.Add(Me.min)
        Me.durée.Controls.Add(Me.fframe)
        Me.durée.Controls.Add(Me.h)
        Me.durée.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.durée.ForeColor = System.Drawing.Color.White
        Me.durée.Location = New System.Drawing.Point(10, 435)
        Me.durée.Name = "durée"
        Me.durée.Size = New System.Drawing.Size(119, 40)
        Me.durée.TabIndex = 3
        Me.durée.TabStop = False
        Me.durée.Text = "Durée totale"
        '
        'total4
        '
        Me.total4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.total4.ForeColor = System.Drawing.Color.Black
        Me.total4.Location = New System.Drawing.Point(79, 14)
        Me.total4.MaxLength = 2
        Me.total4.Name = "total4"
        Me.total4.Size = New System.Drawing.Size(19, 20)
        Me.total4.TabIndex = 12
        Me.total4.Text = "00"
        Me.total4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.total4.Visible = False
        '
        'total3
        '
        Me.total3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.total3.ForeColor = System.Drawing.Color.Black
        Me.total3.Location = New System.Drawing.Point(54, 14)
        Me.total3.MaxLength = 2
        Me.total3.Name = "total3"
        Me.total3.Size = New System.Drawing.Size(19, 20)
        Me.total3.TabIndex = 11
        Me.total3.Text = "00"
        Me.total3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.total3.Visible = False
        '
        'total2
        '
        Me.total2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.total2.ForeColor = System.Drawing.Color.Black
        Me.total2.Location = New System.Drawing.Point(29, 14)
        Me.total2.MaxLength = 2
        Me.total2.Name = "total2"
        Me.total2.Size = New System.Drawing.Size(19, 20)
        Me.total2.TabIndex = 10
        Me.total2.Text = "00"
        Me.total2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.total2.Visible = False
        '
        'total1
        '
        Me.total1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.total1.ForeColor = System.Drawing.Color.Black
        Me.total1.Location = New System.Drawing.Point(4, 14)
        Me.total1.MaxLength = 2
        Me.total1.Name = "total1"
        Me.total1.Size = New System.Drawing.Size(19, 20)
        Me.total1.TabIndex = 9
        Me.total1.Text = "00"
        Me.total1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.total1.Visible = False
        '
        'entree
        '
        Me.entree.BackColor = System.Drawing.Color.Transparent
        Me.entree.Controls.Add(Me.dh)
        Me.entree.Controls.Add(Me.dmin)
        Me.entree.Controls.Add(Me.dsec)
        Me.entree.Controls.Add(Me.dframe)
        Me.entree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.entree.ForeColor = System.Drawing.Color.White
        Me.entree.Location = New System.Drawing.Point(10, 343)
        Me.entree.Name = "entree"
        Me.entree.Size = New System.Drawing.Size(104, 40)
        Me.entree.TabIndex = 1
        Me.entree.TabStop = False
        Me.entree.Text = "Point d'entrée"
        '
        'fin
        '
        Me.fin.BackColor = System.Drawing.Color.Transparent
        Me.fin.Controls.Add(Me.sh)
        Me.fin.Controls.Add(Me.smin)
        Me.fin.Controls.Add(Me.ssec)
        Me.fin.Controls.Add(Me.sframe)
        Me.fin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fin.ForeColor = System.Drawing.Color.White
        Me.fin.Location = New System.Drawing.Point(10, 389)
        Me.fin.Name = "fin"
        Me.fin.Size = New System.Drawing.Size(104, 40)
        Me.fin.TabIndex = 2
        Me.fin.TabStop = False
        Me.fin.Text = "Point de sortie"
        '
        'sh
        '
        Me.sh.Enabled = False
        Me.sh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sh.ForeColor = System.Drawing.Color.Black
        Me.sh.Location = New System.Drawing.Point(4, 14)
        Me.sh.MaxLength = 2
        Me.sh.Name = "sh"
        Me.sh.Size = New System.Drawing.Size(19, 20)
        Me.sh.TabIndex = 5
        Me.sh.Text = "00"
        Me.sh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'smin
        '
        Me.smin.Enabled = False
        Me.smin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.smin.ForeColor = System.Drawing.Color.Black
        Me.smin.Location = New System.Drawing.Point(29, 14)
        Me.smin.MaxLength = 2
        Me.smin.Name = "smin"
        Me.smin.Size = New System.Drawing.Size(19, 20)
        Me.smin.TabIndex = 6
        Me.smin.Text = "00"
        Me.smin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ssec
        '
        Me.ssec.Enabled = False
        Me.ssec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ssec.ForeColor = System.Drawing.Color.Black
        Me.ssec.Location = New System.Drawing.Point(54, 14)
        Me.ssec.MaxLength = 2
        Me.ssec.Name = "ssec"
        Me.ssec.Size = New System.Drawing.Size(19, 20)
        Me.ssec.TabIndex = 7
        Me.ssec.Text = "00"
        Me.ssec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sframe
        '
        Me.sframe.Enabled = False
        Me.sframe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sframe.ForeColor = System.Drawing.Color.Black
        Me.sframe.Location = New System.Drawing.Point(79, 14)
        Me.sframe.MaxLength = 2
        Me.sframe.Name = "sframe"
        Me.sframe.Size = New System.Drawing.Size(19, 20)
        Me.sframe.TabIndex = 8
        Me.sframe.Text = "00"
        Me.sframe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TrackBar2
        '
        Me.TrackBar2.Enabled = False
        Me.TrackBar2.LargeChange = 1
        Me.TrackBar2.Location = New System.Drawing.Point(120, 394)
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(308, 45)
        Me.TrackBar2.TabIndex = 14
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.TrackBar2.Value = 10
        '
        'sortie
        '
        Me.sortie.BackColor = System.Drawing.Color.Transparent
        Me.sortie.ForeColor = System.Drawing.Color.White
        Me.sortie.Location = New System.Drawing.Point(135, 442)
        Me.sortie.Name = "sortie"
        Me.sortie.Size = New System.Drawing.Size(93, 17)
        Me.sortie.TabIndex = 15
        Me.sortie.Text = "Point de sortie"
        Me.sortie.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackgroundImage = My.Resources.Resources.lecteur
        Me.Panel1.Location = New System.Drawing.Point(0, -7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(447, 52)
        Me.Panel1.TabIndex = 68
        '
        'volume
        '
        Me.volume.AutoSize = False
        Me.volume.Location = New System.Drawing.Point(356, 314)
        Me.volume.Maximum = 100
        Me.volume.Name = "volume"
        Me.volume.Size = New System.Drawing.Size(82, 23)
        Me.volume.TabIndex = 69
        Me.volume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.volume.Value = 50
        '
        'tracksuivant
        '
        Me.tracksuivant.BackColor = System.Drawing.Color.Transparent
        Me.tracksuivant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.tracksuivant.Location = New System.Drawing.Point(269, 46)
        Me.tracksuivant.Name = "tracksuivant"
        Me.tracksuivant.Size = New System.Drawing.Size(24, 23)
        Me.tracksuivant.TabIndex = 70
        Me.tracksuivant.Text = ">"
        Me.tracksuivant.UseVisualStyleBackColor = False
        Me.tracksuivant.Visible = False
        '
        'trackprecedent
        '
        Me.trackprecedent.BackColor = System.Drawing.Color.Transparent
        Me.trackprecedent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.trackprecedent.Location = New System.Drawing.Point(148, 46)
        Me.trackprecedent.Name = "trackprecedent"
        Me.trackprecedent.Size = New System.Drawing.Size(24, 23)
        Me.trackprecedent.TabIndex = 71
        Me.trackprecedent.Text = "<"
        Me.trackprecedent.UseVisualStyleBackColor = False
        Me.trackprecedent.Visible = False
        '
        'wmp2
        '
        Me.wmp2.Enabled = True
        Me.wmp2.Location = New System.Drawing.Point(220, 121)
        Me.wmp2.Name = "wmp2"
        Me.wmp2.OcxState = CType(resources.GetObject("wmp2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmp2.Size = New System.Drawing.Size(218, 130)
        Me.wmp2.TabIndex = 72
        Me.wmp2.Visible = False
        '
        'précédente2
        '
        Me.précédente2.BackColor = System.Drawing.Color.Transparent
        Me.précédente2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.précédente2.Location = New System.Drawing.Point(303, 257)
        Me.précédente2.Name = "précédente2"
        Me.précédente2.Size = New System.Drawing.Size(24, 23)
        Me.précédente2.TabIndex = 74
        Me.précédente2.Text = "<<"
        Me.précédente2.UseVisualStyleBackColor = False
        Me.précédente2.Visible = False
        '
        'suivante2
        '
        Me.suivante2.BackColor = System.Drawing.Color.Transparent
        Me.suivante2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.suivante2.Location = New System.Drawing.Point(333, 257)
        Me.suivante2.Name = "suivante2"
        Me.suivante2.Size = New System.Drawing.Size(24, 23)
        Me.suivante2.TabIndex = 75
        Me.suivante2.Text = ">"
        Me.suivante2.UseVisualStyleBackColor = False
        Me.suivante2.Visible = False
        '
        'arret2
        '
        Me.arret2.BackColor = System.Drawing.Color.Transparent
        Me.arret2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.arret2.Location = New System.Drawing.Point(363, 257)
        Me.arret2.Name = "arret2"
        Me.arret2.Size = New System.Drawing.Size(75, 23)
        Me.arret2.TabIndex = 76
        Me.arret2.Text = "Annuler"
        Me.arret2.UseVisualStyleBackColor = False
        Me.arret2.Visible = False
        '
        'play2
        '
        Me.play2.BackColor = System.Drawing.Color.Transparent
        Me.play2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.play2.Location = New System.Drawing.Point(222, 257)
        Me.play2.Name = "play2"
        Me.play2.Size = New System.Drawing.Size(75, 23)
        Me.play2.TabIndex = 73
        Me.play2.Text = "Lire"
        Me.play2.UseVisualStyleBackColor = False
        Me.play2.Visible = False
        '
        'Form3
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(440, 483)
        Me.Controls.Add(Me.précédente2)
        Me.Controls.Add(Me.suivante2)
        Me.Controls.Add(Me.arret2)
        Me.Controls.Add(Me.play2)
        Me.Controls.Add(Me.wmp2)
        Me.Controls.Add(Me.trackprecedent)
        Me.Controls.Add(Me.tracksuivant)
        Me.Controls.Add(Me.volume)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.sortie)
        Me.Controls.Add(Me.TrackBar2)
        Me.Controls.Add(Me.fin)
        Me.Controls.Add(Me.entree)
        Me.Controls.Add(Me.durée)
        Me.Controls.Add(Me.wmp)
        Me.Controls.Add(Me.manuel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.précédente)
        Me.Controls.Add(Me.suivante)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.duration)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.arret)
        Me.Controls.Add(Me.play)
        Me.Controls.Add(Me.reset)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(446, 507)
        Me.Name = "Form3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Changement du point d'entrée et de sortie"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.durée.ResumeLayout(False)
        Me.durée.PerformLayout()
        Me.entree.ResumeLayout(False)
        Me.entree.PerformLayout()
        Me.fin.ResumeLayout(False)
        Me.fin.PerformLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.volume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmp2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dframe As System.Windows.Forms.TextBox
    Friend WithEvents dsec As System.Windows.Forms.TextBox
    Friend WithEvents dmin As System.Windows.Forms.TextBox
    Friend WithEvents reset As System.Windows.Forms.Button
    Friend WithEvents play As System.Windows.Forms.Button
    Friend WithEvents arret As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents duration As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents suivante As System.Windows.Forms.Button
    Friend WithEvents précédente As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents dh As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents manuel As System.Windows.Forms.CheckBox
    Friend WithEvents Timerglobal As System.Windows.Forms.Timer
    Friend WithEvents wmp As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents fh As System.Windows.Forms.TextBox
    Friend WithEvents fframe As System.Windows.Forms.TextBox
    Friend WithEvents fsec As System.Windows.Forms.TextBox
    Friend WithEvents fmin As System.Windows.Forms.TextBox
    Friend WithEvents h As System.Windows.Forms.Label
    Friend WithEvents min As System.Windows.Forms.Label
    Friend WithEvents sec As System.Windows.Forms.Label
    Friend WithEvents i As System.Windows.Forms.Label
    Friend WithEvents durée As System.Windows.Forms.GroupBox
    Friend WithEvents entree As System.Windows.Forms.GroupBox
    Friend WithEvents fin As System.Windows.Forms.GroupBox
    Friend WithEvents sh As System.Windows.Forms.TextBox
    Friend WithEvents smin As System.Windows.Forms.TextBox
    Friend WithEvents ssec As System.Windows.Forms.TextBox
    Friend WithEvents sframe As System.Windows.Forms.TextBox
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents sortie As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents volume As System.Windows.Forms.TrackBar
    Friend WithEvents total4 As System.Windows.Forms.TextBox
    Friend WithEvents total3 As System.Windows.Forms.TextBox
    Friend WithEvents total2 As System.Windows.Forms.TextBox
    Friend WithEvents total1 As System.Windows.Forms.TextBox
    Friend WithEvents tracksuivant As System.Windows.Forms.Button
    Friend WithEvents trackprecedent As System.Windows.Forms.Button
    Friend WithEvents wmp2 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents précédente2 As System.Windows.Forms.Button
    Friend WithEvents suivante2 As System.Windows.Forms.Button
    Friend WithEvents arret2 As System.Windows.Forms.Button
    Friend WithEvents play2 As System.Windows.Forms.Button
End Class
