Imports System.Globalization
Imports System.Speech.Synthesis
Imports System.Threading
Imports Microsoft.Win32
Imports NAudio.Wave

''' <summary>Job 11: text to speech, its voices, its player and the recordings it makes.</summary>
Public Class SpeechTests

    ''' <summary>
    ''' A new project with the speech panel open and culture filter index 0, the "All cultures"
    ''' entry, so the full voice list is shown.
    ''' </summary>
    Private Shared Function OpenSpeech() As FrmMain
        Dim f As FrmMain = Ui.Main
        f.MnuFileNew.PerformClick()
        f.MnuContentFileTTS.PerformClick()
        f.CmbCultures.SelectedIndex = 0
        Return f
    End Function

    <Fact>
    Public Sub VoicesAreListedFilteredByCultureAndChosen()
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenSpeech()
                Assert.True(f.PnlTTS.Visible And f.PnlTTSR.Visible)
                Assert.Equal("All cultures", f.CmbCultures.Items(0))
                ' The list is compared with the machine's installed voices, so this count depends
                ' on the voices installed.
                Assert.True(f.CmbTTS.Items.Count > 20)
                Dim sFrench As String = New CultureInfo("fr-FR").DisplayName
                ' Choosing a culture by its display name filters the list to the installed voices
                ' with that display name, in installed order.
                f.CmbCultures.SelectedItem = sFrench
                Dim aFrench As String() = f.ttsVoice.GetInstalledVoices().Where(Function(v) v.VoiceInfo.Culture.DisplayName = sFrench).Select(Function(v) v.VoiceInfo.Name).ToArray()
                Assert.NotEmpty(aFrench)
                Assert.Equal(aFrench, f.CmbTTS.Items.Cast(Of String)().ToArray())
                ' The first voice of the filtered list becomes the selection and is written to the
                ' registry at once.
                Assert.Equal(aFrench(0), f.sSelectedTTSVoice)
                Assert.Equal(aFrench(0), Registry.GetValue(FrmMain.csRoot, "TTS voice", ""))
                ' The gender label and picture are expected to match this voice: "Male - " and the
                ' culture name, with the male picture.
                Assert.Equal("Male - " & sFrench, f.LblGenderTTS.Text)
                Assert.Same(f.PicMale.Image, f.PicGender.Image)
                f.CmbCultures.SelectedIndex = 0
                Assert.True(f.CmbTTS.Items.Count > aFrench.Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub TextIsImportedAndSpokenPausedResumedAndStopped()
        Dim sText As String = Path.Combine(TestMedia.Folder, "speech.txt")
        ' Twelve words, so speech is still running when it is paused after the 800 ms wait.
        File.WriteAllText(sText, "One two three four five six seven eight nine ten eleven twelve.")
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenSpeech()
                Ui.Answer(sText)
                f.BtnImportTTS.PerformClick()
                Assert.Equal("One two three four five six seven eight nine ten eleven twelve.", f.RtfTTS.Text.TrimEnd())
                ' Setting Value does not raise the TrackBar Scroll event, which comes only from
                ' the user, so the handler is called by name.
                f.TrkTTS.Value = 5
                Ui.Invoke(f, "TrkTTS_Scroll", Nothing, EventArgs.Empty)
                Assert.Equal(5, f.ttsVoice.Rate)
                Ui.Invoke(f, "LblTTSNormal_Click", Nothing, EventArgs.Empty)
                Assert.Equal(0, f.ttsVoice.Rate)
                ' Play starts asynchronous speech and enables TmrTTS; the second block checks
                ' pause and resume.
                f.BtnPlayTTS.PerformClick()
                Assert.Equal(SynthesizerState.Speaking, f.ttsVoice.State)
                Assert.True(f.TmrTTS.Enabled)
            End Sub)
        Thread.Sleep(800)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' The same button toggles between pause and resume.
                f.BtnPlayTTS.PerformClick()
                Assert.Equal(SynthesizerState.Paused, f.ttsVoice.State)
                f.BtnPlayTTS.PerformClick()
                Assert.Equal(SynthesizerState.Speaking, f.ttsVoice.State)
                ' Stop disables the timer. The Ready state is checked only after a further wait.
                f.BtnStopTTS.PerformClick()
                Assert.False(f.TmrTTS.Enabled)
            End Sub)
        Thread.Sleep(500)
        Ui.Run(Sub() Assert.Equal(SynthesizerState.Ready, Ui.Main.ttsVoice.State))
    End Sub

    <Fact>
    Public Sub CreateMakesAWavAndAnMp3ThatOpenAsTheAudioTrack()
        Dim sWav As String = Path.Combine(TestMedia.Folder, "spoken.wav")
        Dim sMp3 As String = Path.Combine(TestMedia.Folder, "spoken.mp3")
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenSpeech()
                ' Picks the first installed en-GB voice; First throws if the machine has none.
                f.CmbTTS.SelectedItem = f.ttsVoice.GetInstalledVoices().First(Function(v) v.VoiceInfo.Culture.Name = "en-GB").VoiceInfo.Name
                f.RtfTTS.Text = "Welcome to the lesson. Listen and repeat."
                ' The WAV is expected as 32000 Hz, 16-bit mono, opened as the audio track, with
                ' the speech panel closed.
                Ui.Answer(sWav)
                f.BtnRecordTTS.PerformClick()
                Assert.Equal("spoken.wav", f.TxtMediaFilename.Text)
                Assert.False(f.PnlTTS.Visible)
                Using wfr As New WaveFileReader(sWav)
                    Assert.Equal({32000, 16, 1}, {wfr.WaveFormat.SampleRate, wfr.WaveFormat.BitsPerSample, wfr.WaveFormat.Channels})
                    ' The duration label uses mm:ss.fff and must equal the file's own length,
                    ' between 1.5 and 6 seconds for this sentence.
                    Assert.Equal(wfr.TotalTime.ToString("mm\:ss\.fff"), f.LblMediaDuration.Text)
                    Assert.InRange(wfr.TotalTime.TotalSeconds, 1.5, 6)
                End Using

                ' The panel is opened again for an MP3 recording, whose label is parsed back with
                ' the invariant culture.
                f.MnuContentFileTTS.PerformClick()
                Ui.Answer(sMp3)
                f.BtnRecordTTS.PerformClick()
                Assert.Equal("spoken.mp3", f.TxtMediaFilename.Text)
                Assert.InRange(TimeSpan.ParseExact(f.LblMediaDuration.Text, "mm\:ss\.fff", CultureInfo.InvariantCulture).TotalSeconds, 1.5, 6)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateAfterATrackHasPlayedWritesItsFile()
        Dim sWav As String = Path.Combine(TestMedia.Folder, "after.wav")
        ' A track has already played to its end before the speech panel is opened.
        MediaTests.PlayAShortTrackToItsEnd()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                f.MnuContentFileTTS.PerformClick()
                f.RtfTTS.Text = "Hello."
                ' Cancel in the save dialog writes nothing and leaves the track and the panel as they were.
                Ui.Answer("Cancel", sWav)
                f.BtnRecordTTS.PerformClick()
                Assert.False(File.Exists(sWav))
                Assert.True(f.PnlTTS.Visible)
                ' Stop rewinds the track to zero; the second recording then runs without any
                ' message.
                f.BtnAudioStop.PerformClick()
                Assert.Equal(TimeSpan.Zero, f.auReader.CurrentTime)
                Ui.Answer(sWav)
                f.BtnRecordTTS.PerformClick()
                Assert.Empty(Ui.Messages)
                Assert.True(File.Exists(sWav))
                Assert.Equal("after.wav", f.TxtMediaFilename.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateWithNoVoiceSelectedGivesItsMessage()
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenSpeech()
                f.RtfTTS.Text = "Hello."
                ' With the voice list emptied, a recording is expected to give a message naming
                ' ArgumentOutOfRangeException and to leave the panel open.
                f.CmbTTS.Items.Clear()
                Ui.Answer("OK")
                f.BtnRecordTTS.PerformClick()
                Assert.Contains(Ui.Messages, Function(s) s.Contains("ArgumentOutOfRangeException"))
                Assert.True(f.PnlTTS.Visible)
                ' Fills the voice list again, so the window is usable afterwards.
                Ui.Invoke(f, "GetAvailableVoices")
            End Sub)
    End Sub
End Class
