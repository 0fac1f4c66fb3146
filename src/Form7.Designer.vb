<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Me.adress = New System.Windows.Forms.TextBox
        Me.user = New System.Windows.Forms.TextBox
        Me.mdp = New System.Windows.Forms.TextBox
        Me.a = New System.Windows.Forms.Label
        Me.u = New System.Windows.Forms.Label
        Me.m = New System.Windows.Forms.Label
        Me.OK = New System.Windows.Forms.Button
        Me.sendmail = New System.Windows.Forms.CheckBox
        Me.mail = New System.Windows.Forms.TextBox
        Me.ma = New System.Windows.Forms.Label
        Me.reset = New System.Windows.Forms.Button
        Me.FTPgroup = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.FTPgroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'adress
        '
        Me.adress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.adress.Location = New System.Drawing.Point(91, 16)
        Me.adress.Name = "adress"
        Me.adress.Size = New System.Drawing.Size(140, 20)
        Me.adress.TabIndex = 1
        '
        'user
        '
        Me.user.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user.Location = New System.Drawing.Point(91, 42)
        Me.user.Name = "user"
        Me.user.Size = New System.Drawing.Size(140, 20)
        Me.user.TabIndex = 2
        '
        'mdp
        '
        Me.mdp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mdp.Location = New System.Drawing.Point(91, 68)
        Me.mdp.Name = "mdp"
        Me.mdp.Size = New System.Drawing.Size(140, 20)
        Me.mdp.TabIndex = 3
        '
        'a
        '
        Me.a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.a.ForeColor = System.Drawing.Color.White
        Me.a.Location = New System.Drawing.Point(11, 19)
        Me.a.Name = "a"
        Me.a.Size = New System.Drawing.Size(74, 13)
        Me.a.TabIndex = 3
        Me.a.Text = "Adresse FTP :"
        '
        'u
        '
        Me.u.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.u.ForeColor = System.Drawing.Color.White
        Me.u.Location = New System.Drawing.Point(26, 45)
        Me.u.Name = "u"
        Me.u.Size = New System.Drawing.Size(59, 13)
        Me.u.TabIndex = 4
        Me.u.Text = "Utilisateur :"
        '
        'm
        '
        Me.m.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m.ForeColor = System.Drawing.Color.White
        Me.m.Location = New System.Drawing.Point(8, 71)
        Me.m.Name = "m"
        Me.m.Size = New System.Drawing.Size(77, 13)
        Me.m.TabIndex = 5
        Me.m.Text = "Mot de passe :"
        '
        'OK
        '
        Me.OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK.Location = New System.Drawing.Point(82, 216)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(167, 23)
        Me.OK.TabIndex = 6
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'sendmail
        '
        Me.sendmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sendmail.ForeColor = System.Drawing.Color.White
        Me.sendmail.Location = New System.Drawing.Point(11, 94)
        Me.sendmail.Name = "sendmail"
        Me.sendmail.Size = New System.Drawing.Size(220, 17)
        Me.sendmail.TabIndex = 7
        Me.sendmail.Text = "M'envoyer un mail dès le transfert terminé"
        Me.sendmail.UseVisualStyleBackColor = True
        '
        'mail
        '
        Me.mail.Enabled = False
        Me.mail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mail.Location = New System.Drawing.Point(46, 117)
        Me.mail.Name = "mail"
        Me.mail.Size = New System.Drawing.Size(185, 20)
        Me.mail.TabIndex = 8
        '
        'ma
        '
        Me.ma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ma.ForeColor = System.Drawing.Color.White
        Me.ma.Location = New System.Drawing.Point(8, 120)
        Me.ma.Name = "ma"
        Me.ma.Size = New System.Drawing.Size(32, 13)
        Me.ma.TabIndex = 9
        Me.ma.Text = "Mail :"
        '
        'reset
        '
        Me.reset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.reset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.reset.Location = New System.Drawing.Point(12, 216)
        Me.reset.Name = "reset"
        Me.reset.Size = New System.Drawing.Size(64, 23)
        Me.reset.TabIndex = 10
        Me.reset.Text = "Reset"
        Me.reset.UseVisualStyleBackColor = True
        '
        'FTPgroup
        '
        Me.FTPgroup.Controls.Add(Me.ma)
        Me.FTPgroup.Controls.Add(Me.mail)
        Me.FTPgroup.Controls.Add(Me.adress)
        Me.FTPgroup.Controls.Add(Me.sendmail)
        Me.FTPgroup.Controls.Add(Me.user)
        Me.FTPgroup.Controls.Add(Me.mdp)
        Me.FTPgroup.Controls.Add(Me.a)
        Me.FTPgroup.Controls.Add(Me.u)
        Me.FTPgroup.Controls.Add(Me.m)
        Me.FTPgroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTPgroup.ForeColor = System.Drawing.Color.White
        Me.FTPgroup.Location = New System.Drawing.Point(12, 67)
        Me.FTPgroup.Name = "FTPgroup"
        Me.FTPgroup.Size = New System.Drawing.Size(237, 143)
        Me.FTPgroup.TabIndex = 11
        Me.FTPgroup.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.FTP
        Me.Panel1.Location = New System.Drawing.Point(-2, -2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(265, 44)
        Me.Panel1.TabIndex = 12
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Firebrick
        Me.TextBox1.Location = New System.Drawing.Point(12, 51)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(237, 13)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Form7
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(261, 248)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.FTPgroup)
        Me.Controls.Add(Me.reset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.Name = "Form7"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Envoi sur serveur FTP"
        Me.FTPgroup.ResumeLayout(False)
        Me.FTPgroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents adress As System.Windows.Forms.TextBox
    Friend WithEvents user As System.Windows.Forms.TextBox
    Friend WithEvents mdp As System.Windows.Forms.TextBox
    Friend WithEvents a As System.Windows.Forms.Label
    Friend WithEvents u As System.Windows.Forms.Label
    Friend WithEvents m As System.Windows.Forms.Label
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents sendmail As System.Windows.Forms.CheckBox
    Friend WithEvents mail As System.Windows.Forms.TextBox
    Friend WithEvents ma As System.Windows.Forms.Label
    Friend WithEvents reset As System.Windows.Forms.Button
    Friend WithEvents FTPgroup As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
