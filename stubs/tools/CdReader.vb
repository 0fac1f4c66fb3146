' Stand-in for cdda2wav.exe, which reads the audio CD in the drive, which can't be had here. The
' disc is the burner's stand-in disc folder (Burner.vb), holding one WAV a track: Track01.wav,
' Track02.wav...
'   -J -no-infofile DRIVE            prints "Table of contents: total tracks:N, ..." on standard
'                                    error, then waits to be killed as the program does
'   -t N [-o sectors] [-d seconds] ... OUTPUT
'                                    writes track N (from that offset, 75 sectors a second, for
'                                    that long) to OUTPUT as CD audio with Debian's ffmpeg,
'                                    printing "NN%" lines, then "... successfully", on standard error
Module CdReader
    Function Run(args As String()) As Integer
        Dim disc = Burner.Drive("disc")
        Dim tracks = If(Directory.Exists(disc), Directory.GetFiles(disc, "Track*.wav").OrderBy(Function(f) f).ToArray(), {})
        If tracks.Length = 0 Then
            Console.Error.WriteLine("cdda2wav: no audio CD in the drive")
            Return 1
        End If
        If args.Contains("-J") Then
            Console.Error.WriteLine("Table of contents: total tracks:" & tracks.Length & ", from the stand-in drive")
            Threading.Thread.Sleep(60000)
            Return 0
        End If

        Dim values As New Dictionary(Of String, String), output = ""
        For i = 0 To args.Length - 1
            If {"-t", "-o", "-d", "-device", "-D"}.Contains(args(i)) AndAlso i + 1 < args.Length Then
                values(args(i)) = args(i + 1) : i += 1
            ElseIf Not args(i).StartsWith("-") Then
                output = MapPath(args(i))
            End If
        Next
        Dim track = Path.Combine(disc, "Track" & CInt(values("-t")).ToString("00") & ".wav")
        Dim range = If(values.ContainsKey("-o"), " -ss " & (CInt(values("-o")) / 75).ToString(Globalization.CultureInfo.InvariantCulture), "") &
                    If(values.ContainsKey("-d"), " -t " & values("-d"), "")
        Dim length = If(values.ContainsKey("-d"), CDbl(values("-d")), Double.Parse(Capture("ffprobe", "-v error -show_entries format=duration -of csv=p=0 """ & track & """").Trim(), Globalization.CultureInfo.InvariantCulture))

        ' setpriv ends ffmpeg with this stand-in when the program kills it.
        Dim p As New Process
        p.StartInfo = New ProcessStartInfo("setpriv", "--pdeathsig KILL ffmpeg -v error -nostats -progress pipe:1" & range & " -i """ & track & """ -c:a pcm_s16le -ar 44100 -ac 2 -y """ & output & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        p.Start()
        Dim line = p.StandardOutput.ReadLine(), shown = -1
        Do Until line Is Nothing
            If line.StartsWith("out_time_us=") AndAlso IsNumeric(line.Substring(12)) Then
                Dim percent = CInt(Math.Min(99, Math.Max(0, CDbl(line.Substring(12)) / 10000 / Math.Max(length, 0.01))))
                If percent <> shown Then Console.Error.WriteLine(percent & "%")
                shown = percent
            End If
            line = p.StandardOutput.ReadLine()
        Loop
        p.WaitForExit()
        If p.ExitCode <> 0 Then Return p.ExitCode
        Console.Error.WriteLine("100%")
        Console.Error.WriteLine("track " & CInt(values("-t")).ToString("00") & " recorded successfully")
        Return 0
    End Function
End Module
