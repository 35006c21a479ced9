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
            If value <= Me.MaxValue Then
                ' Only the Minutes part is kept: 1:05:20 shows as 5:20. NumericUpDown throws past
                ' its Maximum of 30 minutes.
                Me.NumBookmarkMn.Value = value.Minutes
                Me.NumBookmarkSc.Value = value.Seconds
                Me.NumBookmarkMs.Value = value.Milliseconds
            Else
                If Me.ChkLimits.CheckState = CheckState.Checked Then
                    Me.NumBookmarkMn.Value = Me.MaxValue.Minutes
                    Me.NumBookmarkSc.Value = Me.MaxValue.Seconds
                    Me.NumBookmarkMs.Value = Me.MaxValue.Milliseconds
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Clamping sets the fields again, which re-enters this handler, so TimeChanged can fire more
    ''' than once and receives the time read before clamping.
    ''' </summary>
    Private Sub NumBookmark_ValueChanged(sender As Object, e As EventArgs) Handles NumBookmarkMn.ValueChanged, NumBookmarkSc.ValueChanged, NumBookmarkMs.ValueChanged
        Dim NvleHeure As TimeSpan = New TimeSpan(0, 0, Convert.ToInt32(Me.NumBookmarkMn.Value), Convert.ToInt32(Me.NumBookmarkSc.Value), Convert.ToInt32(Me.NumBookmarkMs.Value))
        If NvleHeure > Me.MaxValue Then
            If Me.ChkLimits.CheckState = CheckState.Checked Then
                Me.NumBookmarkMn.Value = Me.MaxValue.Minutes
                Me.NumBookmarkSc.Value = Me.MaxValue.Seconds
                Me.NumBookmarkMs.Value = Me.MaxValue.Milliseconds
            End If
        End If
        If Me.RaiseEvents = True Then
            RaiseEvent TimeChanged(NvleHeure)
            Me.TxtBookmarkName.Focus()
        End If
    End Sub

End Class
