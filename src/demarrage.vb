' Lets the user point at a folder holding each external tool's files, then copies the required
' executables and libraries by file name into fixed folders under the current working directory:
' FFMPEG, HandBrake, cdda2wav, cdburner, youtubedl, r128, mediainfo and dvdauthor. Each P*_Click
' fills its T* text box with a chosen folder, and the matching B*_Click passes that text to
' GetDirectories, which walks the tree and copies what it recognises. Each B*_Click then checks
' that group's target files and disables its G* control on success. Timer1_Tick repeats every
' check, disables finished groups and closes the form once all files exist, and the FormClosed
' handler warns if any are still missing. The same list of relative paths is repeated in the copy
' rules and in every check, so adding a required file means editing all of them.
Imports System
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem
''' <summary>
''' Declares no fields: all progress is read back from the files on disk and kept in the Enabled
''' state of the G* controls, so the handlers can run in any order and each one re-reads the file
''' system.
''' </summary>
Public Class demarrage

    ''' <summary>
    ''' Load only sets the window icon from the project resources; the file checks and disabling of
    ''' finished groups happen on Timer1_Tick.
    ''' </summary>
    Private Sub LOAD_load() Handles MyBase.Load
        Me.Icon = My.Resources.icon
    End Sub

    ''' <summary>
    ''' Runs after the form has closed, whether the user closed it or Timer1_Tick did; the Then
    ''' branch is empty, so the warning appears only when at least one of the 24 files is absent.
    ''' </summary>
    Private Sub LOAD_close() Handles MyBase.FormClosed
        ' Paths are relative, so File.Exists resolves them against the process's current working
        ' directory; And (not AndAlso) evaluates every File.Exists call even after one returns
        ' False.
        If File.Exists("FFMPEG\ffmpeg.exe") And _
        File.Exists("FFMPEG\ffprobe.exe") And _
        File.Exists("HandBrake\HandBrakeCLI.exe") And _
        File.Exists("cdda2wav\cdda2wav.exe") And _
        File.Exists("cdda2wav\cygwin1.dll") And _
        File.Exists("cdburner\cdbxpcmd.exe") And _
        File.Exists("cdburner\cdbxpcmd.exe.manifest") And _
        File.Exists("cdburner\CsLib.dll") And _
        File.Exists("cdburner\Interop.RocketDivision.StarBurnX.dll") And _
        File.Exists("cdburner\Native.CsLib.manifest") And _
        File.Exists("cdburner\StarBurn.dll") And _
        File.Exists("cdburner\StarBurnX15.dll") And _
        File.Exists("youtubedl\youtube-dl.exe") And _
        File.Exists("r128\r128gain.exe") And _
        File.Exists("r128\r128gain-tools\libsox-2.dll") And _
        File.Exists("r128\r128gain-tools\sox.exe") And _
        File.Exists("mediainfo\MediaInfo.exe") And _
        File.Exists("mediainfo\MediaInfo.dll") And _
        File.Exists("dvdauthor\dvdauthor.exe") And _
        File.Exists("dvdauthor\cyggcc_s-1.dll") And _
        File.Exists("dvdauthor\cygz.dll") And _
        File.Exists("dvdauthor\cygwin1.dll") And _
        File.Exists("dvdauthor\cygiconv-2.dll") And _
        File.Exists("dvdauthor\cygxml2-2.dll") _
        Then
        Else
            MessageBox.Show("Toutes les fonctions ne sont pas disponibles !", "Vous n'avez pas fini d'installer tous les logiciels requis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens a folder picker rooted at the desktop; OK stores the chosen path in TFFMPEG, and
    ''' cancel sets the box to Nothing, which makes GetDirectories return at once when BFFMPEG is
    ''' clicked.
    ''' </summary>
    Private Sub PFFMPEG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PFFMPEG.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de FFMPEG"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TFFMPEG.Text = Root.SelectedPath
        Else
            TFFMPEG.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling THANDBRAKE for BHANDBRAKE_Click; cancelling clears any earlier
    ''' choice.
    ''' </summary>
    Private Sub PHANDBRAKE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PHANDBRAKE.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de HandBrake"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            THANDBRAKE.Text = Root.SelectedPath
        Else
            THANDBRAKE.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling TMEDIA, which BMEDIA_Click reads.
    ''' </summary>
    Private Sub PMEDIA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PMEDIA.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de Mediainfo"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TMEDIA.Text = Root.SelectedPath
        Else
            TMEDIA.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling TR128, which BR128_Click reads.
    ''' </summary>
    Private Sub PR128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR128.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de r128gain"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TR128.Text = Root.SelectedPath
        Else
            TR128.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling TYOUTUBE, which BYOUTUBE_Click reads.
    ''' </summary>
    Private Sub PYOUTUBE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PYOUTUBE.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de youtube-dl"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TYOUTUBE.Text = Root.SelectedPath
        Else
            TYOUTUBE.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling TCDBURNER, which BCDBURNER_Click reads.
    ''' </summary>
    Private Sub PCDBURNER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCDBURNER.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de cdburnerxp"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TCDBURNER.Text = Root.SelectedPath
        Else
            TCDBURNER.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling TCDRTOOLS; the matching BCDRTOOLS_Click copies and checks into
    ''' the cdda2wav folder.
    ''' </summary>
    Private Sub PCDRTOOLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PCDRTOOLS.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de cdrtools"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TCDRTOOLS.Text = Root.SelectedPath
        Else
            TCDRTOOLS.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same picker pattern, filling TDVD, which BDVD_Click reads.
    ''' </summary>
    Private Sub PDVD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDVD.Click
        Dim Root As New FolderBrowserDialog
        Root.RootFolder = System.Environment.SpecialFolder.Desktop
        Root.SelectedPath = "C:\Documents and settings\%username%\Bureau"
        Root.Description = "Dossier de dvdauthor"
        If Root.ShowDialog = Windows.Forms.DialogResult.OK Then
            TDVD.Text = Root.SelectedPath
        Else
            TDVD.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree under StartPath depth first, copying every file whose bare name is on one of
    ''' the lists below into its target folder and appending every descendant directory path to
    ''' DirectoryList. Every tool's rules run on every call, so any B*_Click copies any recognised
    ''' file it finds. Example: for root\bin\ffmpeg.exe, root holds no match, and the recursive call
    ''' on root\bin copies it to FFMPEG\ffmpeg.exe.
    ''' </summary>
    Public Sub GetDirectories(ByVal StartPath As String, ByRef DirectoryList As ArrayList)
        ' Nothing or an empty string, as left by a cancelled picker, returns with no copies; any
        ' other value must name an existing, readable directory, since Directory.GetDirectories
        ' throws otherwise.
        If String.IsNullOrEmpty(StartPath) Then Exit Sub
        Dim Directories() As String = Directory.GetDirectories(StartPath)
        ' Only this level's subdirectories are added here; deeper ones are added by the recursive
        ' calls, so the list ends up holding every directory below StartPath but not StartPath
        ' itself.
        DirectoryList.AddRange(Directories)
        Dim Files() As String = Directory.GetFiles(StartPath)
        ' Inside this loop File is the string loop variable and hides System.IO.File, so
        ' File.Exists cannot be reached by that short name here.
        For Each File In Files
            Dim FileName As String = Path.GetFileName(File)
            ' Names are compared whole with =, so the source folder layout does not matter; the
            ' True argument overwrites, so when the same name appears twice in the tree, the copy
            ' made last is what remains.
            If FileName = "ffprobe.exe" Or FileName = "ffmpeg.exe" Then
                My.Computer.FileSystem.CopyFile(File, "FFMPEG\" & FileName, True)
            End If
            If FileName = "HandBrakeCLI.exe" Then
                My.Computer.FileSystem.CopyFile(File, "HandBrake\" & FileName, True)
            End If
            ' The Ifs are independent rather than ElseIf, and cygwin1.dll also appears in the
            ' dvdauthor rule, so one source file is copied into both cdda2wav and dvdauthor.
            If FileName = "cdda2wav.exe" Or FileName = "cygwin1.dll" Then
                My.Computer.FileSystem.CopyFile(File, "cdda2wav\" & FileName, True)
            End If
            ' All seven names here match the files BCDBURNER_Click and the closing checks require
            ' in cdburner.
            If FileName = "cdbxpcmd.exe" Or FileName = "cdbxpcmd.exe.manifest" Or FileName = "CsLib.dll" Or FileName = "Interop.RocketDivision.StarBurnX.dll" Or FileName = "Native.CsLib.manifest" Or FileName = "StarBurn.dll" Or FileName = "StarBurnX15.dll" Then
                My.Computer.FileSystem.CopyFile(File, "cdburner\" & FileName, True)
            End If
            If FileName = "youtube-dl.exe" Then
                My.Computer.FileSystem.CopyFile(File, "youtubedl\" & FileName, True)
            End If
            ' Only r128gain.exe is copied file by file; the libsox-2.dll and sox.exe that
            ' BR128_Click requires arrive through the r128gain-tools directory copy in the loop
            ' below.
            If FileName = "r128gain.exe" Then
                My.Computer.FileSystem.CopyFile(File, "r128\" & FileName, True)
            End If
            If FileName = "MediaInfo.exe" Or FileName = "MediaInfo.dll" Then
                My.Computer.FileSystem.CopyFile(File, "mediainfo\" & FileName, True)
            End If
            ' Six names, matching the six files BDVD_Click checks in dvdauthor.
            If FileName = "dvdauthor.exe" Or FileName = "cyggcc_s-1.dll" Or FileName = "cygz.dll" Or FileName = "cygwin1.dll" Or FileName = "cygiconv-2.dll" Or FileName = "cygxml2-2.dll" Then
                My.Computer.FileSystem.CopyFile(File, "dvdauthor\" & FileName, True)
            End If
        Next
        ' Recurse into subdirectories of this directory.
        For Each subdir In Directories
            ' The recursive call handles subdir, its files and everything beneath it before the
            ' directory copy and second file pass below run for the same subdir.
            GetDirectories(subdir, DirectoryList)
            ' Contains tests the whole path, so the r128gain-tools folder and every folder beneath
            ' it match; each is copied with overwrite onto r128\r128gain-tools. Example:
            ' root\r128gain-tools\x has its contents merged directly into r128\r128gain-tools as
            ' well.
            If subdir.Contains("r128gain-tools") Then
                My.Computer.FileSystem.CopyDirectory(subdir, "r128\r128gain-tools", True)
            End If
            ' Applies the same name rules to subdir's own files, which the recursive call above
            ' has already matched; with overwrite on, the second copy leaves the same files in
            ' place. These rules must stay identical to the first loop's.
            Dim fs() As String = Directory.GetFiles(subdir)
            For Each File In fs
                Dim FileName As String = Path.GetFileName(File)
                If FileName = "ffprobe.exe" Or FileName = "ffmpeg.exe" Then
                    My.Computer.FileSystem.CopyFile(File, "FFMPEG\" & FileName, True)
                End If
                If FileName = "HandBrakeCLI.exe" Then
                    My.Computer.FileSystem.CopyFile(File, "HandBrake\" & FileName, True)
                End If
                If FileName = "cdda2wav.exe" Or FileName = "cygwin1.dll" Then
                    My.Computer.FileSystem.CopyFile(File, "cdda2wav\" & FileName, True)
                End If
                If FileName = "cdbxpcmd.exe" Or FileName = "cdbxpcmd.exe.manifest" Or FileName = "CsLib.dll" Or FileName = "Interop.RocketDivision.StarBurnX.dll" Or FileName = "Native.CsLib.manifest" Or FileName = "StarBurn.dll" Or FileName = "StarBurnX15.dll" Then
                    My.Computer.FileSystem.CopyFile(File, "cdburner\" & FileName, True)
                End If
                If FileName = "youtube-dl.exe" Then
                    My.Computer.FileSystem.CopyFile(File, "youtubedl\" & FileName, True)
                End If
                If FileName = "r128gain.exe" Then
                    My.Computer.FileSystem.CopyFile(File, "r128\" & FileName, True)
                End If
                If FileName = "MediaInfo.exe" Or FileName = "MediaInfo.dll" Then
                    My.Computer.FileSystem.CopyFile(File, "mediainfo\" & FileName, True)
                End If
                If FileName = "dvdauthor.exe" Or FileName = "cyggcc_s-1.dll" Or FileName = "cygz.dll" Or FileName = "cygwin1.dll" Or FileName = "cygiconv-2.dll" Or FileName = "cygxml2-2.dll" Then
                    My.Computer.FileSystem.CopyFile(File, "dvdauthor\" & FileName, True)
                End If
            Next
        Next subdir
        ' complete Directories list is in DirectoryList
    End Sub

    ''' <summary>
    ''' Copying runs on the UI thread, so the form does not respond until GetDirectories returns;
    ''' the wait cursor marks that span.
    ''' </summary>
    Private Sub BFFMPEG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BFFMPEG.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TFFMPEG.Text, MyArrayList)
        ' Success is judged only by the target files existing, so files left there by an earlier
        ' run, or copied from another tool's folder, also count.
        If File.Exists("FFMPEG\ffmpeg.exe") And _
        File.Exists("FFMPEG\ffprobe.exe") Then
            ' Disabling GFFMPEG marks this tool as done; no handler in this class enables it
            ' again.
            GFFMPEG.Enabled = False
        Else
            ' Shown when the chosen tree lacked either file, or the picker was cancelled and
            ' nothing was already in place.
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BHANDBRAKE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BHANDBRAKE.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(THANDBRAKE.Text, MyArrayList)
        ' HandBrake needs only this one executable.
        If File.Exists("HandBrake\HandBrakeCLI.exe") Then
            GHANDBRAKE.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BCDRTOOLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BCDRTOOLS.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TCDRTOOLS.Text, MyArrayList)
        ' Both files are checked in cdda2wav, although this tool's box is labelled cdrtools.
        If File.Exists("cdda2wav\cdda2wav.exe") And _
            File.Exists("cdda2wav\cygwin1.dll") Then
            GCDRTOOLS.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BCDBURNER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BCDBURNER.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TCDBURNER.Text, MyArrayList)
        ' All seven cdburner files must exist; a missing manifest alone keeps the group enabled.
        If File.Exists("cdburner\cdbxpcmd.exe") And _
            File.Exists("cdburner\cdbxpcmd.exe.manifest") And _
        File.Exists("cdburner\CsLib.dll") And _
        File.Exists("cdburner\Interop.RocketDivision.StarBurnX.dll") And _
        File.Exists("cdburner\Native.CsLib.manifest") And _
            File.Exists("cdburner\StarBurn.dll") And _
            File.Exists("cdburner\StarBurnX15.dll") Then
            GCDBURNER.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BYOUTUBE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYOUTUBE.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TYOUTUBE.Text, MyArrayList)
        ' Only the single executable is required.
        If File.Exists("youtubedl\youtube-dl.exe") Then
            GYOUTUBE.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BR128_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BR128.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TR128.Text, MyArrayList)
        ' The two r128gain-tools files exist only if the tree held a folder whose path contains
        ' r128gain-tools.
        If File.Exists("r128\r128gain.exe") And _
            File.Exists("r128\r128gain-tools\libsox-2.dll") And _
            File.Exists("r128\r128gain-tools\sox.exe") Then
            GR128.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BMEDIA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BMEDIA.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TMEDIA.Text, MyArrayList)
        ' Both the executable and its library must be present.
        If File.Exists("mediainfo\MediaInfo.exe") And _
            File.Exists("mediainfo\MediaInfo.dll") Then
            GMEDIA.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BDVD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDVD.Click
        Me.Cursor = Cursors.WaitCursor
        Dim MyArrayList = New ArrayList
        GetDirectories(TDVD.Text, MyArrayList)
        ' The six files form the whole dvdauthor set; cygwin1.dll here is a separate copy from the
        ' one in cdda2wav.
        If File.Exists("dvdauthor\dvdauthor.exe") And _
            File.Exists("dvdauthor\cyggcc_s-1.dll") And _
            File.Exists("dvdauthor\cygz.dll") And _
            File.Exists("dvdauthor\cygwin1.dll") And _
            File.Exists("dvdauthor\cygiconv-2.dll") And _
            File.Exists("dvdauthor\cygxml2-2.dll") Then
            GDVD.Enabled = False
        Else
            MessageBox.Show("fichiers introuvables", "Problème de copie", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each link handler passes a fixed download address to Process.Start, which opens it with the
    ''' system's default handler; nothing is downloaded or unpacked by this code.
    ''' </summary>
    Private Sub LFFMPEG32_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LFFMPEG32.LinkClicked
        Process.Start("http://ffmpeg.zeranoe.com/builds/win32/static/ffmpeg-20130830-git-547d690-win32-static.7z")
    End Sub

    Private Sub LFFMPEG64_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LFFMPEG64.LinkClicked
        Process.Start("http://ffmpeg.zeranoe.com/builds/win64/static/ffmpeg-20130830-git-547d690-win64-static.7z")
    End Sub

    Private Sub LHANDBRAKE32_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LHANDBRAKE32.LinkClicked
        Process.Start("http://handbrake.fr/rotation.php?file=HandBrake-0.9.9-i686-Win_CLI.zip")
    End Sub

    Private Sub LHANDBRAKE64_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LHANDBRAKE64.LinkClicked
        Process.Start("http://handbrake.fr/rotation.php?file=HandBrake-0.9.9-x86_64-Win_CLI.zip")
    End Sub

    Private Sub LCDRTOOLS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LCDRTOOLS.LinkClicked
        Process.Start("http://sourceforge.net/projects/cdrtoolswin/files/1.0/Sources/cdrtools.zip/download")
    End Sub

    Private Sub LCDBURNER_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LCDBURNER.LinkClicked
        Process.Start("http://download.cdburnerxp.se/portable/CDBurnerXP-4.5.2.4214.zip")
    End Sub

    Private Sub LYOUTUBE_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LYOUTUBE.LinkClicked
        Process.Start("http://youtube-dl.org/downloads/2013.07.25.2/youtube-dl.exe")
    End Sub

    Private Sub LR12864_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LR12864.LinkClicked
        Process.Start("http://sourceforge.net/projects/r128gain/files/r128gain/1.0/r128gain-1.0-win64-cli.7z/download")
    End Sub

    Private Sub LR12832_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LR12832.LinkClicked
        Process.Start("http://sourceforge.net/projects/r128gain/files/r128gain/1.0/r128gain-1.0-win32-cli.7z/download")
    End Sub

    Private Sub LMEDIA64_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LMEDIA64.LinkClicked
        Process.Start("http://mediaarea.net/download/binary/mediainfo/0.7.64/MediaInfo_CLI_0.7.64_Windows_x64.zip")
    End Sub

    Private Sub LMEDIA32_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LMEDIA32.LinkClicked
        Process.Start("http://mediaarea.net/download/binary/mediainfo/0.7.64/MediaInfo_CLI_0.7.64_Windows_i386.zip")
    End Sub

    Private Sub LDVD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LDVD.LinkClicked
        Process.Start("http://www.tools-mirror.example/open_source/?download=dvdauthor_cygwin.7z")
    End Sub

    ''' <summary>
    ''' Polls the file system on each tick, so files placed by hand into the target folders are
    ''' picked up too; each group's check matches the one in its B*_Click.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If File.Exists("FFMPEG\ffmpeg.exe") And _
            File.Exists("FFMPEG\ffprobe.exe") Then
            GFFMPEG.Enabled = False
        End If
        If File.Exists("HandBrake\HandBrakeCLI.exe") Then
            GHANDBRAKE.Enabled = False
        End If
        If File.Exists("cdda2wav\cdda2wav.exe") And _
            File.Exists("cdda2wav\cygwin1.dll") Then
            GCDRTOOLS.Enabled = False
        End If
        If File.Exists("cdburner\cdbxpcmd.exe") And _
            File.Exists("cdburner\cdbxpcmd.exe.manifest") And _
        File.Exists("cdburner\CsLib.dll") And _
        File.Exists("cdburner\Interop.RocketDivision.StarBurnX.dll") And _
        File.Exists("cdburner\Native.CsLib.manifest") And _
            File.Exists("cdburner\StarBurn.dll") And _
            File.Exists("cdburner\StarBurnX15.dll") Then
            GCDBURNER.Enabled = False
        End If
        If File.Exists("youtubedl\youtube-dl.exe") Then
            GYOUTUBE.Enabled = False
        End If
        If File.Exists("r128\r128gain.exe") And _
            File.Exists("r128\r128gain-tools\libsox-2.dll") And _
            File.Exists("r128\r128gain-tools\sox.exe") Then
            GR128.Enabled = False
        End If
        If File.Exists("mediainfo\MediaInfo.exe") And _
            File.Exists("mediainfo\MediaInfo.dll") Then
            GMEDIA.Enabled = False
        End If
        If File.Exists("dvdauthor\dvdauthor.exe") And _
            File.Exists("dvdauthor\cyggcc_s-1.dll") And _
            File.Exists("dvdauthor\cygz.dll") And _
            File.Exists("dvdauthor\cygwin1.dll") And _
            File.Exists("dvdauthor\cygiconv-2.dll") And _
            File.Exists("dvdauthor\cygxml2-2.dll") Then
            GDVD.Enabled = False
        End If
        ' When all 24 files exist, the form closes itself; this list must stay the same as the one
        ' in LOAD_close, or the form could close while the closing check still warns.
        If File.Exists("FFMPEG\ffmpeg.exe") And _
        File.Exists("FFMPEG\ffprobe.exe") And _
        File.Exists("HandBrake\HandBrakeCLI.exe") And _
        File.Exists("cdda2wav\cdda2wav.exe") And _
        File.Exists("cdda2wav\cygwin1.dll") And _
        File.Exists("cdburner\cdbxpcmd.exe") And _
        File.Exists("cdburner\cdbxpcmd.exe.manifest") And _
        File.Exists("cdburner\CsLib.dll") And _
        File.Exists("cdburner\Interop.RocketDivision.StarBurnX.dll") And _
        File.Exists("cdburner\Native.CsLib.manifest") And _
        File.Exists("cdburner\StarBurn.dll") And _
        File.Exists("cdburner\StarBurnX15.dll") And _
        File.Exists("youtubedl\youtube-dl.exe") And _
        File.Exists("r128\r128gain.exe") And _
        File.Exists("r128\r128gain-tools\libsox-2.dll") And _
        File.Exists("r128\r128gain-tools\sox.exe") And _
        File.Exists("mediainfo\MediaInfo.exe") And _
        File.Exists("mediainfo\MediaInfo.dll") And _
        File.Exists("dvdauthor\dvdauthor.exe") And _
        File.Exists("dvdauthor\cyggcc_s-1.dll") And _
        File.Exists("dvdauthor\cygz.dll") And _
        File.Exists("dvdauthor\cygwin1.dll") And _
        File.Exists("dvdauthor\cygiconv-2.dll") And _
        File.Exists("dvdauthor\cygxml2-2.dll") _
        Then
            ' Closing raises FormClosed, where the same check now passes and no warning is shown.
            Me.Close()
        End If
    End Sub

End Class
