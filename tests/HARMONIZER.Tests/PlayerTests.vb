''' <summary>
''' Plays dropped tracks in the main window through PlayerA and PlayerB. It checks the play button,
''' the position bar, the quarter start, the move to the next row at three quarters, and the
''' crossfade. The player's position follows a Stopwatch from the last start or seek, so setting
''' currentPosition jumps there at once. Opening a URL starts playback only at the next 50 ms tick,
''' so each test waits before asserting.
''' </summary>
Public Class PlayerTests
    <Fact>
    Public Sub ClickPlaysTrackAndPlayButtonAndBarControlIt()
        SaveSettings(quarter:=False, advance:=False)
        Using main = OpenMainWindow()
            Drop(main, Mp3("Juliet", "Am", 20), Mp3("Kilo", "9A", 20))
            ClickRow(main, 0)
            ' trackPlay.Maximum reaching 20 shows the bar was sized to the track's 20 seconds.
            Assert.True(WaitFor(Function() main.PlayerA.playState = WMPPlayState.wmppsPlaying AndAlso main.trackPlay.Maximum = 20))
            Assert.EndsWith("Juliet.mp3", main.PlayerA.URL)
            Assert.Equal("Juliet", main.lblPlaySong.Text)
            Assert.Equal("Key: Am  OK: 1m  CS: 8A", main.lblPlayKey.Text)
            ' The track has just started, so its position is within the first second.
            Assert.InRange(main.PlayerA.Ctlcontrols.currentPosition, 0, 1)
            Raise(main.cmdPlayButton, "OnClick", EventArgs.Empty)
            ' The play button toggles between pause and play.
            Assert.Equal(WMPPlayState.wmppsPaused, main.PlayerA.playState)
            Raise(main.cmdPlayButton, "OnClick", EventArgs.Empty)
            Assert.Equal(WMPPlayState.wmppsPlaying, main.PlayerA.playState)
            ' Dragging the bar the user sees: Scroll, then the new value.
            Assert.Same(main.trackPlay, main.GetChildAtPoint(main.trackPlay.Location + New Size(5, 5), GetChildAtPointSkip.Invisible))
            Raise(main.trackPlay, "OnScroll", EventArgs.Empty)
            main.trackPlay.Value = 12
            Assert.Equal(WMPPlayState.wmppsPlaying, main.PlayerA.playState)
            ' The seek keeps the track playing; the range allows for the clock running since.
            Assert.InRange(main.PlayerA.Ctlcontrols.currentPosition, 12, 13)
        End Using
    End Sub

    <Fact>
    Public Sub AutoJumpStartsTrackAtAQuarter()
        SaveSettings(quarter:=True, advance:=False)
        Using main = OpenMainWindow()
            Drop(main, Mp3("Lima", "Am", 20))
            ClickRow(main, 0)
            Assert.True(WaitFor(Function() main.PlayerA.playState = WMPPlayState.wmppsPlaying))
            ' A quarter of the 20-second track is 5 seconds; the half second allows for the clock.
            Assert.InRange(main.PlayerA.Ctlcontrols.currentPosition, 5, 5.5)
        End Using
    End Sub

    <Fact>
    Public Sub PassingThreeQuartersStartsNextRow()
        SaveSettings(quarter:=False, advance:=True)
        Using main = OpenMainWindow()
            Drop(main, Mp3("Mike", "Am", 20), Mp3("November", "9A", 20))
            ClickRow(main, 0)
            Assert.True(WaitFor(Function() main.PlayerA.playState = WMPPlayState.wmppsPlaying AndAlso main.trackPlay.Maximum = 20))
            main.PlayerA.Ctlcontrols.currentPosition = 14
            ' 14 seconds is short of three quarters of 20, so the next track must not load yet.
            Assert.False(WaitFor(Function() main.PlayerA.URL.EndsWith("November.mp3"), 0.5))
            main.PlayerA.Ctlcontrols.currentPosition = 15
            ' At 15 seconds, three quarters of the track, the next row plays.
            Assert.True(WaitFor(Function() main.PlayerA.URL.EndsWith("November.mp3")))
            Assert.True(main.dGrid.Rows(1).Selected)
        End Using
    End Sub

    <Fact>
    Public Sub CrossfadeFadesNextTrackInOnTheOtherPlayer()
        SaveSettings(quarter:=False, advance:=True, crossfade:=True, volume:=20)
        Using main = OpenMainWindow()
            Drop(main, Mp3("Oscar", "Am", 20), Mp3("Papa", "9A", 20))
            ClickRow(main, 0)
            Assert.True(WaitFor(Function() main.PlayerA.playState = WMPPlayState.wmppsPlaying AndAlso main.trackPlay.Maximum = 20))
            Assert.Equal(20, main.PlayerA.settings.volume)
            main.PlayerA.Ctlcontrols.currentPosition = 15
            ' With crossfade on, the next track starts on PlayerB while PlayerA is still playing.
            Assert.True(WaitFor(Function() main.PlayerB.playState = WMPPlayState.wmppsPlaying AndAlso main.PlayerB.settings.volume > 0))
            Assert.EndsWith("Papa.mp3", main.PlayerB.URL)
            Assert.True(main.lblCrossFading.Visible)
            ' While fading, the two volumes share the saved volume of 20.
            Assert.Equal(20, main.PlayerA.settings.volume + main.PlayerB.settings.volume)
            Assert.True(WaitFor(Function() main.PlayerA.playState = WMPPlayState.wmppsStopped))
            Assert.Equal(19, main.PlayerB.settings.volume)
            Assert.True(WaitFor(Function() Not main.lblCrossFading.Visible))
        End Using
    End Sub
End Class
