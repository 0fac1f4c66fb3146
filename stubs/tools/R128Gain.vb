' Stand-in for r128gain.exe (EBU R128 loudness scanner, not served): measures the file given as
' last argument with Debian's ffmpeg (ebur128 filter, true peak on) and prints the figures as
' analyse() reads them: a line with "ALBUM", loudness in its first colon field up to a comma,
' true peak in its third colon field up to ")". The options (--r128 --traditional ...) are taken
' as given; no tags are written.
Module R128Gain
    Function Run(args As String()) As Integer
        Dim file = MapPath(args.Last())
        ' setpriv ends ffmpeg with this stand-in when the program cancels the analysis.
        Dim report = Capture("setpriv", "--pdeathsig KILL ffmpeg -nostats -hide_banner -i """ & file & """ -vn -filter_complex ebur128=peak=true -f null -")
        Dim summary = report.Substring(Math.Max(0, report.LastIndexOf("Summary:")))
        Dim loudness = Text.RegularExpressions.Regex.Match(summary, "I:\s+(-?[\d.]+|-inf) LUFS")
        Dim peak = Text.RegularExpressions.Regex.Match(summary, "Peak:\s+(-?[\d.]+|-inf) dBFS")
        If Not loudness.Success Or Not peak.Success Then
            Console.Error.WriteLine(report)
            Return 1
        End If
        Dim gain = If(loudness.Groups(1).Value = "-inf", "0.0", (-23 - Double.Parse(loudness.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)).ToString("0.0", Globalization.CultureInfo.InvariantCulture))
        Dim line = $"{loudness.Groups(1).Value} LUFS, gain: {gain} LU (peak: {peak.Groups(1).Value} dBFS)"
        Console.WriteLine("analyzing ...")
        Console.WriteLine("  [1/1] """ & Path.GetFileName(file) & """: " & line)
        Console.WriteLine("  [ALBUM]: " & line)
        Console.WriteLine("done.")
        Return 0
    End Function
End Module
