' Stand-in for HandBrakeCLI.exe: hands on to Debian's HandBrakeCLI. The old deinterlace setting
' that the program passes ("0:-1:0": yadif without spatial check, parity found by itself) is no
' longer read by HandBrake 1.6, which takes it as "mode=1:parity=-1".
Module HandBrake
    Function Argument(value As String) As String
        If value = "--deinterlace=0:-1:0" Then Return "--deinterlace=mode=1:parity=-1"
        Return value
    End Function
End Module
