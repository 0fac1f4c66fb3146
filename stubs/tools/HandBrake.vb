' Stand-in for HandBrakeCLI.exe: runs Debian's HandBrakeCLI and passes its standard output on. The
' old deinterlace setting that the program passes ("0:-1:0": yadif without spatial check, parity
' found by itself) is no longer read by HandBrake 1.6, which takes it as "mode=1" (and refuses
' "parity=-1"; finding the parity is its default). The program stops reading at "Muxing: this may
' take awhile...", which HandBrake shows only while closing a large file: it is printed once
' HandBrake has written the file.
Module HandBrake
    Function Argument(value As String) As String
        If value = "--deinterlace=0:-1:0" Then Return "--deinterlace=mode=1"
        Return value
    End Function

    Function Run(args As String()) As Integer
        ' setpriv ends HandBrake with this stand-in when the program kills it.
        Dim p As New Process
        p.StartInfo = New ProcessStartInfo("setpriv", "--pdeathsig KILL HandBrakeCLI " & String.Join(" ", args.Select(Function(a) """" & MapPath(Argument(a)) & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        p.Start()
        p.StandardOutput.BaseStream.CopyTo(Console.OpenStandardOutput())
        p.WaitForExit()
        If p.ExitCode = 0 Then Console.WriteLine(vbCr & "Muxing: this may take awhile...")
        Return p.ExitCode
    End Function
End Module
