' Stand-in for youtube-dl.exe: hands on to Debian's yt-dlp (the youtube-dl package only brings
' yt-dlp), in youtube-dl's own output form, which the program reads: progress lines
' "[download]  NN.N% of SIZE at SPEED ETA MM:SS", with "--:--" for a time not known yet (yt-dlp
' says "Unknown"), and for an address that is no URL youtube-dl's "Invalid URL" error (yt-dlp
' says "is not a valid URL"). A download hands on directly, so that a Kill stops yt-dlp itself;
' the short title queries pass yt-dlp's errors on line by line.
Module YoutubeDl
    Function Run(args As String()) As Integer
        Dim template = "download:[download] %(progress._percent_str)s of %(progress._total_bytes_str)s at %(progress._speed_str)s ETA %(progress.eta>%M:%S|--:--)s"
        If args.Contains("-o") Then Return PassOn("yt-dlp", {"--progress-template", template}.Concat(args).ToArray())
        Dim p As New Process
        p.StartInfo = New ProcessStartInfo("yt-dlp", String.Join(" ", args.Select(Function(a) """" & MapPath(a) & """"))) With {.UseShellExecute = False, .RedirectStandardError = True}
        p.Start()
        Dim line = p.StandardError.ReadLine()
        Do Until line Is Nothing
            Console.Error.WriteLine(If(line.Contains("is not a valid URL"), line.Replace("ERROR:", "ERROR: Invalid URL:"), line))
            line = p.StandardError.ReadLine()
        Loop
        p.WaitForExit()
        Return p.ExitCode
    End Function
End Module
