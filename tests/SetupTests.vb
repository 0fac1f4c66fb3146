''' <summary>
''' Checks the first-run setup window that the main window raises when its tools are missing. Each
''' test builds a folder holding only dangling links. It then makes that folder the working
''' directory and shows and closes the main window, while a dialog hook acts on the setup window.
''' One test points every field at the run folder's outils and presses every button, then expects
''' the links to resolve. The other test closes the window at once and expects a single warning.
''' </summary>
Public Class SetupTests
    ''' <summary>A run folder whose tools are missing, as after a fresh install: only the links at
    ''' FOLDER/name are there, pointing at the missing files.</summary>
    Private Shared Function EmptyRunFolder() As String
        ' cp -P copies the links themselves, and --parents keeps their relative paths. Links under
        ' outils and at the top level are skipped, so every copied link points at a file that is
        ' absent.
        Dim folder = Media.NewFolder("setup")
        Process.Start(New ProcessStartInfo("/bin/sh", $"-c ""cp -P --parents $(find . -mindepth 2 -type l ! -path './outils/*') '{folder}'""") With {.UseShellExecute = False}).WaitForExit()
        Return folder
    End Function

    Private Shared Sub OpenMainWindowIn(folder As String, setup As Action(Of FFMPEG.demarrage))
        Dim runFolder = Environment.CurrentDirectory
        ' The hook claims only the setup window. BeginInvoke defers the setup action to that
        ' window's own thread, after its message loop runs, and returning True keeps Ui from
        ' handling it twice.
        Ui.OnDialog = Function(f)
                          If f.GetType().Name <> "demarrage" Then Return False
                          f.BeginInvoke(Sub() setup(CType(f, FFMPEG.demarrage)))
                          Return True
                      End Function
        Try
            ' The program looks for its tools relative to the working directory. Finally restores
            ' the run folder, which the other tests rely on.
            Environment.CurrentDirectory = folder
            Ui.Forms.Form1.Show()
            Ui.Forms.Form1.Close()
        Finally
            Environment.CurrentDirectory = runFolder
        End Try
    End Sub

    <Fact>
    Public Sub SetupWindowCopiesTheToolsAndClosesItself()
        Ui.Reset()
        Dim folder = EmptyRunFolder()
        ' The outils folder of the run folder holds the files that the links are meant to reach.
        Dim tools = Path.Combine(Environment.CurrentDirectory, "outils")
        OpenMainWindowIn(folder, Sub(setup)
                                     For Each box In {setup.TFFMPEG, setup.THANDBRAKE, setup.TMEDIA, setup.TR128, setup.TYOUTUBE, setup.TCDBURNER, setup.TCDRTOOLS, setup.TDVD}
                                         box.Text = tools
                                     Next
                                     For Each ok In {setup.BFFMPEG, setup.BHANDBRAKE, setup.BMEDIA, setup.BR128, setup.BYOUTUBE, setup.BCDBURNER, setup.BCDRTOOLS, setup.BDVD}
                                         ok.PerformClick()
                                     Next
                                 End Sub)
        Assert.Empty(Ui.Shown)
        Assert.True(File.Exists(Path.Combine(folder, "r128/r128gain-tools/sox.exe")))
        ' Running the copied ffmpeg with -version proves the tool is really usable after setup.
        Dim ffmpeg = Process.Start(New ProcessStartInfo(Path.Combine(folder, "FFMPEG/ffmpeg.exe"), "-version") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.StartsWith("ffmpeg version", ffmpeg.StandardOutput.ReadLine())
    End Sub

    <Fact>
    Public Sub ClosingTheSetupWindowWithToolsMissingWarns()
        Ui.Reset()
        OpenMainWindowIn(EmptyRunFolder(), Sub(setup) setup.Close())
        Assert.Equal({"Vous n'avez pas fini d'installer tous les logiciels requis | Toutes les fonctions ne sont pas disponibles !"}, Ui.Shown)
    End Sub
End Class
