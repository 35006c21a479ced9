Imports NAudio.Wave

''' <summary>The media files the tests open, made once in a folder of their own.</summary>
Public NotInheritable Class TestMedia
    Public Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "rentelio-tests-" & Process.GetCurrentProcess().Id)).FullName

    ''' <summary>A mono 16-bit WAV: a 440 Hz tone at half scale for its first half, then silence.</summary>
    Public Shared Function Wav(sName As String, dSeconds As Double) As String
        Dim sFile As String = Path.Combine(Folder, sName)
        If File.Exists(sFile) Then Return sFile
        Using wfw As New WaveFileWriter(sFile, New WaveFormat(22050, 16, 1))
            For i As Integer = 0 To CInt(22050 * dSeconds) - 1
                wfw.WriteSample(If(i < 22050 * dSeconds / 2, 0.5F * CSng(Math.Sin(2 * Math.PI * 440 * i / 22050)), 0F))
            Next
        End Using
        Return sFile
    End Function

    ''' <summary>A blank PNG picture.</summary>
    Public Shared Function Png(sName As String, iWidth As Integer, iHeight As Integer) As String
        Dim sFile As String = Path.Combine(Folder, sName)
        Using bmpPicture As New Bitmap(iWidth, iHeight)
            bmpPicture.Save(sFile, Imaging.ImageFormat.Png)
        End Using
        Return sFile
    End Function

    ''' <summary>A file made by ffmpeg from its built-in test sources.</summary>
    Public Shared Function Ffmpeg(sName As String, sArguments As String) As String
        Dim sFile As String = Path.Combine(Folder, sName)
        If File.Exists(sFile) Then Return sFile
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-loglevel error -y " & sArguments & " """ & sFile & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Return sFile
    End Function

    Public Shared Function Mp3(sName As String, iSeconds As Integer) As String
        Return Ffmpeg(sName, "-f lavfi -i sine=frequency=440:duration=" & iSeconds & " -ac 2 -ar 44100")
    End Function

    Public Shared Function Mp4(sName As String, iSeconds As Integer) As String
        Return Ffmpeg(sName, "-f lavfi -i testsrc=duration=" & iSeconds & ":size=160x120:rate=25 -pix_fmt yuv420p")
    End Function
End Class
