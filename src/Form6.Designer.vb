<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form6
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.convertmp3 = New System.Windows.Forms.CheckBox()
        Me.convertwav = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.compte = New System.Windows.Forms.CheckBox()
        Me.utilisateur = New System.Windows.Forms.TextBox()
        Me.motedepasse = New System.Windows.Forms.TextBox()
        Me.mdp = New System.Windows.Forms.Label()
        Me.user = New System.Windows.Forms.GroupBox()
        Me.delete = New System.Windows.Forms.CheckBox()
        Me.save = New System.Windows.Forms.CheckBox()
        Me.util = New System.Windows.Forms.Label()
        Me.adress = New System.Windows.Forms.GroupBox()
        Me.user.SuspendLayout()
        Me.adress.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(317, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(58, 21)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(253, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "URL :"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackgroundImage = My.Resources.Resources.download
        Me.Panel1.Location = New System.Drawing.Point(-6, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(410, 51)
        Me.Panel1.TabIndex = 3
        '
        'convertmp3
        '
        Me.convertmp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.convertmp3.ForeColor = System.Drawing.Color.White
        Me.convertmp3.Location = New System.Drawing.Point(118, 49)
        Me.convertmp3.Name = "convertmp3"
        Me.convertmp3.Size = New System.Drawing.Size(108, 17)
        Me.convertmp3.TabIndex = 4
        Me.convertmp3.Text = "Convertir en MP3"
        Me.convertmp3.UseVisualStyleBackColor = True
        '
        'convertwav
        '
        Me.convertwav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.convertwav.ForeColor = System.Drawing.Color.White
        Me.convertwav.Location = New System.Drawing.Point(232, 49)
        Me.convertwav.Name = "convertwav"
        Me.convertwav.Size = New System.Drawing.Size(111, 17)
        Me.convertwav.TabIndex = 5
        Me.convertwav.Text = "Convertir en WAV"
        Me.convertwav.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Auto", "1080p", "720p", "480p", "360p", "240p"})
        Me.ComboBox1.Location = New System.Drawing.Point(58, 45)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(54, 21)
        Me.ComboBox1.TabIndex = 6
        Me.ComboBox1.Text = "Auto"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Qualité :"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'compte
        '
        Me.compte.AutoSize = True
        Me.compte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.compte.ForeColor = System.Drawing.Color.White
        Me.compte.Location = New System.Drawing.Point(75, 19)
        Me.compte.Name = "compte"
        Me.compte.Size = New System.Drawing.Size(59, 17)
        Me.compte.TabIndex = 8
        Me.compte.Text = "Activer"
        Me.compte.UseVisualStyleBackColor = True
        '
        'utilisateur
        '
        Me.utilisateur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.utilisateur.Location = New System.Drawing.Point(106, 42)
        Me.utilisateur.Name = "utilisateur"
        Me.utilisateur.Size = New System.Drawing.Size(266, 20)
        Me.utilisateur.TabIndex = 9
        Me.utilisateur.Visible = False
        '
        'motedepasse
        '
        Me.motedepasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.motedepasse.Location = New System.Drawing.Point(106, 68)
        Me.motedepasse.Name = "motedepasse"
        Me.motedepasse.Size = New System.Drawing.Size(266, 20)
        Me.motedepasse.TabIndex = 10
        Me.motedepasse.Visible = False
        '
        'mdp
        '
        Me.mdp.AutoSize = True
        Me.mdp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mdp.ForeColor = System.Drawing.Color.White
        Me.mdp.Location = New System.Drawing.Point(15, 71)
        Me.mdp.Name = "mdp"
        Me.mdp.Size = New System.Drawing.Size(77, 13)
        Me.mdp.TabIndex = 11
        Me.mdp.Text = "Mot de passe :"
        Me.mdp.Visible = False
        '
        'user
        '
        Me.user.Controls.Add(Me.delete)
        Me.user.Controls.Add(Me.save)
        Me.user.Controls.Add(Me.util)
        Me.user.Controls.Add(Me.motedepasse)
        Me.user.Controls.Add(Me.compte)
        Me.user.Controls.Add(Me.utilisateur)
        Me.user.Controls.Add(Me.mdp)
        Me.user.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.user.ForeColor = System.Drawing.Color.White
        Me.user.Location = New System.Drawing.Point(12, 141)
        Me.user.Name = "user"
        Me.user.Size = New System.Drawing.Size(380, 98)
        Me.user.TabIndex = 12
        Me.user.TabStop = False
        Me.user.Text = "Compte utilisateur"
        '
        'delete
        '
        Me.delete.AutoSize = True
        Me.delete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.delete.Location = New System.Drawing.Point(251, 19)
        Me.delete.Name = "delete"
        Me.delete.Size = New System.Drawing.Size(60, 17)
        Me.delete.TabIndex = 14
        Me.delete.Text = "Effacer"
        Me.delete.UseVisualStyleBackColor = True
        Me.delete.Visible = False
        '
        'save
        '
        Me.save.AutoSize = True
        Me.save.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.save.Location = New System.Drawing.Point(149, 19)
        Me.save.Name = "save"
        Me.save.Size = New System.Drawing.Size(87, 17)
        Me.save.TabIndex = 13
        Me.save.Text = "Sauvegarder"
        Me.save.UseVisualStyleBackColor = True
        Me.save.Visible = False
        '
        'util
        '
        Me.util.AutoSize = True
        Me.util.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.util.ForeColor = System.Drawing.Color.White
        Me.util.Location = New System.Drawing.Point(33, 45)
        Me.util.Name = "util"
        Me.util.Size = New System.Drawing.Size(59, 13)
        Me.util.TabIndex = 12
        Me.util.Text = "Utilisateur :"
        Me.util.Visible = False
        '
        'adress
        '
        Me.adress.Controls.Add(Me.Button1)
        Me.adress.Controls.Add(Me.TextBox1)
        Me.adress.Controls.Add(Me.Label2)
        Me.adress.Controls.Add(Me.Label1)
        Me.adress.Controls.Add(Me.ComboBox1)
        Me.adress.Controls.Add(Me.convertmp3)
        Me.adress.Controls.Add(Me.convertwav)
        Me.adress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.adress.ForeColor = System.Drawing.Color.White
        Me.adress.Location = New System.Drawing.Point(12, 57)
        Me.adress.Name = "adress"
        Me.adress.Size = New System.Drawing.Size(380, 78)
        Me.adress.TabIndex = 13
        Me.adress.TabStop = False
        Me.adress.Text = "Adresse de la vidéo"
        '
        'Form6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(404, 143)
        Me.Controls.Add(Me.adress)
        Me.Controls.Add(Me.user)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(410, 271)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(410, 167)
        Me.Name = "Form6"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "URL de la vidéo"
        Me.TopMost = True
        Me.user.ResumeLayout(False)
        Me.user.PerformLayout()
        Me.adress.ResumeLayout(False)
        Me.adress.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents convertmp3 As System.Windows.Forms.CheckBox
    Friend WithEvents convertwav As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents compte As System.Windows.Forms.CheckBox
    Friend WithEvents utilisateur As System.Windows.Forms.TextBox
    Friend WithEvents motedepasse As System.Windows.Forms.TextBox
    Friend WithEvents mdp As System.Windows.Forms.Label
    Friend WithEvents user As System.Windows.Forms.GroupBox
    Friend WithEvents util As System.Windows.Forms.Label
    Friend WithEvents adress As System.Windows.Forms.GroupBox
    Friend WithEvents delete As System.Windows.Forms.CheckBox
    Friend WithEvents save As System.Windows.Forms.CheckBox
End Class
