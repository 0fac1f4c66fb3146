' Placeholder until this stand-in is written.
Module Burner
    Function Run(args As String()) As Integer
        Console.Error.WriteLine("Burner: not written yet")
        Return 1
    End Function
End Module
