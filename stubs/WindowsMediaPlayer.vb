' Stand-in for the Windows Media Player ActiveX control (AxWMPLib, WMPLib), a renderer that can't
' be had here. It shows nothing; it holds the state that Form3 reads: the media's duration (read
' from the file at URL with ffprobe) and a play position that moves with the clock while playing.
Namespace Global.WMPLib

    Public Enum WMPPlayState
        wmppsUndefined
        wmppsStopped
        wmppsPaused
        wmppsPlaying
    End Enum

    Public Interface IWMPControls3
        Sub [step](frames As Integer)
    End Interface

    Public Class Settings
        Public Property volume As Integer = 50
        Public Property autoStart As Boolean = True
    End Class

    Public Class Media
        Public Property duration As Double

        Public ReadOnly Property durationString As String
            Get
                Return Controls.Clock(duration)
            End Get
        End Property
    End Class

    Public Class Controls
        Implements IWMPControls3

        Friend State As WMPPlayState = WMPPlayState.wmppsStopped
        Friend Media As New Media
        Private position As Double
        Private startedAt As Date

        Friend Shared Function Clock(seconds As Double) As String
            Return String.Format("{0:00}:{1:00}", Int(seconds / 60), Int(seconds) Mod 60)
        End Function

        Public Property currentPosition As Double
            Get
                If State <> WMPPlayState.wmppsPlaying Then Return position
                Return Math.Min(position + (Date.Now - startedAt).TotalSeconds, Media.duration)
            End Get
            Set(value As Double)
                position = Math.Max(0, Math.Min(value, Media.duration))
                startedAt = Date.Now
            End Set
        End Property

        Public ReadOnly Property currentPositionString As String
            Get
                Return Clock(currentPosition)
            End Get
        End Property

        Public Sub play()
            position = currentPosition
            startedAt = Date.Now
            State = WMPPlayState.wmppsPlaying
        End Sub

        Public Sub pause()
            position = currentPosition
            State = WMPPlayState.wmppsPaused
        End Sub

        Public Sub [stop]()
            position = 0
            State = WMPPlayState.wmppsStopped
        End Sub

        ''' <summary>
        ''' Each frame here counts a fixed 0.04 s whatever the media, unlike the real control, which
        ''' steps by the video's own frames.
        ''' </summary>
        Public Sub [step](frames As Integer) Implements IWMPControls3.step
            pause()
            currentPosition = position + frames * 0.04
        End Sub
    End Class

End Namespace

Namespace Global.AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private mediaUrl As String = ""

        Public Property uiMode As String
        Public Property Ctlenabled As Boolean
        Public Property enableContextMenu As Boolean
        Public Property stretchToFit As Boolean
        Public Property OcxState As System.Windows.Forms.AxHost.State
        Public ReadOnly Property settings As New WMPLib.Settings
        Public ReadOnly Property Ctlcontrols As New WMPLib.Controls

        Public ReadOnly Property currentMedia As WMPLib.Media
            Get
                Return Ctlcontrols.Media
            End Get
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return Ctlcontrols.State
            End Get
        End Property

        ' Loading a file reads its duration with ffprobe (Debian's package) and, as the real
        ' player does, starts playing unless settings.autoStart is off.
        Public Property URL As String
            Get
                Return mediaUrl
            End Get
            Set(value As String)
                mediaUrl = value
                ' The duration is read before the setter returns, unlike the real control, which
                ' opens media asynchronously; a file ffprobe can't read leaves a duration of 0
                ' here.
                Dim probe As New Process
                probe.StartInfo = New ProcessStartInfo("ffprobe", "-v error -show_entries format=duration -of csv=p=0 """ & value.Replace("\", "/") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True}
                probe.Start()
                Dim seconds As Double
                Double.TryParse(probe.StandardOutput.ReadToEnd().Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, seconds)
                probe.WaitForExit()
                Ctlcontrols.Media = New WMPLib.Media With {.duration = seconds}
                Ctlcontrols.stop()
                If settings.autoStart Then Ctlcontrols.play()
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
