Public Class XTabBookmark

    Public Property BookmarkName As String
        Get
            Return Me.TxtBookmarkName.Text
        End Get
        Set(value As String)
            Me.TxtBookmarkName.Text = value
        End Set
    End Property
    ''' <summary>
    ''' La valeur maximum que peut prendre le contrôle
    ''' </summary>
    Public Property MaxValue As TimeSpan

    Public Property RaiseEvents As Boolean

    Public Delegate Sub TimeChangedEventHandler(ByVal Time As TimeSpan)

    Public Event TimeChanged As TimeChangedEventHandler

    ''' <summary>
    ''' Obtient ou définit l'heure courante
    ''' </summary>
    Public Property Time As TimeSpan
        Get
            Return New TimeSpan(0, 0, Convert.ToInt32(Me.NumBookmarkMn.Value), Convert.ToInt32(Me.NumBookmarkSc.Value), Convert.ToInt32(Me.NumBookmarkMs.Value))
        End Get
        Set(ByVal value As TimeSpan)
            ' Above MaxValue, the time is capped only while ChkLimits is checked; otherwise the
            ' fields keep their old values. MaxValue defaults to zero.
            ' The minutes field counts whole minutes up to MaxValue: 1:05:20 shows as 65:20.
            Me.NumBookmarkMn.Maximum = Math.Max(Me.NumBookmarkMn.Maximum, Int(Me.MaxValue.TotalMinutes))
            If value <= Me.MaxValue Then
                Me.NumBookmarkMn.Value = Int(value.TotalMinutes)
                Me.NumBookmarkSc.Value = value.Seconds
                Me.NumBookmarkMs.Value = value.Milliseconds
            Else
                If Me.ChkLimits.CheckState = CheckState.Checked Then
                    Me.NumBookmarkMn.Value = Int(Me.MaxValue.TotalMinutes)
                    Me.NumBookmarkSc.Value = Me.MaxValue.Seconds
                    Me.NumBookmarkMs.Value = Me.MaxValue.Milliseconds
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Clamping sets the fields again, which re-enters this handler, so TimeChanged can fire more
    ''' than once; the last time it fires, it receives the clamped time.
    ''' </summary>
    Private Sub NumBookmark_ValueChanged(sender As Object, e As EventArgs) Handles NumBookmarkMn.ValueChanged, NumBookmarkSc.ValueChanged, NumBookmarkMs.ValueChanged
        Dim NvleHeure As TimeSpan = New TimeSpan(0, 0, Convert.ToInt32(Me.NumBookmarkMn.Value), Convert.ToInt32(Me.NumBookmarkSc.Value), Convert.ToInt32(Me.NumBookmarkMs.Value))
        If NvleHeure > Me.MaxValue Then
            If Me.ChkLimits.CheckState = CheckState.Checked Then
                Me.NumBookmarkMn.Value = Int(Me.MaxValue.TotalMinutes)
                Me.NumBookmarkSc.Value = Me.MaxValue.Seconds
                Me.NumBookmarkMs.Value = Me.MaxValue.Milliseconds
            End If
        End If
        If Me.RaiseEvents = True Then
            RaiseEvent TimeChanged(Me.Time)
            Me.TxtBookmarkName.Focus()
        End If
    End Sub

End Class
