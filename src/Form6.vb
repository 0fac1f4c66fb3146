' Collects a web video address and download options in a dialog, then publishes them through
' shared fields that other code reads after the form closes. Load resets those fields and shows a
' grey italic placeholder address. A timer repeatedly resizes the form, enables the quality list
' only for addresses containing "youtube", and loads a saved "user:password" line from
' account.txt. Clicking the button builds the login and format option strings, sets buttonweb when
' the address was changed, and closes the form.
Imports System.IO

Public Class Form6

    ''' <summary>
    ''' Shared fields outlive the form instance, so their values stay readable after Close.
    ''' </summary>
    Public Shared webvideo As String
    Public Shared buttonweb As String
    Public Shared mp3, wav As Integer
    Public Shared account As String
    Public Shared bandwith As String
    Dim dpi As String
    Dim newsize As Integer

    Private Sub help() Handles Me.HelpButtonClicked
        ' Line feed plus carriage return serves as the line separator in the message text.
        Dim b As String = vbLf + vbCr
        MessageBox.Show("Liste sites disponibles : " + b + b + "- Youtube" + b + "- Dailymotion" + b + _
                         "- Google vidéo" + b + "- Facebook" + b + "- Yahoo" + b + "- Vimeo" + b + _
                         "- Soundcloud" + b + "- MTV" + b + "- Youku" + b + "- Arte.TV" + b + "- Flickr", _
                         "Téléchargement Web vidéo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Cursor = Cursors.Default
    End Sub

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Icon = My.Resources.icon

        convertmp3.Checked = False
        convertwav.Checked = False
        compte.Checked = False
        ' mp3 and wav are only ever set to 1 by the checkbox handlers, so this reset is what
        ' returns them to 0 for a new use of the dialog.
        mp3 = 0
        wav = 0
        webvideo = Nothing
        buttonweb = 0

        ' Button1_Click compares against this same literal to detect an untouched placeholder, so
        ' both must change together.
        TextBox1.Text = "http://www.votrevideo.com"
        TextBox1.Font = New Font("", 8.25, FontStyle.Italic)
        TextBox1.ForeColor = Color.DarkGray

        Button1.Enabled = True
        AcceptButton = Button1

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' When compte is unchecked, account keeps whatever compte_CheckedChanged last left it,
        ' which is Nothing after an uncheck.
        If compte.Checked Then
            If utilisateur.Text <> String.Empty And motedepasse.Text <> String.Empty Then
                ' The leading space lets the result be appended directly to a command line, e.g. "
                ' -u bob -p pw".
                account = " -u " + utilisateur.Text + " -p " + motedepasse.Text
            Else
                account = Nothing
            End If
        End If

        webvideo = TextBox1.Text

        ' Each label maps to a format option string with a trailing space; text matching none of
        ' these labels leaves bandwith at its previous value.
        If ComboBox1.Text = "Auto" Then
            bandwith = Nothing
        ElseIf ComboBox1.Text = "1080p" Then
            bandwith = "-f 37 "
        ElseIf ComboBox1.Text = "720p" Then
            bandwith = "-f 22 "
        ElseIf ComboBox1.Text = "480p" Then
            bandwith = "-f 35 "
        ElseIf ComboBox1.Text = "360p" Then
            bandwith = "-f 34 "
        ElseIf ComboBox1.Text = "240p" Then
            bandwith = "-f 5 "
        End If

        ' Load reset buttonweb to 0, so closing with the placeholder still in place leaves it at
        ' 0.
        If webvideo <> "http://www.votrevideo.com" Then
            buttonweb = 1
        End If

        Button1.Enabled = False

        Close()

    End Sub

    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.Click
        ' Clicking clears the placeholder and switches to the normal font and colour.
        TextBox1.Text = Nothing
        TextBox1.Font = New Font("", 8.25)
        TextBox1.ForeColor = Color.Black
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged
        TextBox1.Font = New Font("", 8.25)
        TextBox1.ForeColor = Color.Black
    End Sub

    Private Sub convertwav_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles convertwav.CheckedChanged
        ' Checking one format unchecks the other, which raises that box's CheckedChanged with
        ' Checked false, so its flag is not touched there.
        If convertwav.Checked Then
            convertmp3.Checked = False
            wav = 1
        End If
    End Sub

    Private Sub convertmp3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles convertmp3.CheckedChanged
        If convertmp3.Checked Then
            convertwav.Checked = False
            mp3 = 1
        End If
    End Sub

    ''' <summary>
    ''' Runs on every tick, so the resizing and the file read repeat for as long as the form is
    ''' open.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        motedepasse.PasswordChar = "●"c

        If TextBox1.Text.Contains("youtube") Then
            Size = MaximumSize
            ComboBox1.Enabled = True
        Else
            Size = MinimumSize
            ComboBox1.Text = "Auto"
            ComboBox1.Enabled = False
        End If

        ' A relative name, resolved against the process's current directory.
        Dim fn As String = "account.txt"
        If File.Exists(fn) Then
            delete.Enabled = True
        Else
            save.Checked = False
            save.Enabled = True
            delete.Enabled = False
        End If
        If File.Exists(fn) And compte.Checked Then
            Dim sr1 As New StreamReader(fn)
            Dim ligne As String = sr1.ReadLine
            ' Index 0 becomes the user and index 1 the password, e.g. "bob:pw" gives "bob" and
            ' "pw".
            Dim tableau() As String = ligne.Split(":"c)
            utilisateur.Text = tableau(0)
            motedepasse.Text = tableau(1)
            sr1.Close()
            ' If save was unchecked, this raises save_CheckedChanged, which rewrites the file and
            ' shows its message once; later ticks find it already checked.
            save.Checked = True
            save.Enabled = False
        End If
    End Sub

    Private Sub compte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles compte.CheckedChanged
        If compte.Checked Then
            save.Visible = True
            delete.Visible = True
            utilisateur.Visible = True
            motedepasse.Visible = True
            util.Visible = True
            mdp.Visible = True
        Else
            ' Clearing account here keeps an old login from being sent once the account option is
            ' turned off.
            account = Nothing
            save.Visible = False
            delete.Visible = False
            utilisateur.Visible = False
            motedepasse.Visible = False
            util.Visible = False
            mdp.Visible = False
        End If
    End Sub


    Private Sub save_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save.CheckedChanged
        If save.Checked Then
            delete.Checked = False
            Dim fn As String = "account.txt"
            ' Opening with only a path overwrites any existing file, writing the same
            ' "user:password" form that Timer1_Tick parses.
            Dim sw1 As New StreamWriter(fn)
            sw1.Write(utilisateur.Text & ":" & motedepasse.Text)
            sw1.Close()
            MessageBox.Show("Compte enregistré", "Compte utilisateur", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub delete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delete.CheckedChanged
        If delete.Checked Then
            ' Unchecking save here keeps the two options exclusive; on the next tick the missing
            ' file re-enables save and disables delete.
            save.Checked = False
            Dim fn As String = "account.txt"
            If File.Exists(fn) Then
                My.Computer.FileSystem.DeleteFile(fn)
                utilisateur.Text = Nothing
                motedepasse.Text = Nothing
                MessageBox.Show("Compte supprimé", "Compte utilisateur", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

End Class
