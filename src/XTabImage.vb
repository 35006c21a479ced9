' Lets the user pick an image file and set when it appears and disappears, as minutes, seconds and
' milliseconds on two rows of spinners. Choosing a file stores its full path in Fullname and then
' changes the name box, whose TextChanged handler loads and sizes the picture from Fullname, so
' the path has to be set before the name. Any spinner change re-reads both times, clamps them to
' MaxValue and, when RaiseEvents is on, raises TimeChanged. Picking or clearing a file raises
' ImageChanged in the same way.
Imports System.IO
Public Class XTabImage
    Inherits UserControl


#Region " Declarations "

    Private _Duration As TimeSpan
    Private _FullName As String
    Private _DefaultShow As New TimeSpan(0, 0, 0, 0, 0)
    Private _DefaultHide As New TimeSpan(0, 0, 0, 3, 0)
    Private _MaxValue As TimeSpan
    ''' <summary>
    ''' When False, the handlers still update the control but raise neither TimeChanged nor
    ''' ImageChanged and don't move focus, so values can be loaded from code without being echoed
    ''' back.
    ''' </summary>
    Private _RaiseEvents As Boolean

#End Region

#Region " Properties "

    Public Property Duration As TimeSpan
        Get
            Return _Duration
        End Get
        Set(ByVal Value As TimeSpan)
            ' Duration is capped so that show time plus duration stays below MaxValue; e.g. with
            ' MaxValue 10 s, TimeShow 4 s and Value 8 s, 10 > 12 fails, so Duration becomes 6 s.
            If MaxValue > TimeShow + Value Then
                _Duration = Value
            Else
                _Duration = MaxValue - TimeShow
            End If
        End Set
    End Property

    Public Property DisplayedName As String
        Get
            Return TxtImageName.Text
        End Get
        Set(ByVal Value As String)
            ' A non-empty name reloads the picture from Fullname through TxtImageName_TextChanged,
            ' so Fullname should be set first; an empty name clears the picture.
            TxtImageName.Text = Value
        End Set
    End Property

    Public Property Fullname As String
        Get
            Return _FullName
        End Get
        Set(ByVal Value As String)
            _FullName = Value
        End Set
    End Property

    Public Property MaxValue As TimeSpan
        Get
            Return _MaxValue
        End Get
        Set(ByVal Value As TimeSpan)
            _MaxValue = Value
            ' The minute spinners count whole minutes up to the maximum: 1:05:20 shows as 65:20.
            NumImgMnOn.Maximum = Math.Max(NumImgMnOn.Maximum, Int(Value.TotalMinutes))
            ' Both minute spinners share one maximum, and Math.Max means it only grows, so a
            ' smaller MaxValue set later leaves the wider range in place.
            NumImgMnOff.Maximum = NumImgMnOn.Maximum
        End Set
    End Property

    Public Property RaiseEvents As Boolean
        Get
            Return _RaiseEvents
        End Get
        Set(ByVal Value As Boolean)
            _RaiseEvents = Value
        End Set
    End Property

    Public Property TimeHide As TimeSpan
        Get
            ' Seconds run 0 to 59 and milliseconds 0 to 999; the minute spinner keeps its default
            ' range, widened to MaxValue's minutes.
            Return New TimeSpan(0, 0, NumImgMnOff.Value, NumImgScOff.Value, NumImgMsOff.Value)
        End Get
        Set(ByVal value As TimeSpan)
            ' The value has to fit the spinner's range, or NumericUpDown throws when Value is
            ' assigned.
            NumImgMnOff.Value = Int(value.TotalMinutes)
            NumImgScOff.Value = value.Seconds
            NumImgMsOff.Value = value.Milliseconds
        End Set
    End Property

    Public Property TimeShow As TimeSpan
        Get
            Return New TimeSpan(0, 0, NumImgMnOn.Value, NumImgScOn.Value, NumImgMsOn.Value)
        End Get
        Set(ByVal value As TimeSpan)
            NumImgMnOn.Value = Int(value.TotalMinutes)
            NumImgScOn.Value = value.Seconds
            NumImgMsOn.Value = value.Milliseconds
        End Set
    End Property

#End Region

#Region " Events "

    Public Event TimeChanged(ByVal TimeSHow As TimeSpan, ByVal timeHide As TimeSpan)
    Public Event ImageChanged(ByVal ImageFullName As String)

    Private Sub BtnImageSelect_Click(sender As Object, e As EventArgs) Handles BtnImageSelect.Click

        Dim sImage As String

        With New OpenFileDialog
            .CheckFileExists = True
            .CheckPathExists = True
            .InitialDirectory = My.Computer.FileSystem.CombinePath(FrmMain.sMyRentelioFolder, "images")
            .Filter = FrmMain.Localize("dlgImages", "Image files (*.bmp,*.png,*.jpg)|*.bmp;*.png;*.jpg|All files (*.*)|*.*")
            .FilterIndex = 1
            If .ShowDialog() = DialogResult.OK Then
                sImage = .FileName
                If My.Computer.FileSystem.FileExists(sImage) Then
                    ' Fullname is set before the name box because changing the text draws the
                    ' picture from Fullname straight away.
                    Fullname = sImage
                    LblImageFullName.Text = sImage
                    TxtImageName.Text = Path.GetFileName(sImage)
                    BtnImageClear.Visible = True
                    If RaiseEvents Then RaiseEvent ImageChanged(sImage)
                End If
            End If
            .Dispose()
        End With

    End Sub

    Private Sub BtnImageClear_Click(sender As Object, e As EventArgs) Handles BtnImageClear.Click

        ' Emptying the name makes TxtImageName_TextChanged clear the path label and dispose the
        ' picture shown.
        TxtImageName.Text = ""
        BtnImageClear.Visible = False
        If RaiseEvents Then RaiseEvent ImageChanged(Nothing)

    End Sub

    Private Sub NumImageTiming_ValueChanged(sender As Object, e As EventArgs) Handles NumImgMnOn.ValueChanged,
                                                                                      NumImgScOn.ValueChanged,
                                                                                      NumImgMsOn.ValueChanged,
                                                                                      NumImgMnOff.ValueChanged,
                                                                                      NumImgScOff.ValueChanged,
                                                                                      NumImgMsOff.ValueChanged

        TimeShow = New TimeSpan(0, 0, NumImgMnOn.Value, NumImgScOn.Value, NumImgMsOn.Value)
        TimeHide = New TimeSpan(0, 0, NumImgMnOff.Value, NumImgScOff.Value, NumImgMsOff.Value)
        ' Only the hide time is checked against MaxValue, and the show time is pulled back only
        ' when the hide time overflowed too; e.g. with MaxValue 1:00, hide 1:30 and show 1:10,
        ' hide becomes 1:00.000 and show becomes 0:59.000, one second earlier.
        If TimeHide > MaxValue Then
            ' Writing new spinner values raises ValueChanged again, so this handler re-enters with
            ' the clamped values.
            TimeHide = MaxValue
            NumImgMnOff.Value = Int(MaxValue.TotalMinutes)
            NumImgScOff.Value = MaxValue.Seconds
            NumImgMsOff.Value = MaxValue.Milliseconds
            If TimeShow > MaxValue Then
                TimeShow = MaxValue - New TimeSpan(0, 0, 1)
                NumImgMnOn.Value = Int(TimeShow.TotalMinutes)
                NumImgScOn.Value = TimeShow.Seconds
                NumImgMsOn.Value = TimeShow.Milliseconds
            End If
        End If
        If RaiseEvents Then
            RaiseEvent TimeChanged(TimeShow, TimeHide)
            BtnImageSelect.Focus()
        End If

    End Sub

    Private Sub TxtImageName_TextChanged(sender As Object, e As EventArgs) Handles TxtImageName.TextChanged

        If TxtImageName.Text = "" Then
            LblImageFullName.Text = ""
            TxtImageName.Text = ""
            If PicImage.Image IsNot Nothing Then PicImage.Image.Dispose()
            PicImage.Image = Nothing
            Exit Sub
        End If
        DrawImage(Fullname)

    End Sub
#End Region

#Region " Methods "

    Private Sub DrawImage(ByVal sFile As String)

        ' The picture shown before is released, and with it its file.
        Dim imgBefore As Image = PicImage.Image
        ' Loads the file named by Fullname; Image.FromFile throws if the file is missing or isn't
        ' a readable image.
        PicImage.Image = Image.FromFile(Fullname)
        If imgBefore IsNot Nothing Then imgBefore.Dispose()
        ' SizeMode changes only for images wider than the box: with a 200x150 box, a 400x300 image
        ' zooms to fit and a 400x100 image is centred, while a 100x400 image keeps whatever mode
        ' was set before.
        Dim sizeImage As Size = PicImage.Image.Size
        Dim sizeClient As Size = PicImage.ClientSize
        If sizeImage.Width > sizeClient.Width Then
            If sizeImage.Height > sizeClient.Height Then
                PicImage.SizeMode = PictureBoxSizeMode.Zoom
            Else
                PicImage.SizeMode = PictureBoxSizeMode.CenterImage
            End If
        End If

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
    End Sub

#End Region

End Class
