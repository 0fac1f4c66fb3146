' Drives the H.264 presets, the settings panel, Timelapse, in/out points and the calculator
' through the main window, then checks each output with ffprobe. Encodes.Main resets the windows
' and, through reflection, clears the String settings that Form2, Form3 and Form4 keep in Shared
' fields, so one test's choices cannot reach the next. Encodes.Run clicks "demarrer" and waits for
' the button to be enabled again, which is how a test knows its encode has ended. Settings are
' made in Form2 after a short pump, and most values only take effect through the button beside
' them.
Imports System.Reflection

''' <summary>The H.264 jobs, Timelapse, in/out points and the calculator, run from the main window.</summary>
Public Class H264Tests
    ''' <summary>
    ''' Each row gives the preset, the container and the audio rate in kb/s that is expected within
    ''' 5%, e.g. 192 gives 182400 to 201600 b/s.
    ''' </summary>
    <Theory>
    <InlineData("H.264 (très bas débit)", ".mp4", 192)>
    <InlineData("H.264 (bas débit)", ".mov", 256)>
    <InlineData("H.264 (débit standard)", ".avi", 320)>
    <InlineData("H.264 (très haut débit)", ".mp4", 320)>
    Public Sub PresetWritesH264InTheContainerChosen(preset As String, container As String, audioKbps As Integer)
        Dim clip = Media.Clip("preset")
        Dim main = Encodes.Main(clip)
        main.ComboBox1.Text = preset
        main.ComboBox2.Text = container
        Encodes.Run(main)
        ' The result sits beside the input, named after it with "_H.264" and the chosen container.
        Dim result = Path.Combine(Path.GetDirectoryName(clip), "clip_H.264" & container)
        Assert.Equal("h264", Media.Probe(result, "stream=codec_name"))
        Assert.InRange(CInt(Media.Probe(result, "stream=bit_rate", "a")), audioKbps * 950, audioKbps * 1050)
        main.Close()
    End Sub

    <Fact>
    Public Sub ParametrableEncodesWithThePanelsOptions()
        Dim clip = Media.Clip("param")
        Dim main = Encodes.Main(clip)
        main.ComboBox1.Text = "H.264 (paramétrable)"
        main.settings.PerformClick()
        ' Pumping lets the settings panel open before Ui.Forms.Form2 is read.
        Ui.Pump(300)
        Dim panel = Ui.Forms.Form2
        panel.crop.Checked = True
        panel.vpixels.Text = "320x134" : panel.Button4.PerformClick()
        panel.vdebit.Text = "500" : panel.Button3.PerformClick()
        panel.vaudio.Text = "128" : panel.Button5.PerformClick()
        panel.tc.Checked = True : panel.Button8.PerformClick()
        panel.passages.Checked = True
        panel.couleurs.Checked = True
        Encodes.Run(main)
        ' The "_TC" and "_2pass" suffixes come from the tc and passages options.
        Dim result = Path.Combine(Path.GetDirectoryName(clip), "clip_H.264_TC_2pass.mp4")
        Assert.Equal("134", Media.Probe(result, "stream=height"))
        ' The couleurs option is what turns the 4:2:0 input into 10-bit 4:2:2.
        Assert.Equal("yuv422p10le", Media.Probe(result, "stream=pix_fmt"))
        Assert.InRange(CInt(Media.Probe(result, "stream=bit_rate", "a")), 121000, 135000)
        main.Close()
    End Sub

    <Fact>
    Public Sub TimelapseMakesARawVideoAtTheRateTyped()
        Dim folder = Encodes.Images("timelapse", "320x240")
        Dim main = Encodes.Main(Directory.GetFiles(folder).OrderBy(Function(f) f).ToArray())
        main.ComboBox1.Text = "Timelapse"
        main.settings.PerformClick()
        Ui.Pump(300)
        Dim panel = Ui.Forms.Form2
        panel.raw.Checked = True
        panel.frame.Text = "5" : panel.Button6.PerformClick()
        Encodes.Run(main)
        Dim result = Path.Combine(folder, "Timelapse.avi")
        Assert.Equal("mjpeg", Media.Probe(result, "stream=codec_name"))
        Assert.Equal("5/1", Media.Probe(result, "stream=r_frame_rate"))
        Assert.Equal("2.000000", Media.Probe(result, "format=duration"))
        main.Close()
    End Sub

    <Fact>
    Public Sub InAndOutPointsLimitTheEncodeToTheirRange()
        Dim clip = Media.Clip("inout")
        Dim main = Encodes.Main(clip)
        main.ComboBox1.Text = "H.264 (très bas débit)"
        main.settings.PerformClick()
        Ui.Pump(300)
        ' Checking inandout hands the range over to Form3, which is filled in next.
        Ui.Forms.Form2.inandout.Checked = True
        Dim points = Ui.Forms.Form3
        points.manuel.Checked = True
        points.dframe.Text = "12"
        points.total3.Text = "01"
        points.Button1.PerformClick()
        points.Close()
        Dim reminder = False
        ' The reminder is closed through BeginInvoke so that the handler can return before the
        ' window goes.
        Ui.OnDialog = Function(f)
                          If TypeOf f IsNot FFMPEG.message Then Return False
                          reminder = True
                          f.BeginInvoke(Sub() f.Close())
                          Return True
                      End Function
        Encodes.Run(main)
        Assert.True(reminder)
        Assert.Equal("1.000000", Media.Probe(Path.Combine(Path.GetDirectoryName(clip), "clip_H.264.mp4"), "format=duration"))
        main.Close()
    End Sub

    <Fact>
    Public Sub CalculatorPutsTheBitrateForATargetSizeIntoThePanel()
        Dim main = Encodes.Main(Media.Clip("calc"))
        main.ComboBox1.Text = "H.264 (paramétrable)"
        main.settings.PerformClick()
        Ui.Pump(300)
        Dim panel = Ui.Forms.Form2
        Ui.WaitFor(Function() panel.calcul.Enabled)
        panel.calcul.Checked = True
        Dim calc = Ui.Forms.Form4
        ' The calculator reads the clip's 2 s length on its own, so the test waits for it.
        Ui.WaitFor(Function() calc.sec.Text = "2")
        calc.t.Text = "1"
        calc.tv.PerformClick()
        ' 1 Mo over 2 s is 4000 kb/s, less the panel's 320 kb/s of audio.
        Assert.Equal("3680", calc.v.Text)
        panel.Button1.PerformClick()
        ' Button1 copies the result into Form2's Shared debit field and unchecks calcul.
        Assert.Equal("3680", FFMPEG.Form2.debit)
        Assert.False(panel.calcul.Checked)
        main.Close()
    End Sub
End Class

''' <summary>What the H.264 and settings tests share: a clean start, a run to its end, images.</summary>
Friend Module Encodes
    ''' <summary>The main window with these files listed, and the settings that the panel, the
    ''' in/out window and the calculator keep in Shared fields cleared.</summary>
    Function Main(ParamArray files As String()) As FFMPEG.Form1
        Ui.Reset()
        ' Only public Shared fields of type String are cleared; Shared fields of other types keep
        ' their values.
        For Each type In {GetType(FFMPEG.Form2), GetType(FFMPEG.Form3), GetType(FFMPEG.Form4)}
            For Each field In type.GetFields(BindingFlags.Public Or BindingFlags.Static).Where(Function(f) f.FieldType Is GetType(String))
                field.SetValue(Nothing, Nothing)
            Next
        Next
        Dim form = Ui.Forms.Form1
        form.Show()
        form.CheckBox2.Checked = False
        form.ListBox1.Items.AddRange(files)
        Return form
    End Function

    ''' <summary>Starts the job chosen and waits until the window takes a new one.</summary>
    Sub Run(main As FFMPEG.Form1)
        main.demarrer.PerformClick()
        ' "demarrer" is disabled while a job runs, so its re-enabling marks the end.
        Ui.WaitFor(Function() main.demarrer.Enabled)
    End Sub

    ''' <summary>A fresh folder holding ten JPEG images, img_01.jpg to img_10.jpg.</summary>
    Function Images(name As String, size As String) As String
        Dim folder = Media.NewFolder(name)
        ' testsrc's first ten frames are written through "%02d" as img_01.jpg to img_10.jpg;
        ' waiting for exit makes sure they all exist before use.
        Process.Start(New ProcessStartInfo("ffmpeg", $"-v error -f lavfi -i testsrc=size={size}:rate=25 -frames:v 10 ""{folder}/img_%02d.jpg""") With {.UseShellExecute = False}).WaitForExit()
        Return folder
    End Function
End Module
