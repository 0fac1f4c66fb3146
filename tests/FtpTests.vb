''' <summary>Debian's pyftpdlib on 127.0.0.1 serves a fresh folder holding "videos", for the user
''' alice (password secret).</summary>
Public Class FtpTests
    ''' <summary>
    ''' Sets root to a "videos" folder inside the fresh folder that Media.Clip makes, so each call
    ''' gets its own root, and serves that folder's parent, so the server path "/videos" is root
    ''' itself; port is filled in by Serve.
    ''' </summary>
    Private Function Ftp(ByRef root As String, ByRef port As Integer, Optional bytesPerSecond As Integer = 0) As Process
        root = Path.Combine(Path.GetDirectoryName(Media.Clip("ftp-root")), "videos")
        Directory.CreateDirectory(root)
        ' Zero means no throttling and runs the stock module with write access; otherwise the
        ' inline script gets the port, the served folder and the read limit as sys.argv 1 to 3.
        If bytesPerSecond = 0 Then Return Serve($"-m pyftpdlib -i 127.0.0.1 -p PORT -w -u alice -P secret -d ""{Path.GetDirectoryName(root)}""", port)
        ' The same server with pyftpdlib's own throttled data channel, so that an upload lasts.
        Return Serve("-c ""import sys; from pyftpdlib import authorizers, handlers, servers; a = authorizers.DummyAuthorizer(); " &
                     "a.add_user('alice', 'secret', sys.argv[2], perm='elradfmw'); handlers.ThrottledDTPHandler.read_limit = int(sys.argv[3]); " &
                     "handlers.FTPHandler.authorizer = a; handlers.FTPHandler.dtp_handler = handlers.ThrottledDTPHandler; " &
                     $"servers.FTPServer(('127.0.0.1', int(sys.argv[1])), handlers.FTPHandler).serve_forever()"" PORT ""{Path.GetDirectoryName(root)}"" {bytesPerSecond}", port)
    End Function

    <Fact>
    Public Sub ServerSettingsTestTheConnectionKeepTheServerAndReset()
        Ui.Reset()
        Dim root As String = Nothing, port As Integer
        ' Only the port is used here; root stays unread because this test uploads nothing.
        Dim server = Ftp(root, port)
        Try
            Dim settings = Ui.Forms.Form7
            settings.Show()
            settings.adress.Text = $"127.0.0.1:{port}/videos"
            settings.user.Text = "alice" : settings.mdp.Text = "secret"
            ' OK tries the connection and keeps the server in Form7's Shared fields only when it
            ' succeeds.
            settings.OK.PerformClick()
            Assert.Equal("Connexion établie !", settings.TextBox1.Text)
            Assert.Equal({$"ftp://127.0.0.1:{port}/videos", "alice", "secret"}, {Form7.FTP, Form7.FTPuser, Form7.FTPpass})
            Assert.False(settings.OK.Enabled)
            settings.reset.PerformClick()
            Assert.Equal({Nothing, Nothing, Nothing}, {Form7.FTP, Form7.FTPuser, Form7.FTPpass})
            Assert.True(settings.OK.Enabled)
            settings.Close()
        Finally
            ' Stopping the server in Finally keeps its process from outliving a failed assert.
            [Stop](server)
        End Try
    End Sub

    ''' <summary>A wrong password, then a missing folder: each has its message, nothing is kept.</summary>
    <Fact>
    Public Sub ServerSettingsTellAWrongPasswordFromAWrongPath()
        Ui.Reset()
        Dim root As String = Nothing, port As Integer
        Dim server = Ftp(root, port)
        Try
            Dim settings = Ui.Forms.Form7
            settings.Show()
            settings.adress.Text = $"127.0.0.1:{port}/videos"
            settings.user.Text = "alice" : settings.mdp.Text = "wrong"
            ' The first attempt fails at login, so it must raise the credentials message.
            settings.OK.PerformClick()
            settings.adress.Text = $"127.0.0.1:{port}/nowhere"
            settings.mdp.Text = "secret"
            ' The second attempt logs in but names a missing folder, which must raise the path
            ' message.
            settings.OK.PerformClick()
            ' Ui.Shown keeps the messages in order, so this also checks that each failure got its
            ' own message.
            Assert.Equal({"Problème de connexion au serveur | Vérifiez votre adresse ainsi que vos identifiants",
                          "Problème de connexion au serveur | Chemin d'accès invalide ou répertoire inexistant"}, Ui.Shown)
            Assert.Equal("Connexion refusée", settings.TextBox1.Text)
            ' Neither failed attempt may keep a server: FTP stays Nothing.
            Assert.Null(Form7.FTP)
            settings.Close()
        Finally
            [Stop](server)
        End Try
    End Sub

    ''' <summary>With a server kept, a job (Web vidéo) waits for its result's upload before it ends,
    ''' then shows its destination again; "Envoyer" sends the selected listed files.</summary>
    <Fact>
    Public Sub JobsAndEnvoyerUploadToTheKeptServer()
        Ui.Reset()
        Dim root As String = Nothing, port As Integer, webPort As Integer
        Dim server = Ftp(root, port)
        Dim clip = Media.Clip("upload"), out = Path.GetDirectoryName(Media.Clip("upload-out"))
        ' A local HTTP server serves the clip's folder so that the "Web vidéo" job downloads
        ' clip.mp4 from it.
        Dim web = Serve($"-m http.server PORT --bind 127.0.0.1 --directory ""{Path.GetDirectoryName(clip)}""", webPort)
        ' Every text boxencode takes is collected, because the upload status is replaced before
        ' the job ends and a single read afterwards would miss it.
        Dim texts As New Collections.Concurrent.ConcurrentQueue(Of String)
        Ui.OnDialog = Function(f) WebTests.Address(f, $"http://127.0.0.1:{webPort}/clip.mp4", False)
        ' The kept server is set straight in Form7's Shared fields, the same values the settings
        ' test finds after OK.
        Form7.FTP = $"ftp://127.0.0.1:{port}/videos" : Form7.FTPuser = "alice" : Form7.FTPpass = "secret"
        Try
            Dim main = Ui.Forms.Form1
            main.Show()
            AddHandler main.boxencode.TextChanged, Sub() texts.Enqueue(main.boxencode.Text)
            main.ComboBox1.Text = "Web vidéo"
            main.dest.Text = out
            main.demarrer.PerformClick()
            Ui.WaitFor(Function() Not main.youtube.IsBusy)
            ' The upload must be byte for byte the clip the HTTP server gave out.
            Assert.Equal(File.ReadAllBytes(clip), File.ReadAllBytes(Path.Combine(root, "clip.mp4")))
            Assert.Contains("Envoi terminé !", texts)
            Assert.Equal(out, main.dest.Text)
            File.WriteAllText(Path.Combine(out, "notes.txt"), "notes")
            main.ListBox1.Items.Add(Path.Combine(out, "notes.txt"))
            ' "Envoyer" sends only selected items, so the listed file is selected first.
            main.ListBox1.SelectedIndex = 0
            main.Eserver.PerformClick()
            Ui.WaitFor(Function() Not main.directupload.IsBusy)
            Assert.Equal("notes", File.ReadAllText(Path.Combine(root, "notes.txt")))
            Assert.Equal("Envoi sur serveur FTP terminé !", main.boxencode.Text)
            main.Close()
        Finally
            ' FTP is cleared so that later tests' jobs upload nothing.
            Form7.FTP = Nothing
            [Stop](server) : [Stop](web)
        End Try
    End Sub

    ''' <summary>"Annuler" during an upload (the server reads 256 KiB/s) stops it and deletes the
    ''' partial file on the server.</summary>
    <Fact>
    Public Sub CancelDuringAnUploadDeletesThePartialFile()
        Ui.Reset()
        Dim root As String = Nothing, port As Integer
        ' 262144 bytes/s is 256 KiB/s.
        Dim server = Ftp(root, port, 262144)
        Dim big = Path.Combine(Path.GetDirectoryName(Media.Clip("upload-cancel")), "big.mov")
        ' 32 MiB at 256 KiB/s takes about 128 s to upload, so the cancel below lands long before
        ' the upload ends.
        Using f = File.Create(big) : f.SetLength(32 * 1024 * 1024) : End Using
        Form7.FTP = $"ftp://127.0.0.1:{port}/videos" : Form7.FTPuser = "alice" : Form7.FTPpass = "secret"
        Try
            Dim main = Ui.Forms.Form1
            main.Show()
            main.ListBox1.Items.Add(big)
            main.ListBox1.SelectedIndex = 0
            main.Eserver.PerformClick()
            ' Waiting for the status naming the file ensures the upload is running before
            ' "Annuler" is clicked.
            Ui.WaitFor(Function() main.boxencode.Text = "Envoi en cours : big.mov")
            main.cancel.PerformClick()
            Ui.WaitFor(Function() Not main.directupload.IsBusy)
            Assert.Equal({"Arrêt du processus | Êtes-vous sûr ?"}, Ui.Shown)
            ' The partial file must be gone from the server, not just the upload stopped.
            Assert.False(File.Exists(Path.Combine(root, "big.mov")))
            Assert.Equal("Envoi annulé", main.boxencode.Text)
            main.Close()
        Finally
            Form7.FTP = Nothing
            ' The 32 MiB file is deleted even when an assert fails.
            File.Delete(big)
            [Stop](server)
        End Try
    End Sub
End Class
