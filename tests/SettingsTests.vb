''' <summary>The settings panel, the in/out window, the calculator and the probe they rest on.</summary>
Public Class SettingsTests
    <Fact>
    Public Sub PanelOpensInsideTheWindowAndTurnsAPresetIntoParametrable()
        Dim main = Encodes.Main(Media.Clip("panel"))
        main.ComboBox1.Text = "H.264 (bas débit)"
        ' With a fixed preset chosen, the first click must open Form2 as an MDI child. It must
        ' also grow the main window to its maximum size, switch the list to the parametrable
        ' entry, and seed Form2's shared pixels, debit and audio.
        main.settings.PerformClick()
        Dim panel = Ui.Forms.Form2
        Assert.True(panel.Visible)
        Assert.Same(main, panel.MdiParent)
        Assert.Equal(main.MaximumSize, main.Size)
        Assert.Equal("H.264 (paramétrable)", main.ComboBox1.Text)
        Assert.Equal({"Source", "8000", "256"}, {FFMPEG.Form2.pixels, FFMPEG.Form2.debit, FFMPEG.Form2.audio})
        ' The same button toggles: a second click hides the panel and shrinks the window back to
        ' its minimum size.
        main.settings.PerformClick()
        Assert.False(panel.Visible)
        Assert.Equal(main.MinimumSize, main.Size)
        main.Close()
    End Sub

    <Fact>
    Public Sub ParametrableIsRefusedWithoutAResolution()
        Dim main = Encodes.Main(Media.Clip("refused"))
        main.ComboBox1.Text = "H.264 (paramétrable)"
        ' With no resolution chosen, start must show exactly one box and leave h264_parametrable
        ' idle.
        main.demarrer.PerformClick()
        Assert.Equal({"Problème de résolution | Vous devez choisir une résolution"}, Ui.Shown)
        Assert.Equal("<< Paramètres", main.settings.Text)
        Assert.False(main.h264_parametrable.IsBusy)
        main.Close()
    End Sub

    <Fact>
    Public Sub InOutWindowTakesStartAndLengthFromThePlayersOrTypedValues()
        Dim main = Encodes.Main(Media.Clip("points"))
        Dim points = Ui.Forms.Form3
        points.Show()
        ' Both windows have loaded the clip once main's Label2 reads "1" and Form3's TextBox1 is
        ' filled.
        Ui.WaitFor(Function() main.Label2.Text = "1" And points.TextBox1.Text <> "")
        ' Play is pressed until its caption turns to "Pause", then pressed again to pause, so the
        ' players are running before their positions are set.
        points.play.PerformClick()
        Ui.WaitFor(Function() points.play.Text = "Pause")
        points.play.PerformClick()
        points.wmp.Ctlcontrols.currentPosition = 0.48
        points.sortie.Checked = True
        points.wmp2.Ctlcontrols.currentPosition = 1.6
        ' Pumping lets both players apply the new positions before Button1 reads them.
        Ui.Pump(400)
        points.Button1.PerformClick()
        ' Values run hours, minutes, seconds, milliseconds: start 0.48 s gives 00 00 00 480, and
        ' length 1.6 - 0.48 = 1.12 s gives 00 00 01 120.
        Assert.Equal({"00", "00", "00", "480", "00", "00", "01", "120"}, PointsSet())
        ' Typed by hand: a total equal to the whole duration sets no length.
        points.arret.PerformClick()
        points.reset.PerformClick()
        points.manuel.Checked = True
        ' The totals show the clip's whole duration, 2 s.
        Assert.Equal({"00", "00", "02"}, {points.total1.Text, points.total2.Text, points.total3.Text})
        points.dsec.Text = "01"
        points.dframe.Text = "05"
        points.Button1.PerformClick()
        ' 5 frames come out as 200 ms, 40 ms a frame, so 01 s plus 05 frames gives start 00 00 01
        ' 200.
        Assert.Equal({"00", "00", "01", "200", Nothing, Nothing, Nothing, Nothing}, PointsSet())
        points.Close()
        main.Close()
    End Sub

    ''' <summary>Form3's start1..start4 and length1..length4.</summary>
    Private Function PointsSet() As String()
        ' The order, start1..start4 then length1..length4, must match the expected arrays above.
        Return {FFMPEG.Form3.start1, FFMPEG.Form3.start2, FFMPEG.Form3.start3, FFMPEG.Form3.start4,
            FFMPEG.Form3.length1, FFMPEG.Form3.length2, FFMPEG.Form3.length3, FFMPEG.Form3.length4}
    End Function

    <Fact>
    Public Sub CalculatorGivesBitrateFromSizeAndSizeFromBitrate()
        Encodes.Main()
        FFMPEG.Form4.heures = "0" : FFMPEG.Form4.minutes = "26" : FFMPEG.Form4.secondes = "30"
        Dim calc = Ui.Forms.Form4
        calc.Show()
        ' Pumping lets the form's load run before the fields are typed in.
        Ui.Pump(300)
        ' (2000 Mo / 1590 s - 320 kb/s / 8000) * 8000 = 9742.9 kb/s
        calc.t.Text = "2000"
        calc.tv.PerformClick()
        Assert.Equal("9743", calc.v.Text)
        ' (1000 + 320) kb/s / 8000 * 1590 s = 262.35 Mo
        calc.v.Text = "1000"
        calc.tb.PerformClick()
        Assert.Equal("262", calc.t.Text)
        calc.Close()
        ' Form4 was shown while the Form1 opened by Encodes.Main was still open, so that window is
        ' closed here.
        Ui.Forms.Form1.Close()
    End Sub

    <Fact>
    Public Sub DataReadsDurationAndFrameHeightFromTheProbe()
        Dim main = Encodes.Main(Media.Clip("data"))
        FFMPEG.Form2.calc = "1"
        main.data()
        Assert.Equal("2", FFMPEG.Form1.duree)
        Assert.Equal("18", FFMPEG.Form1.tc)
        ' A JPEG's stream line carries commas inside "(pc, bt470bg/unknown/unknown)".
        main.ListBox1.Items(0) = Path.Combine(Encodes.Images("data", "160x120"), "img_01.jpg")
        main.data()
        ' The image's duration is compared as a number so that its textual form does not matter.
        Assert.Equal(0.04, CDbl(FFMPEG.Form1.duree))
        Assert.Equal("9", FFMPEG.Form1.tc)
        main.Close()
    End Sub
End Class
