Imports System.Threading
Imports LibVLCSharp.Shared
Imports NAudio.Wave

''' <summary>Jobs 9 and 10: the audio and the video master track, opened from the Content menu.</summary>
Public Class MediaTests

    ''' <summary>Opens a master track through its menu and the file dialog, in a new project.</summary>
    Public Shared Sub OpenTrack(f As FrmMain, mnuTrack As ToolStripMenuItem, sFile As String)
        ' File > New comes before the track menu, so every caller, including the loop in
        ' AWavOpensAndZoomsAndSeeksAndPlays and ProjectTests.BuildProject, gets the track in a
        ' fresh project rather than on top of the one before.
        f.MnuFileNew.PerformClick()
        Ui.Answer(sFile)
        mnuTrack.PerformClick()
    End Sub

    ''' <summary>Opens a one-second WAV as the master track and plays it to its end.</summary>
    Public Shared Sub PlayAShortTrackToItsEnd()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                OpenTrack(f, f.MnuContentFileAudio, TestMedia.Wav("short.wav", 1))
                f.BtnAudioPlay.PerformClick()
            End Sub)
        ' The wait is the one-second track plus 800 ms, so playback has reached its end before the
        ' caller goes on; ASecondWavOpensAfterTheFirstPlayedToItsEnd depends on that.
        Thread.Sleep(1800)
    End Sub

    ''' <summary>Waits, five seconds at most, until the condition holds for the window.</summary>
    Private Shared Sub WaitUntil(bCondition As Func(Of FrmMain, Boolean))
        ' The limit is fixed before the first check, and running out of time throws nothing: a
        ' condition that never holds just returns after about five seconds, and the caller's own
        ' assertions then fail.
        Dim dLimit As Date = Date.Now.AddSeconds(5)
        Dim bDone As Boolean
        Do
            ' Each pass sleeps first, so even a condition that already holds costs 100 ms; the
            ' condition is then read again from the window.
            Thread.Sleep(100)
            Ui.Run(Sub() bDone = bCondition(Ui.Main))
        Loop Until bDone Or Date.Now > dLimit
    End Sub

    ''' <summary>Pixels of the timeline's waveform band (y 80 to 140) that are not the background.</summary>
    Private Shared Function WavePixels(f As FrmMain, xFrom As Integer, xTo As Integer) As Integer
        ' Pixels are read from the bitmap in the window's bmp field, not from the control's image
        ' on screen.
        Dim bmp As Bitmap = Ui.Field(f, "bmp")
        Dim iCount As Integer = 0
        For x As Integer = xFrom To xTo
            ' Rows 80 to 139 are 60 pixels, so one fully drawn column adds 60; x 42 to 68 is 27
            ' columns, at most 1620.
            For y As Integer = 80 To 139
                ' A pixel counts only when its ARGB equals cForeColour exactly, so pixels of any
                ' other colour add nothing.
                If bmp.GetPixel(x, y).ToArgb() = f.cForeColour.ToArgb() Then iCount += 1
            Next
        Next
        Return iCount
    End Function

    <Fact>
    Public Sub AWavOpensAndZoomsAndSeeksAndPlays()
        ' A six-second tone file; the checks below show the tone fills the first 3 s and silence
        ' the rest.
        Dim sWav As String = TestMedia.Wav("tone.wav", 6)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                OpenTrack(f, f.MnuContentFileAudio, sWav)
                Assert.Equal("00:06.000", f.LblMediaDuration.Text)
                ' At zoom 1 the tone (0 to 3 s) lies at x 40 to 70 of the timeline, the silence after it.
                Assert.True(WavePixels(f, 42, 68) > 500)
                ' Below 60 over 27 silent columns allows no more than one column's height of
                ' drawing in total.
                Assert.True(WavePixels(f, 72, 98) < 60)
                Dim iWidth As Integer = f.PicGraphe.Width
                ' At zoom 0 a second is 10 px, so the 6 s track is 60 px; zoom 1 adds 60, doubling
                ' it.
                f.TrkZoom.Value = 1
                Assert.Equal(iWidth + 60, f.PicGraphe.Width)
                ' Zoom -2 takes 45 px off, leaving 15 px, a quarter of the zoom-0 width.
                f.TrkZoom.Value = -2
                Assert.Equal(iWidth - 45, f.PicGraphe.Width)
                ' Back to zoom 0, so the click below maps 10 px to a second.
                f.TrkZoom.Value = 0
                ' The handler gets x 65, 25 px past the 40 px margin, which is 2.5 s at 10 px a
                ' second, hence 00:02.500.
                Ui.Invoke(f, "PicGraphe_Click", f.PicGraphe, New MouseEventArgs(MouseButtons.Left, 1, 40 + 25, 100, 0))
                Assert.Equal("00:02.500", f.LblMediaPosition.Text)
                f.ChkExtraTime.Checked = True
                ' Four extra seconds make 6 + 4 = 10 s of duration and 40 more pixels of timeline,
                ' again 10 px a second.
                f.NumExtraTime.Value = 4
                Assert.Equal("00:10.000", f.LblMediaDuration.Text)
                Assert.Equal(iWidth + 40, f.PicGraphe.Width)
                ' Playback starts from the 2.5 s just clicked.
                f.BtnAudioPlay.PerformClick()
            End Sub)
        Thread.Sleep(1500)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Assert.Equal(PlaybackState.Playing, f.auWaveOut.PlaybackState)
                ' Starting at 2.5 s, 1.5 s of play reaches about 4 s; 3.3 s leaves room for a slow
                ' start.
                Assert.True(f.auReader.CurrentTime > TimeSpan.FromSeconds(3.3))
                Assert.NotEqual("00:02.500", f.LblMediaPosition.Text)
                ' A second click on Play pauses rather than stopping.
                f.BtnAudioPlay.PerformClick()
                Assert.Equal(PlaybackState.Paused, f.auWaveOut.PlaybackState)
                ' Stop rewinds both the label and the reader to zero.
                f.BtnAudioStop.PerformClick()
                Assert.Equal("00:00.000", f.LblMediaPosition.Text)
                Assert.Equal(TimeSpan.Zero, f.auReader.CurrentTime)
            End Sub)
        ' The timeline of an audio or a video track that fits the panel does not scroll when the
        ' player's cursor nears its right edge.
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' Each tuple pairs a track menu with an 80-second file and the name of that
                ' track's timer tick handler, so audio and video go through the same checks.
                For Each k In {(f.MnuContentFileAudio, TestMedia.Wav("tone80.wav", 80), "TmrAudio_Tick"), (f.MnuContentFileVideo, TestMedia.Mp4("long.mp4", 80), "TmrVideo_Tick")}
                    OpenTrack(f, k.Item1, k.Item2)
                    ' x 825 is 785 px past the margin, 78.5 s into the 80-second track, near its
                    ' right end.
                    Ui.Click(f.PicGraphe, 40 + 785, 100)
                    Ui.Invoke(f, k.Item3, Nothing, EventArgs.Empty)
                    ' The horizontal scroll of PnlMediaR must still be zero after the tick.
                    Assert.Equal(0, f.PnlMediaR.HorizontalScroll.Value)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ASecondWavOpensAfterTheFirstPlayedToItsEnd()
        PlayAShortTrackToItsEnd()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' The second file opens without File > New, on the window whose track has just
                ' played to its end.
                Ui.Answer(TestMedia.Wav("second.wav", 4))
                f.MnuContentFileAudio.PerformClick()
                Assert.Equal("00:04.000", f.LblMediaDuration.Text)
                ' x 42 to 58 is 17 columns, the part of the timeline inside the new four-second
                ' file.
                Assert.True(WavePixels(f, 42, 58) > 300)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnMp3OpensDrawsAndPlays()
        Dim sMp3 As String = TestMedia.Mp3("tone.mp3", 4)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                OpenTrack(f, f.MnuContentFileAudio, sMp3)
                ' StartsWith accepts 00:04.000 to 00:04.099, as an MP3 of four seconds need not
                ' decode to exactly 4000 ms.
                Assert.StartsWith("00:04.0", f.LblMediaDuration.Text)
                ' The threshold is lower than for the WAV and covers x 42 to 78, inside the four
                ' seconds.
                Assert.True(WavePixels(f, 42, 78) > 100)
                f.BtnAudioPlay.PerformClick()
            End Sub)
        Thread.Sleep(1200)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' 1.2 s of waiting against 0.6 s leaves half the time for playback to start.
                Assert.True(f.auReader.CurrentTime > TimeSpan.FromSeconds(0.6))
                f.BtnAudioStop.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub AWmaTrackAndABrokenVideoGiveTheirMessage()
        Dim sWma As String = Path.Combine(TestMedia.Folder, "voice.wma")
        ' A WAV copied under a .wma name: the content is WAV, only the extension differs.
        File.Copy(TestMedia.Wav("voice.wav", 1), sWma, True)
        Dim sMp4 As String = Path.Combine(TestMedia.Folder, "broken.mp4")
        ' Plain text saved under an .mp4 name.
        File.WriteAllText(sMp4, "This is not a video.")
        ' A bare MPEG-1 stream plays, but LibVLC finds no duration in it.
        Dim sMpg As String = TestMedia.Ffmpeg("lengthless.mpg", "-f lavfi -i testsrc=duration=40:size=160x120:rate=25 -f mpeg1video")
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                OpenTrack(f, f.MnuContentFileAudio, sWma)
                OpenTrack(f, f.MnuContentFileVideo, sMp4)
                Dim dStart As Date = Date.Now
                OpenTrack(f, f.MnuContentFileVideo, sMpg)
                ' The lengthless stream must give up within 20 s rather than waiting indefinitely
                ' for a duration.
                Assert.True(Date.Now - dStart < TimeSpan.FromSeconds(20))
                ' Exactly three copies of the message, as many as the three files opened here.
                Assert.Equal(3, Ui.Messages.Where(Function(s) s = "Impossible to get the media duration...").Count())
            End Sub)
    End Sub

    <Fact>
    Public Sub AnMp4OpensAndPlaysInTheVideoPanel()
        Dim sMp4 As String = TestMedia.Mp4("clip.mp4", 3)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                OpenTrack(f, f.MnuContentFileVideo, sMp4)
                Assert.Equal("00:03.000", f.LblMediaDuration.Text)
                ' An MP4 opens in the video panel, which becomes visible.
                Assert.True(f.PnlVideo.Visible)
                f.BtnVideoPlay.PerformClick()
            End Sub)
        ' 1.5 s of playback before the position is checked.
        Thread.Sleep(1500)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Assert.Equal(VLCState.Playing, f.mPlayer.State)
                Assert.NotEqual("00:00.000", f.LblMediaPosition.Text)
                f.BtnVideoPlay.PerformClick()
                ' The state changes asynchronously, so 300 ms pass before the pause is checked.
                Thread.Sleep(300)
                Assert.Equal(VLCState.Paused, f.mPlayer.State)
                f.BtnVideoStop.PerformClick()
                ' Stop puts the position label back to zero.
                Assert.Equal("00:00.000", f.LblMediaPosition.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AnMp4PlaysFromTheClickedTimeAndAgainAfterItsEnd()
        Dim sMp4 As String = TestMedia.Mp4("five.mp4", 5)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                OpenTrack(f, f.MnuContentFileVideo, sMp4)
                ' x 70 is 30 px past the margin, 3 s into the five-second clip.
                Ui.Click(f.PicGraphe, 40 + 30, 100)
                f.BtnVideoPlay.PerformClick()
            End Sub)
        ' Time stays at zero until the player has really started.
        WaitUntil(Function(f) f.mPlayer.Time > 0)
        ' 2500 to 4500 ms brackets the 3 s start plus whatever played during the wait.
        Ui.Run(Sub() Assert.InRange(Ui.Main.mPlayer.Time, 2500L, 4500L))
        ' At the clip's end the player is stopped; Play starts it again from the clicked time.
        WaitUntil(Function(f) f.mPlayer.State = VLCState.Stopped)
        Ui.Run(Sub() Ui.Main.BtnVideoPlay.PerformClick())
        WaitUntil(Function(f) f.mPlayer.Time > 0)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Assert.Equal(VLCState.Playing, f.mPlayer.State)
                ' The second run again starts near the 3 s clicked before the clip ended.
                Assert.InRange(f.mPlayer.Time, 2500L, 4500L)
                f.BtnVideoStop.PerformClick()
            End Sub)
    End Sub
End Class
