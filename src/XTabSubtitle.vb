''' <summary>
''' Edits one subtitle's text and its show and hide times, each time held in three numeric fields
''' for minutes, seconds and milliseconds, with the minutes allowed past 59. TimeShow and TimeHide
''' read the fields directly rather than being stored, so they always match what is on screen. Any
''' numeric change re-reads both times and clamps the hide time to MaxValue, pulling the show time
''' to one second below MaxValue if it also overshoots, then raises TimeChanged when RaiseEvents is
''' on. Set MaxValue before the times so the minute fields' Maximum accepts them.
''' </summary>
Public Class XTabSubtitle
    Private _Duration As TimeSpan
    Public Property Duration As TimeSpan
        Get
            Return _Duration
        End Get
        Set(value As TimeSpan)
            ' Keeps TimeShow plus Duration under MaxValue: with MaxValue 2:00, TimeShow 1:30 and
            ' value 0:45, the sum 2:15 is too large, so Duration becomes 0:30.
            If Me.MaxValue > Me.TimeShow + value Then
                _Duration = value
            Else
                _Duration = Me.MaxValue - Me.TimeShow
            End If
        End Set
    End Property
    Private _MaxValue As TimeSpan
    Public Property MaxValue As TimeSpan
        Get
            Return _MaxValue
        End Get
        Set(value As TimeSpan)
            _MaxValue = value
            ' The minute fields count whole minutes up to the maximum: 1:05:20 shows as 65:20.
            NumSubMnOn.Maximum = Math.Max(NumSubMnOn.Maximum, Int(value.TotalMinutes))
            NumSubMnOff.Maximum = NumSubMnOn.Maximum
        End Set
    End Property
    Private _RaiseEvents As Boolean
    Public Property RaiseEvents As Boolean
        Get
            Return _RaiseEvents
        End Get
        Set(value As Boolean)
            _RaiseEvents = value
        End Set
    End Property
    Private _SubText As String
    Public Property SubText As String
        Get
            Return _SubText
        End Get
        Set(value As String)
            _SubText = value
        End Set
    End Property


    Private _ExTimeHide As TimeSpan
    Public Property ExTimeHide As TimeSpan
        Get
            Return _ExTimeHide
        End Get
        Set(value As TimeSpan)
            _ExTimeHide = value
        End Set
    End Property
    Private _ExTimeShow As TimeSpan
    Public Property ExTimeShow As TimeSpan
        Get
            Return _ExTimeShow
        End Get
        Set(value As TimeSpan)
            _ExTimeShow = value
        End Set
    End Property
    Public Property TimeHide As TimeSpan
        Get
            ' The TimeSpan constructor normalizes minutes above 59, so 65 minutes and 20 seconds
            ' become 1:05:20.
            Return New TimeSpan(0, 0, Convert.ToInt32(NumSubMnOff.Value), Convert.ToInt32(NumSubScOff.Value), Convert.ToInt32(NumSubMsOff.Value))
        End Get
        Set(value As TimeSpan)
            ' Whole minutes include the hours, while Seconds and Milliseconds are only the
            ' leftover parts.
            NumSubMnOff.Value = Int(value.TotalMinutes)
            NumSubScOff.Value = value.Seconds
            NumSubMsOff.Value = value.Milliseconds
        End Set
    End Property
    Public Property TimeShow As TimeSpan
        Get
            Return New TimeSpan(0, 0, Convert.ToInt32(NumSubMnOn.Value), Convert.ToInt32(NumSubScOn.Value), Convert.ToInt32(NumSubMsOn.Value))
        End Get
        Set(value As TimeSpan)

            NumSubMnOn.Value = Int(value.TotalMinutes)
            NumSubScOn.Value = value.Seconds
            NumSubMsOn.Value = value.Milliseconds

        End Set
    End Property
    Public Event TimeChanged(TimeSHow As TimeSpan, timeHide As TimeSpan)
    Public Event SubChanged(subText As String)
    Private Sub numSubs_ValueChanged(sender As Object, e As EventArgs) Handles NumSubMsOn.ValueChanged, NumSubScOn.ValueChanged, NumSubMnOn.ValueChanged, NumSubMsOff.ValueChanged, NumSubScOff.ValueChanged, NumSubMnOff.ValueChanged
        Me.TimeShow = New TimeSpan(0, 0, Convert.ToInt32(NumSubMnOn.Value), Convert.ToInt32(NumSubScOn.Value), Convert.ToInt32(NumSubMsOn.Value))
        Me.TimeHide = New TimeSpan(0, 0, Convert.ToInt32(NumSubMnOff.Value), Convert.ToInt32(NumSubScOff.Value), Convert.ToInt32(NumSubMsOff.Value))
        If Me.TimeHide > Me.MaxValue Then
            Dim bRaiseEvents As Boolean = Me.RaiseEvents
            ' Correcting the fields below runs this handler again; muting events stops those
            ' nested passes from reporting partly corrected times, and the outer pass reports once
            ' at the end.
            Me.RaiseEvents = False
            Me.TimeHide = Me.MaxValue
            NumSubMnOff.Value = Int(Me.MaxValue.TotalMinutes)
            NumSubScOff.Value = Me.MaxValue.Seconds
            NumSubMsOff.Value = Me.MaxValue.Milliseconds
            If Me.TimeShow > Me.MaxValue Then
                ' With MaxValue 2:00 and show 2:10, the show time becomes 1:59 so it stays before
                ' the clamped hide time.
                Me.TimeShow = Me.MaxValue - New TimeSpan(0, 0, 1)
                NumSubMnOn.Value = Int(Me.TimeShow.TotalMinutes)
                NumSubScOn.Value = Me.TimeShow.Seconds
                NumSubMsOn.Value = Me.TimeShow.Milliseconds
            End If
            Me.RaiseEvents = bRaiseEvents
        End If
        If Me.RaiseEvents Then
            RaiseEvent TimeChanged(Me.TimeShow, Me.TimeHide)
            ' Returns focus to the text box after each reported time change.
            TxtSubtitle.Focus()
        End If
    End Sub
    Private Sub txtSubtitle_TextChanged(sender As Object, e As EventArgs) Handles TxtSubtitle.TextChanged
        Me.SubText = TxtSubtitle.Text
        ' Unlike TimeChanged, this event is not gated by RaiseEvents.
        RaiseEvent SubChanged(Me.SubText)
    End Sub
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

    End Sub
End Class
