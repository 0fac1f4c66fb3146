Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports System.Net
Imports System.Net.Mail


Namespace My
    
    Partial Friend Class MyApplication

        Private Property Cursor As Cursor

        Private Sub MyApplication_UnhandledException(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim result As DialogResult = MessageBox.Show(e.Exception.Message & vbCrLf & vbCrLf & "Envoyer l'erreur au développeur ?", "Erreur générale", MessageBoxButtons.YesNo, MessageBoxIcon.Hand)
            If result = DialogResult.Yes Then
                Cursor = Cursors.WaitCursor
                Try
                    Dim mail As MailMessage
                    Dim smtp As New SmtpClient()
                    mail = New MailMessage()
                    smtp.Credentials = New NetworkCredential("sender@mail.example", "SMTP_PASSWORD_PLACEHOLDER")
                    smtp.Port = 587
                    smtp.EnableSsl = True
                    smtp.Host = "smtp.gmail.com"
                    mail = New MailMessage()
                    mail.From = New MailAddress("sender@mail.example")
                    mail.To.Add("developer@mail.example")
                    mail.Subject = "Erreur Shutter Encoder"
                    mail.Body = e.Exception.Message
                    smtp.Send(mail)
                    MessageBox.Show("Mail envoyé !", "Shutter Encoder", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Catch ex As Exception
                    MessageBox.Show("Mail NON envoyé !", "Shutter Encoder", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End Try
            End If
            Cursor = Cursors.Default
            e.ExitApplication = False
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.FFMPEG.Form1
        End Sub
    End Class
End Namespace
