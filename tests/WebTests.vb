' Tests the web download and account features against local servers and the program's private
' members. Serve finds a free port, starts python3 on it, waits until it accepts connections, and
' Stop kills it afterwards. The reflection helpers read a non-public field or call a method by
' name. Address answers the program's Form6 through Ui.OnDialog. One test feeds dload fake
' youtube-dl lines from a shell script, and one drives Form6 directly to check the saved account
' and the chosen format.
Imports System.Reflection

''' <summary>Local servers on 127.0.0.1 for the web and FTP tests, and the program's private members.</summary>
Friend Module Local
    ''' <summary>Starts Debian's python3 with the arguments, PORT standing for a free port, and
    ''' returns once the server listens.</summary>
    Public Function Serve(arguments As String, ByRef port As Integer) As Process
        ' Binding to port 0 makes the system pick a free port. The listener is stopped at once so
        ' python3 can bind the same number.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start() : port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port : probe.Stop()
        Dim server = Process.Start(New ProcessStartInfo("/usr/bin/python3", arguments.Replace("PORT", port)) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Both outputs are read asynchronously so the server never blocks on a full pipe.
        server.BeginOutputReadLine() : server.BeginErrorReadLine()
        Dim limit = Date.Now.AddSeconds(20)
        Do
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port) : End Using
                Return server
            Catch ex As Net.Sockets.SocketException When Date.Now < limit
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Function

    Public Sub [Stop](server As Process)
        ' Waiting for exit ensures the server process and its port are gone before the next test
        ' starts.
        server.Kill() : server.WaitForExit()
    End Sub

    Public Function PrivateField(owner As Object, name As String) As Object
        ' Only instance fields of the object's runtime type are searched. A missing name gives
        ' Nothing from GetField, and the call then fails.
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    Public Function CallPrivate(owner As Object, name As String, ParamArray args As Object()) As Object
        ' Public is included, so the same helper reaches public and non-public instance methods.
        Return owner.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(owner, args)
    End Function
End Module

Public Class WebTests
    <Fact>
    Public Sub WebVideoLandsInTheDestinationUnderItsTitleConverted()
        Ui.Reset()
        Dim clip = Media.Clip("web"), port As Integer
        ' Serving the clip's folder puts clip.mp4 at the server's root address.
        Dim server = Serve($"-m http.server PORT --bind 127.0.0.1 --directory ""{Path.GetDirectoryName(clip)}""", port)
        Dim out = Path.GetDirectoryName(Media.Clip("web-out"))
        ' Passing True ticks convertwav, which is why a WAV named after the clip is expected in
        ' the destination.
        Ui.OnDialog = Function(f) Address(f, $"http://127.0.0.1:{port}/clip.mp4", True)
        Try
            Dim main = Ui.Forms.Form1
            main.Show()
            main.ComboBox1.Text = "Web vidéo"
            main.dest.Text = out
            main.demarrer.PerformClick()
            Ui.WaitFor(Function() Not main.youtube.IsBusy)
            Assert.Equal("pcm_s16le", Media.Probe(Path.Combine(out, "clip.wav"), "stream=codec_name"))
            ' The temp folder used during the download must be gone once the job ends.
            Assert.False(Directory.Exists(Path.Combine(out, "temp")))
            Assert.Equal("Téléchargement terminé !", main.boxencode.Text)
            main.Close()
        Finally
            [Stop](server)
        End Try
    End Sub

    <Fact>
    Public Sub AnInvalidAddressEndsWithUrlInvalide()
        Ui.Reset()
        ' False leaves convertwav unticked; the address alone must make the job fail.
        Ui.OnDialog = Function(f) Address(f, "pas-une-adresse", False)
        Dim main = Ui.Forms.Form1
        main.Show()
        main.ComboBox1.Text = "Web vidéo"
        main.demarrer.PerformClick()
        Ui.WaitFor(Function() Not main.youtube.IsBusy)
        Assert.Equal({"Erreur de téléchargement | URL invalide"}, Ui.Shown)
        Assert.Equal("Encodage annulé", main.boxencode.Text)
        main.Close()
    End Sub

    ''' <summary>dload() reads youtube-dl's "[download]  NN.N% of ... ETA MM:SS" lines into the bar,
    ''' the title and the time left (minutes left out when "00", "--:--" while not known).</summary>
    <Fact>
    Public Sub DloadShowsProgressAndTimeLeft()
        Ui.Reset()
        Dim main = Ui.Forms.Form1
        main.Show()
        Dim web = CType(PrivateField(main, "objweb"), Process)
        ' The program's objweb process is swapped for a shell script, so dload reads scripted
        ' lines instead of youtube-dl.
        web.StartInfo = New ProcessStartInfo("/bin/sh") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim show = Function(line As String)
                       ' printf first writes a destination line and a 3.1% line ending in a
                       ' carriage return, then the tested line; each % is doubled for printf.
                       web.StartInfo.Arguments = $"-c ""printf '[download] Destination: x.mp4\n[download]   3.1%% of 1.00MiB at Unknown B/s ETA --:--\r{line.Replace("%", "%%")}\n'; sleep 0.5"""
                       CallPrivate(main, "dload")
                       Return $"{main.ProgressBar1.Value} {main.Text} {main.tempsrestant.Text}"
                   End Function
        ' 42.7% rounds to 43 for both the bar and the title, and ETA 01:23 becomes "01min 23s".
        Assert.Equal("43 43% - Shutter Encoder (GUI Version 7.2) Temps restant :  01min 23s", show("[download]  42.7% of 1.00MiB at 10.00KiB/s ETA 01:23"))
        ' ETA 00:07 has "00" minutes, so the minutes are dropped and only "07s" remains.
        Assert.Equal("98 98% - Shutter Encoder (GUI Version 7.2) Temps restant : 07s", show("[download]  98.0% of 1.00MiB at 10.00KiB/s ETA 00:07"))
        ' With an empty line, the last progress line is the 3.1% one, whose ETA --:-- shows as
        ' "--min --s" and rounds to 3.
        Assert.Equal("3 3% - Shutter Encoder (GUI Version 7.2) Temps restant :  --min --s", show(""))
        main.Close()
    End Sub

    ''' <summary>A YouTube address opens the quality choice; the account is saved to and deleted
    ''' from account.txt, and given to youtube-dl with the chosen format.</summary>
    <Fact>
    Public Sub Form6KeepsTheAccountAndTheQualityForYouTube()
        Ui.Reset()
        Dim web = Ui.Forms.Form6
        web.Show()
        web.TextBox1.Text = "http://127.0.0.1/youtube"
        ' The quality list becomes enabled only once the address has been taken as a YouTube one.
        Ui.WaitFor(Function() web.ComboBox1.Enabled)
        web.compte.Checked = True
        web.utilisateur.Text = "alice" : web.motedepasse.Text = "secret"
        web.save.Checked = True
        ' account.txt is written in the working directory, the run folder, as "user:password".
        Assert.Equal("alice:secret", File.ReadAllText("account.txt"))
        web.delete.Checked = True
        Assert.False(File.Exists("account.txt"))
        web.utilisateur.Text = "alice" : web.motedepasse.Text = "secret"
        web.ComboBox1.Text = "720p"
        web.Button1.PerformClick()
        ' 720p maps to format "-f 22 ", and the account is passed as " -u alice -p secret".
        Assert.Equal({"-f 22 ", " -u alice -p secret", "http://127.0.0.1/youtube", "1"}, {Form6.bandwith, Form6.account, Form6.webvideo, Form6.buttonweb})
        Assert.Equal({"Compte utilisateur | Compte enregistré", "Compte utilisateur | Compte supprimé"}, Ui.Shown)
    End Sub

    ''' <summary>Fills in the program's Form6 (shown by the download worker) and presses OK.</summary>
    Friend Shared Function Address(f As Form, url As String, wav As Boolean) As Boolean
        ' Returning False for other forms leaves them for Ui to look at again on later ticks.
        If f.GetType().Name <> "Form6" Then Return False
        Dim web = CType(f, FFMPEG.Form6)
        ' Ui's watcher runs on a timer thread, so the form is filled and confirmed on its own
        ' thread.
        f.BeginInvoke(Sub()
                          web.TextBox1.Text = url
                          web.convertwav.Checked = wav
                          web.Button1.PerformClick()
                      End Sub)
        Return True
    End Function
End Class
