' Stand-in for LibVLCSharp.WinForms (not served here): the VideoView control that shows a LibVLC
' MediaPlayer's picture. It hands its own window to the player: an X window on Linux (Mono's
' Control.Handle is one), an HWND on Windows.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LibVLCSharp.Shared

Public Class VideoView
    Inherits Control
    Implements ISupportInitialize

    Private oMediaPlayer As MediaPlayer

    Public Sub New()
        BackColor = Drawing.Color.Black
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property MediaPlayer As MediaPlayer
        Get
            Return oMediaPlayer
        End Get
        Set(value As MediaPlayer)
            oMediaPlayer = value
            If oMediaPlayer Is Nothing Then Exit Property
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                oMediaPlayer.XWindow = CUInt(Handle.ToInt64())
            Else
                oMediaPlayer.Hwnd = Handle
            End If
        End Set
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
