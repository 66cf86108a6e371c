' Stand-in for the Windows Media Player ActiveX control, which needs COM and Windows. It makes no
' sound: it reads the file's length with TagLibSharp, lets the position follow the clock while it
' plays, and stops with wmppsMediaEnded at the end of the track. Only what HARMONIZER calls is here.

Namespace Global.WMPLib
    Public Enum WMPPlayState
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
    End Enum
End Namespace

Namespace Global.AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event StatusChange As EventHandler

        Public Property OcxState As AxHost.State
        Public ReadOnly Property Ctlcontrols As New PlayerControls(Me)
        Public ReadOnly Property settings As New PlayerSettings
        Public ReadOnly Property currentMedia As New PlayerMedia
        Public ReadOnly Property playState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsStopped

        ' The position at the last start, pause or seek, and the clock that runs from it.
        Friend StartPosition As Double
        Friend ReadOnly Clock As New Stopwatch
        ' Opening is asynchronous, as in the real control: the file starts at the next tick.
        Private WithEvents Ticker As New Timer With {.Interval = 50}
        Private OpenPending As Boolean
        Private strURL As String = ""

        Public Property URL As String
            Get
                Return strURL
            End Get
            Set(value As String)
                Ctlcontrols.stop()
                strURL = value
                currentMedia.duration = 0
                Using f = TagLib.File.Create(value)
                    currentMedia.duration = f.Properties.Duration.TotalSeconds
                End Using
                OpenPending = True
                Ticker.Start()
            End Set
        End Property

        Friend Sub SetState(state As WMPLib.WMPPlayState)
            If _playState = state Then Return
            _playState = state
            If state = WMPLib.WMPPlayState.wmppsPlaying Then Clock.Restart() Else Clock.Reset()
            Ticker.Enabled = (state = WMPLib.WMPPlayState.wmppsPlaying) OrElse OpenPending
            RaiseEvent StatusChange(Me, EventArgs.Empty)
        End Sub

        Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
            If OpenPending Then
                OpenPending = False
                Ctlcontrols.play()
            ElseIf playState = WMPLib.WMPPlayState.wmppsPlaying AndAlso Ctlcontrols.currentPosition >= currentMedia.duration Then
                StartPosition = currentMedia.duration
                SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
            End If
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PlayerControls
        Private ReadOnly Player As AxWindowsMediaPlayer

        Friend Sub New(player As AxWindowsMediaPlayer)
            Me.Player = player
        End Sub

        Public Sub play()
            If Player.URL = "" Then Return
            If Player.playState = WMPLib.WMPPlayState.wmppsMediaEnded Then Player.StartPosition = 0
            Player.SetState(WMPLib.WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause()
            If Player.playState <> WMPLib.WMPPlayState.wmppsPlaying Then Return
            Player.StartPosition = currentPosition
            Player.SetState(WMPLib.WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            Player.StartPosition = 0
            Player.SetState(WMPLib.WMPPlayState.wmppsStopped)
        End Sub

        ''' <summary>Seconds from the start of the track, never past its end.</summary>
        Public Property currentPosition As Double
            Get
                Return Math.Min(Player.StartPosition + Player.Clock.Elapsed.TotalSeconds, Player.currentMedia.duration)
            End Get
            Set(value As Double)
                Player.StartPosition = Math.Max(0, Math.Min(value, Player.currentMedia.duration))
                If Player.Clock.IsRunning Then Player.Clock.Restart() Else Player.Clock.Reset()
            End Set
        End Property

        Public ReadOnly Property currentPositionString As String
            Get
                Dim t = TimeSpan.FromSeconds(Math.Floor(currentPosition))
                Return CInt(Math.Floor(t.TotalMinutes)).ToString("00") & ":" & t.Seconds.ToString("00")
            End Get
        End Property
    End Class

    Public Class PlayerSettings
        ''' <summary>0 to 100.</summary>
        Public Property volume As Integer = 50
    End Class

    Public Class PlayerMedia
        ''' <summary>Length of the open file in seconds.</summary>
        Public Property duration As Double
    End Class
End Namespace
