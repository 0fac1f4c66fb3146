''' <summary>Makes the tests' input clips with ffmpeg and reads results with ffprobe.</summary>
Friend Module Media
    ''' <summary>Runs a program to its end and gives back its standard output.</summary>
    Public Function Run(program As String, arguments As String) As String
        Dim p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim errors = p.StandardError.ReadToEndAsync()
        Dim output = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return output.Trim()
    End Function

    ''' <summary>A fresh empty folder under the temp folder, named after the test.</summary>
    Public Function NewFolder(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ffmpeg-tests", name & "-" & Guid.NewGuid().ToString("N").Substring(0, 6))).FullName
    End Function

    ''' <summary>A fresh folder holding a 2 s 320x240 25 fps clip with sound, named clip.mp4.</summary>
    Public Function Clip(name As String, Optional size As String = "320x240", Optional seconds As Integer = 2) As String
        Dim file = Path.Combine(NewFolder(name), "clip.mp4")
        Run("ffmpeg", $"-v error -f lavfi -i testsrc=size={size}:rate=25 -f lavfi -i sine=f=440:sample_rate=48000 -t {seconds} -c:v libx264 -pix_fmt yuv420p -c:a aac -shortest -y ""{file}""")
        Return file
    End Function

    ''' <summary>One value of ffprobe's report on the first stream, e.g. "stream=codec_name".</summary>
    Public Function Probe(file As String, entry As String, Optional stream As String = "0") As String
        Return Run("ffprobe", $"-v error -select_streams {stream} -show_entries {entry} -of default=nw=1:nk=1 ""{file}""")
    End Function
End Module
