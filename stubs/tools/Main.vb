' Stand-ins for the Windows command-line tools the program drives (FFMPEG, HandBrake, MediaInfo,
' dvdauthor, youtube-dl, r128gain, the burner and the CD reader), which can't be had here. One
' program, copied into the run folder under each tool's name: the name it runs under picks the
' tool. Most hand on to Debian's own package; the others say at their top what they do.
Module Main

    <Runtime.InteropServices.DllImport("libc", SetLastError:=True)>
    Private Function execvp(file As String, argv As String()) As Integer
    End Function

    Function Main(args As String()) As Integer
        Select Case Path.GetFileNameWithoutExtension(Environment.GetCommandLineArgs()(0)).ToLowerInvariant()
            Case "ffmpeg" : Return PassOn("ffmpeg", args)
            Case "ffprobe" : Return PassOn("ffprobe", args)
            Case "handbrakecli" : Return HandBrake.Run(args)
            Case "mediainfo" : Return MediaInfo.Run(args)
            Case "dvdauthor" : Return DvdAuthor.Run(args)
            Case "youtube-dl" : Return YoutubeDl.Run(args)
            Case "r128gain" : Return R128Gain.Run(args)
            Case "cdbxpcmd" : Return Burner.Run(args)
            Case "cdda2wav" : Return CdReader.Run(args)
        End Select
        Console.Error.WriteLine("unknown tool")
        Return 2
    End Function

    ''' <summary>The program's paths keep their Windows backslashes: an argument that is a path
    ''' (it starts with "/") gets forward slashes; the others stay as they are.</summary>
    Function MapPath(argument As String) As String
        Return If(argument.StartsWith("/"), argument.Replace("\", "/"), argument)
    End Function

    ''' <summary>Replaces this process with the served program, so that the caller's Kill stops
    ''' the tool itself and its output reaches the caller's pipes unchanged.</summary>
    Function PassOn(program As String, args As String()) As Integer
        Dim argv = New String() {program}.Concat(args.Select(AddressOf MapPath)).Concat({Nothing}).ToArray()
        execvp(program, argv)
        Console.Error.WriteLine(program & ": cannot be started")
        Return 127
    End Function

    ''' <summary>Runs a served program to the end and gives back its standard output.</summary>
    Function Capture(program As String, arguments As String) As String
        Dim p As New Process
        p.StartInfo = New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        p.Start()
        Dim errors = p.StandardError.ReadToEndAsync()
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output & errors.Result
    End Function

End Module
