' Drives the main form's text-to-speech, media timeline and lesson tree. Typed text is spoken by
' the shared ttsVoice synthesizer, whose state TmrTTS polls to reset the play button, or is
' recorded by a separate synthesizer into an MP3 or WAV file that is then opened as audio media. A
' click on the waveform picture turns its X pixel into a time through iZoom and ciPixPerSec, then
' writes that time into the open tag tab or seeks the audio reader or the VLC player. TmrAudio and
' TmrVideo move PicCursor from the playback time and scroll PnlMediaR along with it.
' BuildTreeFromContent renumbers roLesson's sets and items while it builds tree nodes whose tags
' encode exercise and set indexes.
Imports System.ComponentModel
Imports System.IO
Imports System.Speech.Synthesis
Imports System.Xml.Serialization
Imports Microsoft.Win32
Imports NAudio.Lame
Imports NAudio.Wave
Imports NAudio.WaveFormRenderer
Imports System.IO.Compression
Imports HtmlAgilityPack
Imports System.Management
Imports LibVLCSharp
Imports LibVLCSharp.Shared

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Records the text with its own synthesizer at the TrkTTS rate and the CmbTTS voice, so the
    ''' shared ttsVoice is left alone. After a file is written it is opened as audio media and the
    ''' TTS panel is collapsed.
    ''' </summary>
    Private Sub BtnRecordTTS_Click(sender As Object, e As EventArgs) Handles BtnRecordTTS.Click
        ' An empty text box does nothing at all.
        If Not Me.RtfTTS.Text = "" Then
            Dim svRecord As New SpeechSynthesizer
            Dim sFile As String = ""

            Try
                With New SaveFileDialog
                    .CheckPathExists = True
                    .InitialDirectory = IO.Path.Combine(sMyRentelioFolder, Localize("mnuContent", "Content"))
                    .DefaultExt = "mp3"
                    .Filter = Localize("dlgTTS", "MP3 file (*.mp3)|*.mp3|Wave file (*.wav)|*.wav|All files (*.*)|*.*")

                    ' SpeechSynthesizer.Rate accepts -10 to 10, where 0 is normal speed.
                    svRecord.Rate = Me.TrkTTS.Value
                    svRecord.Volume = 100

                    ' With no voice selected, Items(-1) throws; the Catch shows the error and
                    ' sFile stays empty, so nothing is opened afterwards.
                    svRecord.SelectVoice(Me.CmbTTS.Items(Me.CmbTTS.SelectedIndex).ToString)
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        sFile = .FileName
                        Me.Cursor = Cursors.WaitCursor
                        ' The timer is stopped first so its tick no longer reads from the reader
                        ' that is being closed.
                        If Not auReader Is Nothing Then
                            TmrAudio.Stop()
                            auWaveOut.Stop()
                            auReader.Close()
                        End If

                        ' The extension is lowercased so ".MP3" and ".Wav" also match; any other
                        ' extension matches no case and no audio is written.
                        Select Case LCase(IO.Path.GetExtension(sFile))
                            Case ".mp3"
                                Using mw As New System.IO.FileStream(sFile, IO.FileMode.Create)
                                    ' 32 kHz, 16-bit mono must match the SpeechAudioFormatInfo
                                    ' below, because LAME encodes the raw PCM bytes exactly as the
                                    ' synthesizer writes them; 320 is the MP3 bitrate in kbps.
                                    Dim wf As WaveFormat = New WaveFormat(32000, 16, 1)
                                    Using lw As LameMP3FileWriter = New LameMP3FileWriter(mw, wf, 320)

                                        Dim sa As New System.Speech.AudioFormat.SpeechAudioFormatInfo(32000, System.Speech.AudioFormat.AudioBitsPerSample.Sixteen, System.Speech.AudioFormat.AudioChannel.Mono)
                                        ' The synthesizer writes headerless PCM into the LAME
                                        ' writer, which encodes it into the file stream as it
                                        ' arrives.
                                        svRecord.SetOutputToAudioStream(lw, sa)

                                        svRecord.Speak(Me.RtfTTS.Text)
                                        ' Detach the synthesizer first; the writer is then disposed
                                        ' before the file stream, so the last MP3 frames are flushed
                                        ' into a still-open file. Both are released even when
                                        ' speaking fails.
                                        svRecord.SetOutputToNull()
                                    End Using
                                End Using
                            Case ".wav"
                                ' For WAV, the synthesizer writes the file and its header itself,
                                ' in the same 32 kHz 16-bit mono format as the MP3 path.
                                svRecord.SetOutputToWaveFile(sFile, New System.Speech.AudioFormat.SpeechAudioFormatInfo(32000, System.Speech.AudioFormat.AudioBitsPerSample.Sixteen, System.Speech.AudioFormat.AudioChannel.Mono))
                                svRecord.Speak(Me.RtfTTS.Text)
                        End Select
                    End If
                End With
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            ' Disposed outside the Try, so the recording synthesizer is released after a failure
            ' as well.
            svRecord.Dispose()

            Me.Cursor = Cursors.Default

            ' Cancel, or a failure before a file is chosen, leaves the track and the panel as they were.
            If sFile = "" Then Exit Sub
            ' The new recording becomes the current audio media.
            Call OpenFileMedia(sFile, MediaType.Audio)

            PnlTTSR.Visible = False
            PnlTTS.Height = ciPanelMin
            PnlTTS.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The polling timer is stopped first so it cannot change the button while queued speech is
    ''' cancelled.
    ''' </summary>
    Private Sub BtnStopTTS_Click(sender As Object, e As EventArgs) Handles BtnStopTTS.Click
        TmrTTS.Enabled = False

        ttsVoice.SpeakAsyncCancelAll()
        BtnPlayTTS.Image = PicPlay.Image
    End Sub

    ''' <summary>
    ''' Rebuilds the voice list for the chosen culture; index 0 lists every installed voice, any
    ''' other index keeps voices whose culture display name equals the selected text.
    ''' </summary>
    Private Sub CmbCultures_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbCultures.SelectedIndexChanged
        Me.CmbTTS.Items.Clear()

        For Each v As InstalledVoice In ttsVoice.GetInstalledVoices
            Dim info As System.Speech.Synthesis.VoiceInfo = v.VoiceInfo

            If CmbCultures.SelectedIndex = 0 Or info.Culture.DisplayName = CmbCultures.SelectedItem Then
                CmbTTS.Items.Add(info.Name)
            End If
        Next

        ' The first matching voice is selected and then applied through the voice handler; when no
        ' voice matches, the list stays empty and the previous voice remains in use.
        If CmbTTS.Items.Count > 0 Then
            CmbTTS.SelectedIndex = 0
            Call CmbTTS_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen voice name under csRoot as "TTS voice", refreshes the voice details and
    ''' makes the shared synthesizer use that voice.
    ''' </summary>
    Private Sub CmbTTS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbTTS.SelectedIndexChanged
        sSelectedTTSVoice = CmbTTS.Items(CmbTTS.SelectedIndex)

        Registry.SetValue(csRoot, "TTS voice", sSelectedTTSVoice)

        Call UpdateVoiceInfos(sSelectedTTSVoice)

        ttsVoice.SelectVoice(sSelectedTTSVoice)
    End Sub

    ''' <summary>
    ''' A rate of 0 is normal speed. Setting Value in code does not raise Scroll, so the handler is
    ''' called directly to apply the rate.
    ''' </summary>
    Private Sub LblTTSNormal_Click(sender As Object, e As EventArgs) Handles LblTTSNormal.Click
        Me.TrkTTS.Value = 0
        Call TrkTTS_Scroll(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Play, Stop and Record are enabled only while there is text to speak.
    ''' </summary>
    Private Sub RtfTTS_TextChanged(sender As Object, e As EventArgs) Handles RtfTTS.TextChanged
        BtnPlayTTS.Enabled = RtfTTS.TextLength > 0
        BtnStopTTS.Enabled = RtfTTS.TextLength > 0
        BtnRecordTTS.Enabled = RtfTTS.TextLength > 0
    End Sub

    ''' <summary>
    ''' Polls the shared synthesizer; once it is Ready again, speech has ended, so polling stops and
    ''' the button shows Play.
    ''' </summary>
    Private Sub TmrTTS_Tick(sender As Object, e As EventArgs) Handles TmrTTS.Tick
        Select Case ttsVoice.State
            Case SynthesizerState.Ready
                TmrTTS.Enabled = False
                BtnPlayTTS.Image = PicPlay.Image
        End Select
    End Sub

    ''' <summary>
    ''' Any speech in progress is cancelled, so the new rate takes effect on the next Play.
    ''' </summary>
    Private Sub TrkTTS_Scroll(sender As Object, e As EventArgs) Handles TrkTTS.Scroll
        ttsVoice.Rate = TrkTTS.Value
        ttsVoice.SpeakAsyncCancelAll()
        BtnPlayTTS.Image = PicPlay.Image
    End Sub

    ''' <summary>
    ''' A panel at ciPanelLge collapses to ciPanelMin and hides its inner panels; any other height
    ''' expands it.
    ''' </summary>
    Private Sub BtnPanelMedia_Click(sender As Object, e As EventArgs) Handles BtnPanelMedia.Click
        If PnlMedia.Height = ciPanelLge Then
            PnlVideo.Visible = False
            PnlMedia.Height = ciPanelMin
            PnlMediaR.Visible = False
        Else
            ' The video panel is shown only for video media. Height toggles between ciPanelLge and
            ' the collapsed ciPanelMin.
            PnlVideo.Visible = TypeOfMedia = MediaType.Video
            PnlMedia.Height = ciPanelLge

            PnlMediaR.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Clicks above Y 80 or below the cursor row are ignored.
    ''' </summary>
    Private Sub PicGraphe_Click(sender As Object, e As MouseEventArgs) Handles PicGraphe.Click
        If e.Y < 80 Or e.Y > ciCursorYPos Then Exit Sub

        Dim bShift As Boolean = My.Computer.Keyboard.ShiftKeyDown

        ' Division gives a Double that is rounded on assignment; at iZoom 2 an offset of 5 pixels
        ' gives 2.5, which banker's rounding turns into 2.
        Dim tPos As Integer = (e.X - ciMargin) / iZoom


        If tPos < 0 Then
            tPos = 0
        End If
        ' Clamps the unit to the displayed length, extra time included.
        If tPos > (iFullSecondsToDisplay * ciPixPerSec) Then
            tPos = (iFullSecondsToDisplay * ciPixPerSec)
        End If

        ' The split takes 600 units per minute and treats the units left over after whole seconds
        ' as tenths of a second; with ciPixPerSec at 10, unit 1234 becomes 2 min, 3 s and 4
        ' tenths, that is 400 ms.
        Dim iMn As Integer = (tPos \ 600)
        Dim iSc As Integer = ((tPos Mod 600) \ ciPixPerSec)
        Dim iMs As Integer = tPos - 600 * iMn - ciPixPerSec * iSc
        Dim tThePosition As New TimeSpan(0, 0, iMn, iSc, (iMs * 1000) / 10)
        ' Remembered so the next video Play can start from this point.
        tLastPositionClicked = tThePosition

        If bDebugMode Then
            LblDebug.Text = tThePosition.ToString(csTime) & ", File duration = " & tMediaDuration.ToString(csTime) & ", Display Zone = " & New TimeSpan(0, 0, 0, iFullSecondsToDisplay, 0).ToString(csTime)
        End If


        ' The click's meaning depends on which tag type is active: an open tag panel receives the
        ' time on its selected tab, and with no tag active the click seeks the media.
        Select Case vtActiveTags
            Case VisibleTag.Bookmarks
                If PnlBookmarks.Height = ciPanelStd Then
                    Dim tpTab As TabPage = TabBookmarks.SelectedTab

                    For iNo As Integer = 0 To tpTab.Controls.Count - 1
                        Dim ctlChild As Control = tpTab.Controls(iNo)
                        If TypeOf ctlChild Is XTabBookmark Then
                            Dim xTemp As XTabBookmark = CType(ctlChild, XTabBookmark)
                            ' TimeSpan.Minutes runs from 0 to 59, so for positions of one hour or
                            ' more only the minutes within the hour are kept.
                            xTemp.NumBookmarkMn.Value = tThePosition.Minutes
                            xTemp.NumBookmarkSc.Value = tThePosition.Seconds
                            xTemp.NumBookmarkMs.Value = tThePosition.Milliseconds
                        End If
                    Next
                End If
            Case VisibleTag.Subtitles
                If PnlSubtitles.Height = ciPanelStd Then
                    Dim tpTab As TabPage = TabSubtitles.SelectedTab
                    For iNo As Integer = 0 To tpTab.Controls.Count - 1
                        Dim ctlChild As Control = tpTab.Controls(iNo)
                        If TypeOf ctlChild Is XTabSubtitle Then
                            Dim xTemp As XTabSubtitle = CType(ctlChild, XTabSubtitle)
                            If bShift Then
                                ' Shift-click sets the Off time and a plain click sets the On
                                ' time. The clicked time is compared with the other time as a
                                ' whole, so Off is never before On.
                                xTemp.TimeHide = If(tThePosition > xTemp.TimeShow, tThePosition, xTemp.TimeShow)
                            Else
                                ' A plain click moves the On time but never past the Off time.
                                xTemp.TimeShow = If(tThePosition < xTemp.TimeHide, tThePosition, xTemp.TimeHide)
                            End If
                        End If
                    Next
                End If
            Case VisibleTag.Images
                If PnlImages.Height = ciPanelStd Then
                    Dim tpTab As TabPage = TabImages.SelectedTab
                    For iNo As Integer = 0 To tpTab.Controls.Count - 1
                        Dim ctlChild As Control = tpTab.Controls(iNo)
                        If TypeOf ctlChild Is XTabImage Then
                            Dim xTemp As XTabImage = CType(ctlChild, XTabImage)
                            If bShift Then
                                xTemp.TimeHide = If(tThePosition > xTemp.TimeShow, tThePosition, xTemp.TimeShow)
                            Else
                                xTemp.TimeShow = If(tThePosition < xTemp.TimeHide, tThePosition, xTemp.TimeHide)
                            End If
                        End If
                    Next
                End If

            Case VisibleTag.None
                ' Centres the cursor on the clicked time, shifted by the current horizontal scroll
                ' of the panel.
                PicCursor.Location = New Point(Me.GetXposFromTime(tThePosition) + ciMargin - PnlMediaR.HorizontalScroll.Value - (PicCursor.Width / 2), ciCursorYPos)

                If Me.TypeOfMedia = MediaType.Audio Then
                    ' Audio seeks the NAudio reader directly; other media set the VLC time in
                    ' milliseconds.
                    auReader.CurrentTime = tThePosition
                Else
                    mPlayer.Time = tThePosition.TotalMilliseconds
                End If
                LblMediaPosition.Text = tThePosition.ToString(csTime)
        End Select
    End Sub

    ''' <summary>
    ''' Draws the cached bitmap at the top-left corner and does no rendering of its own.
    ''' </summary>
    Private Sub PicGraphe_Paint(sender As Object, e As PaintEventArgs) Handles PicGraphe.Paint
        e.Graphics.DrawImage(bmp, Point.Empty)
    End Sub

    ''' <summary>
    ''' Zoom steps -2 to 2 map to 0.25, 0.5, 1, 2 and 4, doubling each step; any other value leaves
    ''' iZoom unchanged. The graph and all three tag tabs are then redrawn at the new scale.
    ''' </summary>
    Private Sub TrkZoom_ValueChanged(sender As Object, e As EventArgs) Handles TrkZoom.ValueChanged
        Select Case TrkZoom.Value
            Case -2 : iZoom = 0.25
            Case -1 : iZoom = 0.5
            Case 0 : iZoom = 1
            Case 1 : iZoom = 2
            Case 2 : iZoom = 4
        End Select

        If bDebugMode Then LblDebug.Text = iZoom.ToString()
        Call UpdateGraphField()
        Call BookmarksUpdateTabs()
        Call ImagesUpdateTabs()
        Call SubtitlesUpdateTabs()

        Select Case TypeOfMedia
            Case MediaType.Audio
                ' For audio, the cursor is moved to the reader's time at the new scale; an error,
                ' for example from a missing reader, is shown only in debug mode.
                Try
                    PicCursor.Location = New Point(Me.GetXposFromTime(auReader.CurrentTime) + ciMargin - PnlMediaR.HorizontalScroll.Value - (PicCursor.Width / 2), ciCursorYPos)
                Catch ex As Exception
                    If bDebugMode Then LblDebug.Text = ex.ToString
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' From Stopped, the position timer is started as well; pausing leaves the timer running, so
    ''' resuming does not need to start it again.
    ''' </summary>
    Private Sub BtnAudioPlay_Click(sender As Object, e As EventArgs) Handles BtnAudioPlay.Click
        Select Case auWaveOut.PlaybackState
            Case PlaybackState.Stopped
                auWaveOut.Play()
                BtnAudioPlay.Image = PicPause.Image
                TmrAudio.Start()
            Case PlaybackState.Paused
                auWaveOut.Play()
                BtnAudioPlay.Image = PicPause.Image
            Case PlaybackState.Playing
                auWaveOut.Pause()
                BtnAudioPlay.Image = PicPlay.Image
        End Select
    End Sub

    ''' <summary>
    ''' The reader is rewound before output stops, so the next Play starts from zero; the cursor,
    ''' label and scroll go back to the start.
    ''' </summary>
    Private Sub BtnAudioStop_Click(sender As Object, e As EventArgs) Handles BtnAudioStop.Click
        TmrAudio.Stop()

        auReader.CurrentTime = TimeSpan.Zero
        auWaveOut.Stop()
        BtnAudioPlay.Image = PicPlay.Image

        PicCursor.Location = New Point(ciMargin - PnlMediaR.HorizontalScroll.Value - (PicCursor.Width / 2), ciCursorYPos)
        LblMediaPosition.Text = TimeSpan.Zero.ToString(csTime)
        PnlMediaR.HorizontalScroll.Value = 0
    End Sub

    Private Sub ChkExtraTime_CheckedChanged(sender As Object, e As EventArgs) Handles ChkExtraTime.CheckedChanged
        NumExtraTime.Visible = ChkExtraTime.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' Enter applies the value at once and is suppressed so the key press goes no further.
    ''' </summary>
    Private Sub NumExtraTime_KeyDown(sender As Object, e As KeyEventArgs) Handles NumExtraTime.KeyDown
        If e.KeyValue = Keys.Enter Then
            Call NumExtraTime_ValueChanged(Nothing, Nothing)
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' The displayed length is the media's main seconds plus the extra seconds; the waveform is
    ''' rebuilt from the document file and the graph redrawn.
    ''' </summary>
    Private Sub NumExtraTime_ValueChanged(sender As Object, e As EventArgs) Handles NumExtraTime.ValueChanged
        iFullSecondsToDisplay = iMainSecondsToDisplay + NumExtraTime.Value
        LblMediaDuration.Text = New TimeSpan(0, 0, 0, iFullSecondsToDisplay, 0).ToString(csTime)
        Call BuildWaveForm(sDocumentFilename)
        UpdateGraphField()
    End Sub

    ''' <summary>
    ''' At or past the media duration, playback pauses and the reader is pinned to the duration; the
    ''' timer keeps running and the label still shows the time that was read.
    ''' </summary>
    Private Sub TmrAudio_Tick(sender As Object, e As EventArgs) Handles TmrAudio.Tick
        Dim tpos As TimeSpan = Me.auReader.CurrentTime

        If tpos >= tMediaDuration Then
            auWaveOut.Pause()
            BtnAudioPlay.Image = PicPlay.Image
            auReader.CurrentTime = tMediaDuration
        End If

        LblMediaPosition.Text = tpos.ToString(csTime)

        ' When the cursor comes within 100 pixels of the right edge of a panel that scrolls, the
        ' panel scrolls on by 350 pixels, no further than its end.
        If PicCursor.Location.X > PnlMediaR.Width - 100 And PnlMediaR.HorizontalScroll.Visible Then
            With PnlMediaR.HorizontalScroll
                .Value = Math.Min(.Value + 350, .Maximum)
            End With
        End If

        ' Placed after any scroll, so the cursor position reflects the new scroll value.
        PicCursor.Location = New Point(Me.GetXposFromTime(tpos) + ciMargin - PnlMediaR.HorizontalScroll.Value - (PicCursor.Width / 2), ciCursorYPos)
    End Sub

    ''' <summary>
    ''' Starting from Stopped plays and then seeks to the last clicked time, so play resumes where
    ''' the timeline was clicked rather than at zero.
    ''' </summary>
    Private Sub BtnVideoPlay_Click(sender As Object, e As EventArgs) Handles BtnVideoPlay.Click
        Select Case mPlayer.State
            Case VLCState.Stopped
                mPlayer.Play()
                mPlayer.Time = tLastPositionClicked.TotalMilliseconds
                BtnVideoPlay.Image = PicPause.Image
                TmrVideo.Start()
            Case VLCState.Paused
                BtnVideoPlay.Image = PicPause.Image
                mPlayer.Play()
            Case VLCState.Playing
                BtnVideoPlay.Image = PicPlay.Image
                mPlayer.Pause()
        End Select
    End Sub

    Private Sub BtnVideoStop_Click(sender As Object, e As EventArgs) Handles BtnVideoStop.Click
        TmrVideo.Stop()
        mPlayer.Stop()
        BtnVideoPlay.Image = PicPlay.Image
        PicCursor.Location = New Point(ciMargin - PnlMediaR.HorizontalScroll.Value - (PicCursor.Width / 2), ciCursorYPos)
        LblMediaPosition.Text = TimeSpan.Zero.ToString(csTime)
    End Sub

    ''' <summary>
    ''' VLC reports its time in milliseconds; it is turned into a TimeSpan for the comparison and
    ''' the label.
    ''' </summary>
    Private Sub TmrVideo_Tick(sender As Object, e As EventArgs) Handles TmrVideo.Tick
        Dim tCurrent As TimeSpan = TimeSpan.FromMilliseconds(mPlayer.Time)

        ' Past the media duration, or at the media's end, video is stopped outright. The next Play
        ' then starts again from the last clicked position.
        If tCurrent > tMediaDuration Or mPlayer.State = VLCState.Ended Then
            BtnVideoPlay.Image = PicPlay.Image
            mPlayer.Stop()
        End If

        ' Same auto-scroll rule as for audio: within 100 pixels of the edge, scroll on by 350,
        ' capped at the maximum.
        If PicCursor.Location.X > PnlMediaR.Width - 100 And PnlMediaR.HorizontalScroll.Visible Then
            With PnlMediaR.HorizontalScroll
                .Value = Math.Min(.Value + 350, .Maximum)
            End With
        End If

        LblMediaPosition.Text = tCurrent.ToString(csTime)
        PicCursor.Location = New Point(Me.GetXposFromTime(tCurrent) + ciMargin - PnlMediaR.HorizontalScroll.Value - (PicCursor.Width / 2), ciCursorYPos)
    End Sub

    ''' <summary>
    ''' Splits the text at double quotes and appends every piece containing "images/" to
    ''' aIncludedImages; for a"images/x.png"b the pieces are a, images/x.png and b, so one path is
    ''' added.
    ''' </summary>
    Private Sub AddImagesToInclude(sText)
        Dim aSplitText As String()

        aSplitText = Split(sText, Chr(34))

        ' Grows the array up front by the piece count plus one, so every match fits; slots beyond
        ' iImagesToInclude stay unused.
        ReDim Preserve aIncludedImages(iImagesToInclude + aSplitText.Count)

        For iPointer As Integer = 0 To aSplitText.Count - 1
            If aSplitText(iPointer).Contains("images/") Then
                aIncludedImages(iImagesToInclude) = aSplitText(iPointer)
                iImagesToInclude += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' A missing file is left alone. Otherwise the file is moved to a .bak with the same base name
    ''' in the same folder, so after the call the original path no longer exists.
    ''' </summary>
    Private Sub BackupExistingFile(sFile As String)
        If Not File.Exists(sFile) Then Exit Sub

        Try
            Dim sBackupFile As String = Path.Combine(Path.GetDirectoryName(sFile), Path.GetFileNameWithoutExtension(sFile) & ".bak")

            If File.Exists(sBackupFile) Then
                ' An older backup goes to the Recycle Bin rather than being deleted outright, and
                ' only error dialogs are shown.
                FileIO.FileSystem.DeleteFile(sBackupFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            End If

            File.Move(sFile, sBackupFile)
        Catch ex As Exception
            ' Any failure is only reported; the original file then stays in place.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the lesson tree from roLesson. The root has tag 0, exercise i has tag (i+1)*1000,
    ''' and its set j has tag (i+1)*1000+j+1, so exercise index 2, set index 4 gives 3005. This
    ''' decoding holds while an exercise has fewer than 1000 sets.
    ''' </summary>
    Private Sub BuildTreeFromContent()
        Try
            TreLesson.Nodes.Clear()
            TreLesson.Nodes.Add(roLesson.name)
            TreLesson.Nodes(0).ImageIndex = 0
            TreLesson.Nodes(0).SelectedImageIndex = 0
            TreLesson.Nodes(0).ContextMenuStrip = PopRoot
            TreLesson.Nodes(0).Tag = 0

            If Not roLesson.exercises Is Nothing Then
                For i As Integer = 0 To roLesson.exercises.Count - 1
                    Dim tExerciseNode As New TreeNode With {
                        .Tag = (i + 1) * 1000,
                        .Text = roLesson.exercises(i).title,
                        .ImageIndex = 1,
                        .SelectedImageIndex = 1,
                        .ContextMenuStrip = PopExercise
                    }
                    tExerciseNode.Name = "Exercise" & tExerciseNode.Tag.ToString

                    TreLesson.Nodes(0).Nodes.Add(tExerciseNode)

                    ' Holds the exercise node so the sets below are attached to it.
                    tnCurrentNode = tExerciseNode

                    If Not roLesson.exercises(i).sets Is Nothing Then
                        For j As Integer = 0 To roLesson.exercises(i).sets.Count - 1
                            ' Ids and order are rewritten from the position on every build,
                            ' replacing the loaded values, and each set is linked to its exercise
                            ' index.
                            roLesson.exercises(i).sets(j).id = j
                            roLesson.exercises(i).sets(j).order = j
                            roLesson.exercises(i).sets(j).exercise_id = i

                            Dim tActivityNode As New TreeNode
                            ' A set type not listed here still gets a node, but with no text set.
                            Select Case roLesson.exercises(i).sets(j).type
                                Case "description"
                                    tActivityNode.Text = Localize("actDescription", "Description")
                                    tActivityNode.ImageIndex = 2
                                    tActivityNode.SelectedImageIndex = 2
                                Case "textarea"
                                    tActivityNode.Text = Localize("actTextarea", "Writing Assignment")
                                    tActivityNode.ImageIndex = 3
                                    tActivityNode.SelectedImageIndex = 3
                                Case "gapfill"
                                    tActivityNode.Text = Localize("actGapfill", "Gapfill")
                                    tActivityNode.ImageIndex = 4
                                    tActivityNode.SelectedImageIndex = 4

                                Case "questions"
                                    If Not roLesson.exercises(i).sets(j).questions Is Nothing Then
                                        ' Each question is numbered by position and linked to its
                                        ' set index; the matches and choices below follow the same
                                        ' rule.
                                        For jj As Integer = 0 To roLesson.exercises(i).sets(j).questions.count - 1
                                            roLesson.exercises(i).sets(j).questions(jj).id = jj
                                            roLesson.exercises(i).sets(j).questions(jj).order = jj
                                            roLesson.exercises(i).sets(j).questions(jj).mffset_id = j
                                        Next
                                    End If

                                    tActivityNode.Text = Localize("actQuestions", "Questions & Answers")
                                    tActivityNode.ImageIndex = 5
                                    tActivityNode.SelectedImageIndex = 5

                                Case "matches"
                                    If Not roLesson.exercises(i).sets(j).matches Is Nothing Then
                                        For jj As Integer = 0 To roLesson.exercises(i).sets(j).matches.Count - 1
                                            roLesson.exercises(i).sets(j).matches(jj).id = jj
                                            roLesson.exercises(i).sets(j).matches(jj).order = jj
                                            roLesson.exercises(i).sets(j).matches(jj).mffset_id = j
                                        Next
                                    End If

                                    tActivityNode.Text = Localize("actMatches", "Matching Pairs")
                                    tActivityNode.ImageIndex = 6
                                    tActivityNode.SelectedImageIndex = 6

                                Case "choices"
                                    If Not roLesson.exercises(i).sets(j).choices Is Nothing Then
                                        For jj As Integer = 0 To roLesson.exercises(i).sets(j).choices.Count - 1
                                            roLesson.exercises(i).sets(j).choices(jj).id = jj
                                            roLesson.exercises(i).sets(j).choices(jj).order = jj
                                            roLesson.exercises(i).sets(j).choices(jj).rentelioSet_id = j
                                        Next
                                    End If


                                    tActivityNode.Text = _resourceManager.GetString("actChoices")
                                    tActivityNode.ImageIndex = 7
                                    tActivityNode.SelectedImageIndex = 7
                            End Select
                            tActivityNode.Tag = ((i + 1) * 1000) + j + 1
                            tActivityNode.Name = "QuestionSet" & tActivityNode.Tag.ToString
                            tActivityNode.ContextMenuStrip = PopActivity
                            ' The set node is added under the current exercise by making that
                            ' exercise the selected node.
                            TreLesson.SelectedNode = tnCurrentNode
                            TreLesson.SelectedNode.Nodes.Add(tActivityNode)
                        Next
                    End If
                Next
            End If

            ' Afterwards the root is selected and the tree takes focus.
            TreLesson.ExpandAll()
            TreLesson.SelectedNode = TreLesson.Nodes(0)
            TreLesson.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An empty path does nothing. The image is four times the base pixel width of the main
    ''' seconds, which matches the largest zoom step, and extra time is not included.
    ''' </summary>
    Private Sub BuildWaveForm(sAudioFile As String)
        If sAudioFile <> "" Then
            Dim audioFileReader = New AudioFileReader(sAudioFile)
            Dim renderer = New WaveFormRenderer()

            ' Render the image
            Dim settings = New StandardWaveFormRendererSettings()

            settings.Width = iMainSecondsToDisplay * ciPixPerSec * 4
            settings.TopHeight = 60
            settings.BottomHeight = 0
            settings.PixelsPerPeak = 2
            settings.SpacerPixels = 0
            settings.TopSpacerPen = New Pen(Color.Red)
            settings.BackgroundColor = cBackColour
            settings.TopPeakPen = New Pen(cForeColour)

            ' The reader is disposed once the image has been rendered; only the top half of the
            ' waveform is drawn, 60 pixels high.
            imgWaveForm = renderer.Render(audioFileReader, settings)
            audioFileReader.Dispose()
        End If
    End Sub


End Class
