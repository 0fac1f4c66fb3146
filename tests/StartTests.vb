''' <summary>
''' Opens the main window after a reset and checks that the encoder and filter lists are filled, the
''' filter defaults to "aucun", and the setup window stays hidden.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithTheEncoderAndFilterLists()
        Ui.Reset()
        Dim main = Ui.Forms.Form1
        main.Show()
        Ui.Pump(300)
        Dim encoders = main.ComboBox1.Items.Cast(Of String)().ToList()
        Assert.Contains("WAV", encoders)
        Assert.Contains("H.264 (paramétrable)", encoders)
        Assert.Contains("Web vidéo", encoders)
        Assert.Contains(".mp4", main.ComboBox2.Items.Cast(Of String)())
        Assert.Equal("aucun", main.ComboBox2.Text)
        Assert.False(Ui.Forms.demarrage.Visible)
        main.Close()
    End Sub
End Class
