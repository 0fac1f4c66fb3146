' Stand-in for MediaInfo.exe: hands on to Debian's mediainfo. The program passes the tool's own
' name as a first argument, and cuts the HTML report three "<head>" tags in with an offset of
' ten; Debian's report holds one such tag, so two are put in front of it, placed so that the cut
' lands on the report's first line.
Module MediaInfo
    Function Run(args As String()) As Integer
        Dim files = args.Where(Function(a) a <> "mediainfo").Select(Function(a) If(a.StartsWith("-"), a, """" & MapPath(a) & """"))
        Dim report = Capture("mediainfo", String.Join(" ", files))
        If args.Contains("--Output=HTML") Then
            Dim head = report.IndexOf("<head>")
            report = New String(" "c, Math.Max(0, 10 - head)) & "<head><head>" & report
        End If
        Console.Write(report)
        Return 0
    End Function
End Module
