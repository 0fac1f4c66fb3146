' Placeholder until this stand-in is written.
Module CdReader
    Function Run(args As String()) As Integer
        Console.Error.WriteLine("CdReader: not written yet")
        Return 1
    End Function
End Module
