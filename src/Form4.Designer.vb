<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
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
        Me.reset4 = New System.Windows.Forms.Button()
        Me.calcul = New System.Windows.Forms.GroupBox()
        Me.tb = New System.Windows.Forms.Button()
        Me.tv = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.sec = New System.Windows.Forms.TextBox()
        Me.min = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.t = New System.Windows.Forms.TextBox()
        Me.v = New System.Windows.Forms.TextBox()
        Me.a = New System.Windows.Forms.TextBox()
        Me.h = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.calcul.SuspendLayout()
        Me.SuspendLayout()
        '
        'reset4
        '
        Me.reset4.BackColor = System.Drawing.Color.Transparent
        Me.reset4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.reset4.Location = New System.Drawing.Point(5, 189)
        Me.reset4.Name = "reset4"
        Me.reset4.Size = New System.Drawing.Size(235, 22)
        Me.reset4.TabIndex = 10
        Me.reset4.Text = "Reset"
        Me.reset4.UseVisualStyleBackColor = False
        '
        'calcul
        '
        Me.calcul.Controls.Add(Me.tb)
        Me.calcul.Controls.Add(Me.tv)
        Me.calcul.Controls.Add(Me.Label17)
        Me.calcul.Controls.Add(Me.Label16)
        Me.calcul.Controls.Add(Me.Label15)
        Me.calcul.Controls.Add(Me.sec)
        Me.calcul.Controls.Add(Me.min)
        Me.calcul.Controls.Add(Me.Label14)
        Me.calcul.Controls.Add(Me.Label13)
        Me.calcul.Controls.Add(Me.Label12)
        Me.calcul.Controls.Add(Me.Label11)
        Me.calcul.Controls.Add(Me.Label10)
        Me.calcul.Controls.Add(Me.Label8)
        Me.calcul.Controls.Add(Me.Label9)
        Me.calcul.Controls.Add(Me.t)
        Me.calcul.Controls.Add(Me.v)
        Me.calcul.Controls.Add(Me.a)
        Me.calcul.Controls.Add(Me.h)
        Me.calcul.Location = New System.Drawing.Point(5, 58)
        Me.calcul.Name = "calcul"
        Me.calcul.Size = New System.Drawing.Size(235, 125)
        Me.calcul.TabIndex = 9
        Me.calcul.TabStop = False
        '
        'tb
        '
        Me.tb.BackColor = System.Drawing.Color.Transparent
        Me.tb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.tb.Location = New System.Drawing.Point(186, 96)
        Me.tb.Name = "tb"
        Me.tb.Size = New System.Drawing.Size(42, 20)
        Me.tb.TabIndex = 8
        Me.tb.Text = "?"
        Me.tb.UseVisualStyleBackColor = False
        '
        'tv
        '
        Me.tv.BackColor = System.Drawing.Color.Transparent
        Me.tv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.tv.Location = New System.Drawing.Point(186, 70)
        Me.tv.Name = "tv"
        Me.tv.Size = New System.Drawing.Size(42, 20)
        Me.tv.TabIndex = 6
        Me.tv.Text = "?"
        Me.tv.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(171, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 13)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "sec"
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(129, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 13)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "min"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(95, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "h"
        '
        'sec
        '
        Me.sec.Location = New System.Drawing.Point(153, 18)
        Me.sec.MaxLength = 3
        Me.sec.Name = "sec"
        Me.sec.Size = New System.Drawing.Size(18, 20)
        Me.sec.TabIndex = 2
        Me.sec.Text = "30"
        Me.sec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'min
        '
        Me.min.Location = New System.Drawing.Point(109, 18)
        Me.min.MaxLength = 2
        Me.min.Name = "min"
        Me.min.Size = New System.Drawing.Size(19, 20)
        Me.min.TabIndex = 1
        Me.min.Text = "26"
        Me.min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(157, 100)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Mo"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(156, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "kb/s"
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(156, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 11
        Me.Label12.Text = "kb/s"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(36, 99)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Taille :"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(32, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Durée :"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(6, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Débit Audio :"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(6, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Débit Vidéo :"
        '
        't
        '
        Me.t.Location = New System.Drawing.Point(82, 96)
        Me.t.Name = "t"
        Me.t.Size = New System.Drawing.Size(74, 20)
        Me.t.TabIndex = 5
        Me.t.Text = "2000"
        Me.t.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'v
        '
        Me.v.Location = New System.Drawing.Point(82, 70)
        Me.v.Name = "v"
        Me.v.Size = New System.Drawing.Size(74, 20)
        Me.v.TabIndex = 4
        Me.v.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'a
        '
        Me.a.Location = New System.Drawing.Point(82, 44)
        Me.a.Name = "a"
        Me.a.Size = New System.Drawing.Size(74, 20)
        Me.a.TabIndex = 3
        Me.a.Text = "320"
        Me.a.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'h
        '
        Me.h.Location = New System.Drawing.Point(82, 18)
        Me.h.MaxLength = 1
        Me.h.Name = "h"
        Me.h.Size = New System.Drawing.Size(13, 20)
        Me.h.TabIndex = 0
        Me.h.Text = "0"
        Me.h.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackgroundImage = My.Resources.Resources.calc
        Me.Panel1.Location = New System.Drawing.Point(-4, -6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 44)
        Me.Panel1.TabIndex = 11
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Firebrick
        Me.TextBox1.Location = New System.Drawing.Point(5, 44)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(235, 13)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(245, 215)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.reset4)
        Me.Controls.Add(Me.calcul)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calcul débit/taille"
        Me.TopMost = True
        Me.calcul.ResumeLayout(False)
        Me.calcul.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents reset4 As System.Windows.Forms.Button
    Friend WithEvents calcul As System.Windows.Forms.GroupBox
    Friend WithEvents tb As System.Windows.Forms.Button
    Friend WithEvents tv As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents sec As System.Windows.Forms.TextBox
    Friend WithEvents min As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents t As System.Windows.Forms.TextBox
    Friend WithEvents v As System.Windows.Forms.TextBox
    Friend WithEvents a As System.Windows.Forms.TextBox
    Friend WithEvents h As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
