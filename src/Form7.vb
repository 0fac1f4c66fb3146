' A dialog that collects an FTP address, credentials and an optional mail address, then tests them
' with a directory listing. It passes the accepted values to other code through shared fields. On
' load the shared values prefill the boxes and are then cleared. They are set again only when OK
' gets a successful listing, and reset clears them.
Imports System.Net
Imports System.IO
Public Class Form7
    Public Shared FTP, FTPuser, FTPpass, FTPmail, FTPsave As String

    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.icon

        If FTP <> Nothing Then adress.Text = FTP.Replace("ftp://", "")
        user.Text = FTPuser
        mdp.Text = FTPpass
        If FTPmail <> Nothing Then
            mail.Text = FTPmail
            sendmail.Checked = True
        End If
        TextBox1.Text = Nothing
        ' Closing without a successful test therefore leaves every shared value empty.
        FTP = Nothing
        FTPuser = Nothing
        FTPpass = Nothing
        FTPmail = Nothing
        Me.AcceptButton = OK
    End Sub

    Private Sub help() Handles Me.HelpButtonClicked
        Dim s As String = Chr(10) & Chr(13)

        MessageBox.Show("Non disponible avec les fonctions suivantes : " & s & s & "- DVD" & s & "- CD RIP", "Envoi sur serveur FTP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If adress.Text <> Nothing Then
            TextBox1.Text = "Test de connexion..."
            Dim s As String = "ftp://" & adress.Text.Replace("ftp://", "")
            Dim request As FtpWebRequest = WebRequest.Create(s)
            request.Credentials = New NetworkCredential(user.Text, mdp.Text)
            request.Method = WebRequestMethods.Ftp.ListDirectory
            Me.Cursor = Cursors.WaitCursor
            Try
                ' GetResponse sends the listing request and throws WebException if it fails, so
                ' the shared fields below are written only on success.
                Using response As FtpWebResponse = request.GetResponse
                    FTP = s
                    FTPuser = user.Text
                    FTPpass = mdp.Text
                    ' Otherwise FTPmail stays empty, as cleared at load or reset.
                    If sendmail.Checked = True And mail.Text <> Nothing Then FTPmail = mail.Text

                    ' The inputs stay locked until reset, so the shown values match the stored
                    ' ones.
                    user.Enabled = False
                    mdp.Enabled = False
                    adress.Enabled = False
                    mail.Enabled = False
                    sendmail.Enabled = False
                    OK.Enabled = False
                    TextBox1.Text = "Connexion établie !"
                End Using
            Catch ex As WebException
                Dim r As WebException = ex
                ' The response is Nothing when no FTP reply arrived, for example when the host
                ' cannot be reached.
                Dim response As FtpWebResponse = DirectCast(r.Response, FtpWebResponse)
                If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then

                    'Erreur 550 : chemin d'access invalide ou dossier inexistant

                    FTP = Nothing
                    MessageBox.Show("Chemin d'accès invalide ou répertoire inexistant", "Problème de connexion au serveur", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

                ' Excluding status 550 here means only one error message appears per failure.
                If OK.Enabled = True And (response Is Nothing OrElse response.StatusCode <> FtpStatusCode.ActionNotTakenFileUnavailable) Then
                    FTP = Nothing
                    MessageBox.Show("Vérifiez votre adresse ainsi que vos identifiants", "Problème de connexion au serveur", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                TextBox1.Text = "Connexion refusée"

            End Try
        Else
            ' With an empty address, no request is sent and FTP is cleared.
            TextBox1.Text = Nothing
            FTP = Nothing
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reset.Click
        FTP = Nothing
        FTPuser = Nothing
        FTPpass = Nothing
        FTPmail = Nothing
        user.Enabled = True
        mdp.Enabled = True
        adress.Enabled = True
        sendmail.Enabled = True
        If sendmail.Checked = False Then mail.Text = Nothing
        OK.Enabled = True
        TextBox1.Text = Nothing
    End Sub

    Private Sub sendmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sendmail.CheckedChanged
        If sendmail.Checked = True Then
            mail.Enabled = True
        Else
            ' Unchecking clears the text, so an unchecked box never puts an address into FTPmail.
            mail.Text = Nothing
            mail.Enabled = False
        End If
    End Sub

End Class
