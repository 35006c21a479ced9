' Stand-in for NAudio.WaveFormRenderer (not served here): draws an audio file's waveform. The
' samples are read through NAudio, split into one block per peak, and each block's largest
' absolute sample is drawn as a bar above (TopHeight) and below (BottomHeight) the middle line.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports NAudio.Wave

Public Class StandardWaveFormRendererSettings
    Public Property Width As Integer = 800
    Public Property TopHeight As Integer = 50
    Public Property BottomHeight As Integer = 50
    Public Property PixelsPerPeak As Integer = 1
    Public Property SpacerPixels As Integer = 0
    Public Property BackgroundColor As Color = Color.White
    Public Property TopPeakPen As Pen = New Pen(Color.DarkBlue)
    Public Property TopSpacerPen As Pen = New Pen(Color.Gray)
End Class

Public Class WaveFormRenderer

    Public Function Render(waveStream As WaveStream, settings As StandardWaveFormRendererSettings) As Image
        Dim iHeight As Integer = Math.Max(1, settings.TopHeight + settings.BottomHeight)
        Dim bmpWave As New Bitmap(Math.Max(1, settings.Width), iHeight, PixelFormat.Format32bppArgb)
        Dim iStep As Integer = Math.Max(1, settings.PixelsPerPeak + settings.SpacerPixels)
        Dim iPeaks As Integer = Math.Max(1, settings.Width \ iStep)
        Dim spSamples As ISampleProvider = waveStream.ToSampleProvider()
        Dim iChannels As Integer = waveStream.WaveFormat.Channels
        Dim lFrames As Long = waveStream.Length \ waveStream.WaveFormat.BlockAlign
        Dim iFramesPerPeak As Integer = CInt(Math.Max(1L, (lFrames + iPeaks - 1) \ iPeaks))
        Dim aBuffer(iFramesPerPeak * iChannels - 1) As Single

        Using g As Graphics = Graphics.FromImage(bmpWave)
            g.Clear(settings.BackgroundColor)
            For iPeak As Integer = 0 To iPeaks - 1
                Dim iRead As Integer = spSamples.Read(aBuffer, 0, aBuffer.Length)
                If iRead <= 0 Then Exit For
                Dim fMax As Single = 0
                For i As Integer = 0 To iRead - 1
                    fMax = Math.Max(fMax, Math.Abs(aBuffer(i)))
                Next
                fMax = Math.Min(fMax, 1.0F)
                Dim x As Integer = iPeak * iStep
                For iPixel As Integer = 0 To iStep - 1
                    If iPixel < settings.PixelsPerPeak Then
                        ' Both halves of the bar use the block's largest absolute sample and
                        ' TopPeakPen here, while the library draws the lower half from the block's
                        ' minimum with its own bottom pens.
                        g.DrawLine(settings.TopPeakPen, x + iPixel, settings.TopHeight - fMax * settings.TopHeight, x + iPixel, settings.TopHeight + fMax * settings.BottomHeight)
                    Else
                        g.DrawLine(settings.TopSpacerPen, x + iPixel, settings.TopHeight - fMax * settings.TopHeight, x + iPixel, settings.TopHeight)
                    End If
                Next
            Next
        End Using
        Return bmpWave
    End Function
End Class
