' Stand-in for NAudio.Lame (not served here): a write-only Stream that takes 16-bit PCM and
' writes it, encoded to MP3 by Debian's libmp3lame (libmp3lame.so.0), to the target stream.
' Disposing it flushes the last frames; the target stream stays open for its owner to close.
Imports System.Runtime.InteropServices
Imports NAudio.Wave

Public Class LameMP3FileWriter
    Inherits Stream

    ''' <summary>
    ''' Binds straight to the system libmp3lame.so.0, whereas NAudio.Lame loads the LAME DLLs it
    ''' ships for Windows, so this stub works only where that shared library can be found.
    ''' </summary>
    Private Const csLame As String = "libmp3lame.so.0"
    <DllImport(csLame)> Private Shared Function lame_init() As IntPtr
    End Function
    <DllImport(csLame)> Private Shared Function lame_set_in_samplerate(gf As IntPtr, rate As Integer) As Integer
    End Function
    <DllImport(csLame)> Private Shared Function lame_set_num_channels(gf As IntPtr, channels As Integer) As Integer
    End Function
    <DllImport(csLame)> Private Shared Function lame_set_brate(gf As IntPtr, kbps As Integer) As Integer
    End Function
    <DllImport(csLame)> Private Shared Function lame_init_params(gf As IntPtr) As Integer
    End Function
    <DllImport(csLame)> Private Shared Function lame_encode_buffer(gf As IntPtr, left As Short(), right As Short(), samples As Integer, mp3buf As Byte(), size As Integer) As Integer
    End Function
    <DllImport(csLame)> Private Shared Function lame_encode_flush(gf As IntPtr, mp3buf As Byte(), size As Integer) As Integer
    End Function
    <DllImport(csLame)> Private Shared Function lame_close(gf As IntPtr) As Integer
    End Function

    Private ReadOnly oTarget As Stream
    Private ReadOnly iChannels As Integer
    Private hLame As IntPtr
    Private lWritten As Long
    Private aPending As Byte() = New Byte() {}

    Public Sub New(outStream As Stream, format As WaveFormat, bitRate As Integer)
        ' Only 16-bit PCM is accepted here, while NAudio.Lame also takes 32-bit IEEE float input.
        If format.Encoding <> WaveFormatEncoding.Pcm OrElse format.BitsPerSample <> 16 Then Throw New ArgumentException("16-bit PCM only", NameOf(format))
        oTarget = outStream
        iChannels = format.Channels
        hLame = lame_init()
        lame_set_in_samplerate(hLame, format.SampleRate)
        lame_set_num_channels(hLame, iChannels)
        lame_set_brate(hLame, bitRate)
        If lame_init_params(hLame) < 0 Then Throw New InvalidOperationException("LAME rejected the format")
    End Sub

    Public Overrides Sub Write(buffer() As Byte, offset As Integer, count As Integer)
        ' Whole sample frames are encoded; a partial frame waits for the next write.
        Dim aData(aPending.Length + count - 1) As Byte
        Array.Copy(aPending, aData, aPending.Length)
        Array.Copy(buffer, offset, aData, aPending.Length, count)
        Dim iFrameBytes As Integer = 2 * iChannels
        Dim iFrames As Integer = aData.Length \ iFrameBytes
        aPending = aData.Skip(iFrames * iFrameBytes).ToArray()
        lWritten += count
        If iFrames = 0 Then Exit Sub
        Dim aLeft(iFrames - 1) As Short, aRight(iFrames - 1) As Short
        For i As Integer = 0 To iFrames - 1
            aLeft(i) = BitConverter.ToInt16(aData, i * iFrameBytes)
            aRight(i) = If(iChannels > 1, BitConverter.ToInt16(aData, i * iFrameBytes + 2), aLeft(i))
        Next
        Dim aMp3(CInt(1.25 * iFrames) + 7200 - 1) As Byte
        Dim iBytes As Integer = lame_encode_buffer(hLame, aLeft, aRight, iFrames, aMp3, aMp3.Length)
        If iBytes < 0 Then Throw New IOException("LAME encoding failed: " & iBytes)
        oTarget.Write(aMp3, 0, iBytes)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If hLame <> IntPtr.Zero Then
            Dim aMp3(7199) As Byte
            Dim iBytes As Integer = lame_encode_flush(hLame, aMp3, aMp3.Length)
            If iBytes > 0 Then oTarget.Write(aMp3, 0, iBytes)
            oTarget.Flush()
            lame_close(hLame)
            hLame = IntPtr.Zero
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overrides ReadOnly Property CanRead As Boolean = False
    Public Overrides ReadOnly Property CanSeek As Boolean = False
    Public Overrides ReadOnly Property CanWrite As Boolean = True

    Public Overrides ReadOnly Property Length As Long
        Get
            Return lWritten
        End Get
    End Property

    Public Overrides Property Position As Long
        Get
            Return lWritten
        End Get
        Set(value As Long)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Overrides Sub Flush()
        oTarget.Flush()
    End Sub

    Public Overrides Function Read(buffer() As Byte, offset As Integer, count As Integer) As Integer
        Throw New NotSupportedException()
    End Function

    Public Overrides Function Seek(offset As Long, origin As SeekOrigin) As Long
        Throw New NotSupportedException()
    End Function

    Public Overrides Sub SetLength(value As Long)
        Throw New NotSupportedException()
    End Sub
End Class
