' Stand-in for dvdauthor.exe: hands on to Debian's dvdauthor. The authoring file given with -x
' names the video with the program's backslashes: a copy with those paths mapped is given instead.
Module DvdAuthor
    Function Run(args As String()) As Integer
        Dim x = Array.IndexOf(args, "-x")
        If x >= 0 AndAlso x + 1 < args.Length Then
            Dim source = MapPath(args(x + 1))
            Dim mapped = Path.Combine(Path.GetTempPath(), "dvdauthor-" & Process.GetCurrentProcess().Id & ".xml")
            File.WriteAllText(mapped, Text.RegularExpressions.Regex.Replace(File.ReadAllText(source), "/[^""<>]*", Function(m) m.Value.Replace("\", "/")))
            args(x + 1) = mapped
        End If
        Return PassOn("dvdauthor", args)
    End Function
End Module
