' Stand-in for System.Speech.Synthesis (Mono has no System.Speech), handing on to Debian's espeak-ng:
' the installed voices are espeak-ng's voice list, and each Speak synthesizes the text with
' "espeak-ng -v VOICE -s WPM -a VOLUME -w FILE" (16-bit mono PCM at 22050 Hz), resampled by NAudio
' to the format asked for. Speech to the default device goes to no speaker (there is no sound card
' here): the synthesizer stays Speaking, or Paused, for the length of the speech.
Imports System.Collections.ObjectModel
Imports System.Diagnostics
Imports System.Globalization
Imports System.Threading
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders
Imports System.Speech.AudioFormat

Namespace Synthesis

    Public Enum SynthesizerState
        Ready
        Speaking
        Paused
    End Enum

    Public Enum VoiceGender
        NotSet
        Male
        Female
    End Enum

    Public Class VoiceInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property Culture As CultureInfo
        Public ReadOnly Property Gender As VoiceGender
        Friend ReadOnly Property Id As String

        Friend Sub New(sName As String, sId As String, oCulture As CultureInfo, vgGender As VoiceGender)
            Name = sName
            Id = sId
            Culture = oCulture
            Gender = vgGender
        End Sub
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo

        Friend Sub New(info As VoiceInfo)
            VoiceInfo = info
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Private Shared aVoices As ReadOnlyCollection(Of InstalledVoice)
        Private oVoice As VoiceInfo
        Private oWaveFile As WaveFileWriter
        Private oStream As Stream
        Private oFormat As SpeechAudioFormatInfo
        Private bToDevice As Boolean = True
        Private iCancel As Integer
        Private ReadOnly oLock As New Object

        ''' <summary>
        ''' Rate and Volume take any value here, where System.Speech throws
        ''' ArgumentOutOfRangeException for a Rate outside -10 to 10 or a Volume outside 0 to 100;
        ''' State can also be set here, where the library's State is read-only.
        ''' </summary>
        Public Property Rate As Integer
        Public Property Volume As Integer = 100
        Public Property State As SynthesizerState = SynthesizerState.Ready

        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            If aVoices Is Nothing Then aVoices = ReadVoiceList()
            Return aVoices
        End Function

        ' espeak-ng --voices: "Pty Language Age/Gender VoiceName File Other-languages", one voice a line.
        Private Shared Function ReadVoiceList() As ReadOnlyCollection(Of InstalledVoice)
            Dim lVoices As New List(Of InstalledVoice)
            For Each sLine As String In RunEspeak("--voices", Nothing).Split(ControlChars.Lf).Skip(1)
                Dim aFields As String() = sLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If aFields.Length < 4 Then Continue For
                Dim vgGender As VoiceGender = VoiceGender.NotSet
                If aFields(2).EndsWith("M") Then vgGender = VoiceGender.Male
                If aFields(2).EndsWith("F") Then vgGender = VoiceGender.Female
                lVoices.Add(New InstalledVoice(New VoiceInfo(aFields(3), aFields(1), CultureOf(aFields(1)), vgGender)))
            Next
            Return lVoices.AsReadOnly()
        End Function

        Private Shared Function CultureOf(sLanguage As String) As CultureInfo
            For Each sName As String In {sLanguage, sLanguage.Split("-"c)(0)}
                Try
                    Return CultureInfo.GetCultureInfo(sName)
                Catch ex As CultureNotFoundException
                End Try
            Next
            Return CultureInfo.InvariantCulture
        End Function

        Public Sub SelectVoice(name As String)
            oVoice = GetInstalledVoices().Select(Function(v) v.VoiceInfo).FirstOrDefault(Function(v) v.Name = name)
            If oVoice Is Nothing Then Throw New ArgumentException("Voice not installed: " & name, NameOf(name))
        End Sub

        Public Sub SetOutputToWaveFile(path As String, formatInfo As SpeechAudioFormatInfo)
            SetOutputToNull()
            oFormat = formatInfo
            oWaveFile = New WaveFileWriter(path, New WaveFormat(formatInfo.SamplesPerSecond, formatInfo.BitsPerSample, formatInfo.ChannelCount))
        End Sub

        Public Sub SetOutputToAudioStream(audioDestination As Stream, formatInfo As SpeechAudioFormatInfo)
            SetOutputToNull()
            oFormat = formatInfo
            oStream = audioDestination
        End Sub

        Public Sub SetOutputToNull()
            oWaveFile?.Dispose()
            oWaveFile = Nothing
            oStream = Nothing
            bToDevice = False
        End Sub

        Public Sub Speak(textToSpeak As String)
            Speak(textToSpeak, iCancel)
        End Sub

        ' iTicket is the cancel count when the speech was asked for: SpeakAsyncCancelAll raises it.
        Private Sub Speak(textToSpeak As String, iTicket As Integer)
            SyncLock oLock
                State = SynthesizerState.Speaking
                Try
                    If iCancel <> iTicket Then Exit Sub
                    Dim sWave As String = Path.GetTempFileName()
                    Try
                        Dim iWpm As Integer = CInt(Math.Max(80, Math.Min(450, 175 * Math.Pow(3, Rate / 10.0))))
                        RunEspeak(String.Format("-v {0} -s {1} -a {2} -w ""{3}"" --stdin", If(oVoice?.Id, "en"), iWpm, Volume, sWave), textToSpeak)
                        Using oReader As New WaveFileReader(sWave)
                            If bToDevice Then
                                PlayOnNoDevice(oReader.TotalTime, iTicket)
                            ElseIf oWaveFile IsNot Nothing OrElse oStream IsNot Nothing Then
                                WritePcm(oReader)
                            End If
                        End Using
                    Finally
                        File.Delete(sWave)
                    End Try
                Finally
                    State = SynthesizerState.Ready
                End Try
            End SyncLock
        End Sub

        ''' <summary>
        ''' Each call starts its own background thread and returns nothing, where System.Speech
        ''' queues the prompt, returns a Prompt and raises SpeakStarted and SpeakCompleted; this
        ''' class raises no events at all.
        ''' </summary>
        Public Sub SpeakAsync(textToSpeak As String)
            State = SynthesizerState.Speaking
            Dim iTicket As Integer = iCancel
            Dim tSpeak As New Thread(Sub() Speak(textToSpeak, iTicket)) With {.IsBackground = True}
            tSpeak.Start()
        End Sub

        Public Sub Pause()
            If State = SynthesizerState.Speaking Then State = SynthesizerState.Paused
        End Sub

        Public Sub [Resume]()
            If State = SynthesizerState.Paused Then State = SynthesizerState.Speaking
        End Sub

        Public Sub SpeakAsyncCancelAll()
            Interlocked.Increment(iCancel)
        End Sub

        ' The speech lasts its length, the paused time left out, unless it is cancelled.
        Private Sub PlayOnNoDevice(tLength As TimeSpan, iTicket As Integer)
            Dim tPlayed As TimeSpan = TimeSpan.Zero
            Dim dLast As DateTime = DateTime.UtcNow
            Do While tPlayed < tLength AndAlso iCancel = iTicket
                Thread.Sleep(10)
                Dim dNow As DateTime = DateTime.UtcNow
                If State = SynthesizerState.Speaking Then tPlayed += dNow - dLast
                dLast = dNow
            Loop
        End Sub

        Private Sub WritePcm(oReader As WaveFileReader)
            Dim spSpeech As ISampleProvider = oReader.ToSampleProvider()
            If spSpeech.WaveFormat.SampleRate <> oFormat.SamplesPerSecond Then spSpeech = New WdlResamplingSampleProvider(spSpeech, oFormat.SamplesPerSecond)
            Dim wpPcm As New SampleToWaveProvider16(spSpeech)
            Dim aBuffer(16383) As Byte
            Do
                Dim iRead As Integer = wpPcm.Read(aBuffer, 0, aBuffer.Length)
                If iRead <= 0 Then Exit Do
                If oWaveFile IsNot Nothing Then oWaveFile.Write(aBuffer, 0, iRead) Else oStream.Write(aBuffer, 0, iRead)
            Loop
        End Sub

        Private Shared Function RunEspeak(sArguments As String, sInput As String) As String
            Dim psi As New ProcessStartInfo("espeak-ng", sArguments) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardInput = True, .CreateNoWindow = True}
            Using p As Process = Process.Start(psi)
                If sInput IsNot Nothing Then p.StandardInput.Write(sInput)
                p.StandardInput.Close()
                Dim sOutput As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return sOutput
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SpeakAsyncCancelAll()
            SetOutputToNull()
        End Sub
    End Class
End Namespace
