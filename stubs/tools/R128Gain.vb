' Placeholder until this stand-in is written.
Module R128Gain
    Function Run(args As String()) As Integer
        Console.Error.WriteLine("R128Gain: not written yet")
        Return 1
    End Function
End Module
