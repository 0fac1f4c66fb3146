Public Class ConversionTests
    <Fact>
    Public Sub WavJobWritesTheAudioNextToTheSource()
        Ui.Reset()
        Dim clip = Media.Clip("wav")
        Dim main = Ui.Forms.Form1
        main.Show()
        main.CheckBox2.Checked = False
        main.ListBox1.Items.Add(clip)
        main.ComboBox1.Text = "WAV"
        main.demarrer.PerformClick()
        Ui.WaitFor(Function() Not main.wave.IsBusy)
        Dim result = Path.ChangeExtension(clip, ".wav")
        Assert.Equal("pcm_s16le", Media.Probe(result, "stream=codec_name"))
        Assert.False(Directory.Exists(Path.Combine(Path.GetDirectoryName(clip), "temp")))
        Assert.Equal("1", main.fencode.Text)
        main.Close()
    End Sub
End Class
