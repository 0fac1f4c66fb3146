' Stand-in for cdbxpcmd.exe, the burner, and its DVD drive, which can't be had here. The drive is
' the folder FFMPEG_DRIVE names (by default "drive" in the working directory, the run folder): its
' folder "disc" is the disc in the drive (none when it is missing, so a blank disc is an empty
' drive), its folder "tray" a disc lying in the open tray.
'   -listdevice                      prints "D: DVD-RW stand-in (<disc folder>/)"
'   -eject -device:D                 moves the disc from the drive to the tray
'   -load -device:D                  moves a disc in the tray into the drive
'   --burn-video -device:D -name:N -folder[\]:"path"
'                                    copies the VIDEO_TS folder at path onto the blank disc,
'                                    printing "NN%" lines; "error: ..." when the disc isn't blank
Module Burner
    Function Drive(folder As String) As String
        Dim root = Environment.GetEnvironmentVariable("FFMPEG_DRIVE")
        If String.IsNullOrEmpty(root) Then root = "drive"
        Directory.CreateDirectory(root)
        Return Path.Combine(Path.GetFullPath(root), folder)
    End Function

    Function Run(args As String()) As Integer
        Dim disc = Drive("disc"), tray = Drive("tray")
        If args.Contains("-listdevice") Then
            Console.WriteLine("D: DVD-RW stand-in (" & disc & "/)")
        ElseIf args.Contains("-eject") Then
            If Directory.Exists(disc) AndAlso Not Directory.Exists(tray) Then Directory.Move(disc, tray)
        ElseIf args.Contains("-load") Then
            If Directory.Exists(tray) AndAlso Not Directory.Exists(disc) Then Directory.Move(tray, disc)
        ElseIf args.Contains("--burn-video") Then
            If Directory.Exists(disc) Then
                Console.WriteLine("error: the disc in the drive is not blank")
                Return 1
            End If
            Dim folder = args.First(Function(a) a.StartsWith("-folder"))
            Dim source = MapPath(folder.Substring(folder.IndexOf(":") + 1))
            Dim files = Directory.GetFiles(source)
            Dim total = Math.Max(1L, files.Sum(Function(f) New FileInfo(f).Length)), done = 0L
            Directory.CreateDirectory(Path.Combine(disc, "AUDIO_TS"))
            Directory.CreateDirectory(Path.Combine(disc, "VIDEO_TS"))
            For Each file In files
                IO.File.Copy(file, Path.Combine(disc, "VIDEO_TS", Path.GetFileName(file)))
                done += New FileInfo(file).Length
                Console.WriteLine(done * 100 \ total & "%")
            Next
        End If
        Return 0
    End Function
End Module
