' Stand-in for System.Speech.AudioFormat (Mono has no System.Speech): the PCM format that the
' SpeechSynthesizer stand-in writes to a wave file or an audio stream.
Namespace AudioFormat

    Public Enum AudioBitsPerSample
        Sixteen = 16
    End Enum

    Public Enum AudioChannel
        Mono = 1
    End Enum

    Public Class SpeechAudioFormatInfo
        Public ReadOnly Property SamplesPerSecond As Integer
        Public ReadOnly Property BitsPerSample As AudioBitsPerSample
        Public ReadOnly Property ChannelCount As AudioChannel

        Public Sub New(samplesPerSecond As Integer, bitsPerSample As AudioBitsPerSample, channel As AudioChannel)
            Me.SamplesPerSecond = samplesPerSecond
            Me.BitsPerSample = bitsPerSample
            ChannelCount = channel
        End Sub
    End Class
End Namespace
