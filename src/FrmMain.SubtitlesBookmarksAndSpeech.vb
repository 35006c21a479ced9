' Handles subtitles, bookmarks and text-to-speech on the main form: SRT export and import,
' Audacity label import, and speaking text loaded into a rich text box. Subtitles and bookmarks
' are numbered tab pages kept before a final add tab. Each tab has matching controls on PnlMediaR,
' named xSubPic/xSubTxt or xBkPic plus the tab number. Their x position is GetXposFromTime of the
' item's time, plus ciMargin, minus the panel's horizontal scroll. The CreateTab functions build
' one tab and its panel controls, the TimeChanged handlers move the controls of the selected tab,
' and the UpdateTabs routines renumber every tab and rebuild all panel controls so names, tags and
' tab text match again.
Option Explicit On
Imports System.IO
Imports System.Resources
Imports System.Speech.Synthesis
Imports LibVLCSharp.Shared
Imports NAudio.Wave

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every subtitle tab to a SubRip file, in tab order, skipping the last tab because that
    ''' is the add tab and holds no subtitle.
    ''' </summary>
    Private Sub BtnSubtitlesExport_Click(sender As Object, e As EventArgs) Handles BtnSubtitlesExport.Click
        Dim dlgFileSave As New SaveFileDialog With {
            .Filter = Localize("dlgSRT", "SubRip files (*.srt)|*.srt|All files (*.*)|*.*"),
            .DefaultExt = ".srt",
            .FileName = Path.GetFileNameWithoutExtension(sProjectShortName),
            .InitialDirectory = Path.Combine(sMyRentelioFolder, Localize("mnuContentSubtitles", "Subtitles")),
            .FilterIndex = 1
        }
        If dlgFileSave.ShowDialog = DialogResult.OK Then
            ' The writer is closed in Finally, so blocks written before an exception still reach
            ' the file.
            Dim swFile As New StreamWriter(dlgFileSave.FileName)
            Try
                Dim iBlock As Integer = 0
                ' TabCount - 2 stops one short of the last index, so with three subtitles plus the
                ' add tab (TabCount 4) the loop visits indexes 0 to 2.
                For iPos = 0 To TabSubtitles.TabCount - 2
                    Dim tp As TabPage = TabSubtitles.TabPages(iPos)
                    For jPos = 0 To tp.Controls.Count - 1
                        Dim oItem As Control = tp.Controls(jPos)
                        If TypeOf oItem Is XTabSubtitle Then
                            Dim oSub As XTabSubtitle = CType(oItem, XTabSubtitle)
                            ' Blocks are numbered 1 to n in the order written.
                            iBlock += 1
                            ' Each block is its number, the timecode text from
                            ' ConvertTimeSpanToSRT, then the subtitle text and a line end;
                            ' WriteLine appends a further line end, so an empty line follows every
                            ' block as SubRip expects between blocks.
                            Dim sLine As String = iBlock.ToString & vbCrLf & ConvertTimeSpanToSRT(oSub.TimeShow, oSub.TimeHide) & oSub.TxtSubtitle.Text & vbCrLf
                            swFile.WriteLine(sLine)
                        End If
                    Next
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                swFile.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reads a SubRip file into SrtEntry records, then replaces all current subtitles with them;
    ''' cancelling the dialog leaves everything unchanged.
    ''' </summary>
    Private Sub BtnSubtitlesImport_Click(sender As Object, e As EventArgs) Handles BtnSubtitlesImport.Click
        Dim dlgFileOpen As New OpenFileDialog With {
            .DefaultExt = ".srt",
            .Filter = Localize("dlgSRT", "SubRip files (*.srt)|*.srt|All files (*.*)|*.*"),
            .FilterIndex = 1,
            .InitialDirectory = Path.Combine(sMyRentelioFolder, Localize("mnuContentSubtitles", "Subtitles")),
            .Multiselect = False
        }
        Dim lEntries As New List(Of SrtEntry)
        If dlgFileOpen.ShowDialog = DialogResult.OK Then
            Using srFile As New StreamReader(dlgFileOpen.FileName)
                ' A block starts at any line that parses as an integer; every other line met here
                ' (stray text, extra blank lines) is skipped until the next number.
                While Not srFile.EndOfStream
                    Dim sLine As String
                    Dim iId As Integer
                    Dim sTimecode, sText As String
                    Dim oEntry As New SrtEntry
                    sLine = srFile.ReadLine()
                    If Integer.TryParse(sLine, iId) Then
                        oEntry.id = iId
                        ' The line after the number is taken as the timecode without checking it;
                        ' a malformed one only fails later when it is split and converted.
                        sTimecode = srFile.ReadLine()
                        oEntry.timecode = sTimecode
                        sText = ""
                        sLine = srFile.ReadLine()
                        ' Text lines are gathered until a blank or whitespace-only line, or until
                        ' ReadLine returns Nothing at end of file. Each line keeps a trailing
                        ' newline, so "Hello" then "World" becomes "Hello\r\nWorld\r\n" on
                        ' Windows.
                        While Not String.IsNullOrWhiteSpace(sLine)
                            sText = sText & sLine & Environment.NewLine
                            sLine = srFile.ReadLine()
                        End While
                        oEntry.subtitle = sText
                        lEntries.Add(oEntry)
                    End If
                End While
            End Using
        Else
            Exit Sub
        End If
        ' The timecode line is expected as "start --> end" split on single spaces, so element 0
        ' is the start, element 1 the arrow and element 2 the end. Any other spacing shifts the
        ' elements, and the conversion then gets the wrong piece. Every timecode is read before
        ' the current subtitles are removed, so one that does not convert leaves them as they were.
        Dim aTimes = lEntries.Select(Function(o) o.timecode.Split(" "c)).Select(Function(a) (ConvertSRTToTimeSpan(a(0)), ConvertSRTToTimeSpan(a(2)))).ToArray()
        RemoveSubtitles()
        ' Sizes aSubtitle to exactly one slot per entry; with no entries this gives an empty array
        ' and the loop below does not run.
        ReDim Preserve aSubtitle(lEntries.Count - 1)
        For iPos = 0 To lEntries.Count - 1
            ' Ids are the zero-based position as text ("0", "1", ...), while
            ' SubtitlesAddTabFromFile receives the same position to build its tab.
            Dim oSubtitle As New mffsubtitle With {
                .id = CStr(iPos),
                .timeshow = aTimes(iPos).Item1,
                .timehide = aTimes(iPos).Item2,
                .text = lEntries(iPos).subtitle
            }
            aSubtitle(iPos) = oSubtitle
            SubtitlesAddTabFromFile(iPos)
        Next
        ' The export button is shown even if the file held no blocks.
        BtnSubtitlesExport.Visible = True
    End Sub
    ''' <summary>
    ''' Mirrors edits in the selected subtitle tab onto its read-only text box on the media panel,
    ''' found by the name "xSubTxt" plus the tab text. This relies on tab text and control names
    ''' being numbered alike, which SubtitlesUpdateTabs restores after any renumbering.
    ''' </summary>
    Private Sub SubtitlesTextChanged(sText As String)
        'text in subtitle has changed, update text in PicMedia
        Dim oTab As TabPage = TabSubtitles.SelectedTab
        If oTab IsNot Nothing Then
            For iPos = 0 To PnlMediaR.Controls.Count - 1
                Dim oItem As Control = PnlMediaR.Controls(iPos)
                If oItem.Name = "xSubTxt" & oTab.Text Then
                    oItem.Text = sText
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected subtitle's marker and text box when its show or hide time changes, and
    ''' records the hide time in tMaxPlayTime.
    ''' </summary>
    Private Sub SubtitlesTimeChanged(tTimeOn As TimeSpan, tTimeOff As TimeSpan)
        Dim oTab As TabPage = TabSubtitles.SelectedTab
        Dim sPic As String = "xSubPic" & oTab.Text
        Dim sText As String = "xSubTxt" & oTab.Text
        tMaxPlayTime = tTimeOff
        'update sub picture location
        For iPos = 0 To PnlMediaR.Controls.Count - 1
            Dim oItem As Control = PnlMediaR.Controls(iPos)
            If oItem.Name = sPic Then
                ' The marker is centred on the show time. For example, an x of 300 from
                ' GetXposFromTime, width 16, scroll 100 and margin 10 give 300 - 8 - 100 + 10 =
                ' 202.
                oItem.Location = New Point(GetXposFromTime(tTimeOn) - oItem.Width / 2 - PnlMediaR.HorizontalScroll.Value + ciMargin, ciSubYPos)
                Exit For
            End If
        Next
        'update sub textbox location and size
        For iPos = 0 To PnlMediaR.Controls.Count - 1
            Dim oItem As Control = PnlMediaR.Controls(iPos)
            If oItem.Name = sText Then
                ' The text box starts at the show time without centring and sits 7 pixels below
                ' the marker row.
                oItem.Location = New Point(GetXposFromTime(tTimeOn) - PnlMediaR.HorizontalScroll.Value + ciMargin, ciSubYPos + 7)
                ' Width is the pixel distance between hide and show times; the height is kept.
                oItem.Size = New Point(GetXposFromTime(tTimeOff) - GetXposFromTime(tTimeOn), oItem.Height)
                Exit For
            End If
        Next
    End Sub
    Private Sub SubtitlesUpdateTabs() 'name and tag of tabs plus location of bookmark images must be updated
        'rename tabs from 1 to n
        Dim iTabs As Integer = TabSubtitles.TabCount
        ' Only tabs before the add tab are renumbered, so the add tab keeps its own caption.
        For iPos = 0 To iTabs - 2
            TabSubtitles.TabPages(iPos).Text = (iPos + 1).ToString
        Next
        'kill all pictures
        For iPos = PnlMediaR.Controls.Count - 1 To 0 Step -1
            Dim oItem As Control = PnlMediaR.Controls(iPos)
            If oItem.Name.Contains("xSubPic") Or oItem.Name.Contains("xSubTxt") Then
                PnlMediaR.Controls.Remove(oItem)
            End If
        Next
        'recreate bookmark images based on location of tab
        For iPos = 0 To iTabs - 2
            ' Rebuilt markers take their number from the new tab position, so after deleting
            ' subtitle 2 of 3, the old third subtitle's marker is redrawn as "2".
            Dim pic As New PictureBox With {
                .Name = "xSubPic" & (iPos + 1).ToString,
                .SizeMode = PictureBoxSizeMode.AutoSize,
                .Size = PicSub.Size,
                .Tag = (iPos + 1).ToString,
                .Image = CType(PicSub.Image.Clone, Image),
                .Cursor = Cursors.Hand
            }
            With pic
                'draw sub number
                Using gPic = Graphics.FromImage(.Image), fontTag As New Font("Segoe UI", 8, FontStyle.Bold), brTag As New SolidBrush(cTagsColor)
                    Dim sizeTag As PointF = gPic.MeasureString(.Tag, fontTag)
                    gPic.DrawString(.Tag, fontTag, brTag, (.Width - sizeTag.X) / 2, -2)
                End Using
                ' The new controls get the click handler again, because the removed controls took
                ' their handlers with them.
                AddHandler pic.MouseClick, AddressOf SubtitlesClicked
            End With
            'sub text
            Dim txt As New TextBox
            With txt
                .Name = "xSubTxt" & (iPos + 1).ToString
                .Tag = (iPos + 1).ToString
                .ReadOnly = True
                .BackColor = Color.AliceBlue
                .Cursor = Cursors.Hand
            End With
            AddHandler txt.MouseClick, AddressOf SubtitlesClicked
            Dim tp As TabPage = TabSubtitles.TabPages(iPos)
            ' Position and text come from the XTabSubtitle on the tab; a tab without one still
            ' gets a marker and text box, left at their default place.
            For jPos = 0 To tp.Controls.Count - 1
                Dim oItem As Control = tp.Controls(jPos)
                If TypeOf oItem Is XTabSubtitle Then
                    Dim oSub As XTabSubtitle = CType(oItem, XTabSubtitle)
                    Dim tsOn As TimeSpan = oSub.TimeShow
                    Dim tsOff As TimeSpan = oSub.TimeHide
                    txt.Text = oSub.TxtSubtitle.Text
                    'also update sub pic location and sub textbox loc and size
                    pic.Location = New Point(GetXposFromTime(tsOn) + ciMargin - PnlMediaR.HorizontalScroll.Value - pic.Width / 2, ciSubYPos)
                    txt.Location = New Point(GetXposFromTime(tsOn) - PnlMediaR.HorizontalScroll.Value + ciMargin, ciSubYPos + 7)
                    txt.Size = New Point(GetXposFromTime(tsOff) - GetXposFromTime(tsOn), oItem.Height)
                End If
            Next
            PnlMediaR.Controls.Add(pic)
            PnlMediaR.Controls.Add(txt)
            ' The marker is brought forward last, so it is drawn over its text box.
            txt.BringToFront()
            pic.BringToFront()
        Next
        ' Export is offered only when at least one subtitle tab exists besides the add tab.
        BtnSubtitlesExport.Visible = (iTabs > 1)
    End Sub
    ''' <summary>
    ''' Builds one subtitle tab numbered iPos, with its editor, a numbered marker and a text box on
    ''' the media panel, and a delete button. The tab is inserted before the add tab and selected,
    ''' and the editor is returned for the caller to fill.
    ''' </summary>
    Private Function SubtitlesCreateTab(ByVal iPos As Integer, ByVal tsStart As TimeSpan, ByVal tsEnd As TimeSpan) As XTabSubtitle
        'create new tabspage
        Dim xSubtitleTab As New TabPage With {.Text = iPos.ToString, .BackColor = Color.White}
        'create tab control with custom positions
        Dim newTab As New XTabSubtitle With {
            .Name = "xTabSubtitle",
            .Tag = xSubtitleTab.Text,
            .MaxValue = tMediaDuration,
            .RaiseEvents = True,
            .TimeShow = tsStart,
            .TimeHide = tsEnd
        }
        newTab.LblSubtitle.Text = Localize("lblSubtitle", "Subtitle")
        newTab.LblSubtitleShow.Text = Localize("posSubOn", "Appears at (mn:sec.ms)")
        newTab.LblSubtitleHide.Text = Localize("posSubOff", "Disappears at (mn:sec.ms)")
        ' Keeps hide after show. If hide is earlier, it becomes one second after show, so show 10
        ' s and hide 5 s become hide 11 s.
        If newTab.TimeHide < newTab.TimeShow Then newTab.TimeHide = newTab.TimeShow + New TimeSpan(0, 0, 0, 1, 0)
        'add a subtitle text and times
        AddHandler newTab.SubChanged, AddressOf SubtitlesTextChanged
        ' Both handlers act on the selected tab, so edits are assumed to come from the tab the
        ' user is on.
        AddHandler newTab.TimeChanged, AddressOf SubtitlesTimeChanged
        xSubtitleTab.Controls.Add(newTab)
        'place a little sub icon just after cursor
        Dim pic As New PictureBox With {
            .Name = "xSubPic" & xSubtitleTab.Text,
            .SizeMode = PictureBoxSizeMode.AutoSize,
            .Size = PicSub.Size,
            .Tag = xSubtitleTab.Text,
            .Image = CType(PicSub.Image.Clone, Image),
            .BackColor = Color.Transparent
        }
        ' The tab number is drawn onto a cloned copy of PicSub's image, so each marker has its own
        ' bitmap and the template stays unmarked.
        Using gPic = Graphics.FromImage(pic.Image), fontTag As New Font("Segoe UI", 8, FontStyle.Bold), brTag As New SolidBrush(cTagsColor)
            Dim sizeTag As PointF = gPic.MeasureString(xSubtitleTab.Text, fontTag)
            gPic.DrawString(xSubtitleTab.Text, fontTag, brTag, (pic.Width - sizeTag.X) / 2, -1)
        End Using
        pic.Location = New Point(GetXposFromTime(tsStart) + ciMargin - PnlMediaR.HorizontalScroll.Value - pic.Width / 2, ciSubYPos)
        pic.Cursor = Cursors.Hand
        AddHandler pic.MouseClick, AddressOf SubtitlesClicked
        PnlMediaR.Controls.Add(pic)
        'text of subtitle as textbox - useful to skip to text time when open tooltip
        Dim txt As New TextBox With {
            .Name = "xSubTxt" & xSubtitleTab.Text,
            .Tag = xSubtitleTab.Text,
            .Width = GetXposFromTime(newTab.TimeHide) - GetXposFromTime(tsStart),
            .Location = New Point(GetXposFromTime(tsStart) + ciMargin - PnlMediaR.HorizontalScroll.Value, ciSubYPos + 7),
            .Text = "...",
            .BackColor = Color.AliceBlue,
            .ReadOnly = True,
            .Cursor = Cursors.Hand
        }
        AddHandler txt.MouseClick, AddressOf SubtitlesClicked
        PnlMediaR.Controls.Add(txt)
        ' Keeps a reference to the newest subtitle text box in xLastSubText.
        xLastSubText = txt
        txt.BringToFront()
        pic.BringToFront()
        'add a delete button to the tab
        Dim btn As New Button With {
            .BackColor = cDelete,
            .FlatStyle = FlatStyle.Flat,
            .Size = New Point(150, 23),
            .Text = _resourceManager.GetString("btnDelete"),
            .Name = "btnImageDelete",
            .Location = New Point(708, 23),
            .Tag = xSubtitleTab.Text
        }
        ' The tag on the button is the tab number as text.
        AddHandler btn.Click, AddressOf SubtitlesDeleteTab
        xSubtitleTab.Controls.Add(btn)
        btn.BringToFront()
        'insert tab and focus
        TabSubtitles.TabPages.Insert(TabSubtitles.TabCount - 1, xSubtitleTab)
        ' Selecting the add page first means the next line always moves the selection from another
        ' tab to the new one.
        TabSubtitles.SelectedTab = PagSubtitleAdd
        TabSubtitles.SelectedTab = xSubtitleTab
        Return newTab
    End Function
    ''' <summary>
    ''' Adds a bookmark only when the click falls on the last tab, which is the add tab; clicks on
    ''' other tabs do nothing here.
    ''' </summary>
    Private Sub BookmarksAddTab(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TabBookmarks.MouseClick
        Dim iMax As Integer = TabBookmarks.TabCount
        For iPos As Integer = 0 To iMax - 1
            If TabBookmarks.GetTabRect(iPos).Contains(e.Location) Then
                'see if last tab clicked
                If iPos = iMax - 1 Then
                    'any time other than zero indicates that we clicked inside the waveform and are trying to add a bookmark at this exact location.
                    Dim tCurrent = tLastPositionClicked
                    Try
                        ' While media is playing or paused, the player's own position wins over
                        ' the last clicked position; LibVLC reports Time in milliseconds, hence
                        ' the conversion.
                        Select Case TypeOfMedia
                            Case MediaType.Audio
                                If auWaveOut.PlaybackState = PlaybackState.Playing Or auWaveOut.PlaybackState = PlaybackState.Paused Then
                                    'we are listening : use current time in audio
                                    tCurrent = auReader.CurrentTime
                                End If
                            Case MediaType.Video
                                If mPlayer.State = VLCState.Playing Or mPlayer.State = VLCState.Paused Then
                                    tCurrent = TimeSpan.FromMilliseconds(mPlayer.Time)
                                End If
                        End Select
                    Catch ex As Exception
                        ' A failure while reading the player position is shown, and the bookmark
                        ' is still created with the time gathered so far.
                        MsgBox(ex.ToString)
                    End Try
                    If bDebugMode Then LblDebug.Text = tCurrent.ToString
                    'insert a new tab before the last tab
                    Dim newTab As XTabBookmark = BookmarksCreateTab(TabBookmarks.TabCount, tCurrent)
                    newTab.TxtBookmarkName.Focus()
                    xLastBookmark = newTab
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the tab for loaded bookmark iPos from aBookmark. The array is zero-based, so entry 0
    ''' becomes bookmark 1, and the panel is made visible first.
    ''' </summary>
    Private Sub BookmarksAddTabFromFile(ByVal iPos As Integer)
        PnlBookmarks.Visible = True
        Dim newTab As XTabBookmark = BookmarksCreateTab(iPos + 1, aBookmark(iPos).timeshow)
        newTab.TxtBookmarkName.Text = aBookmark(iPos).name
        newTab.MaxValue = tMediaDuration
    End Sub
    ''' <summary>
    ''' Handles clicks on bookmark markers. It switches the view to bookmarks if needed, selects the
    ''' matching tab, seeks the player to the bookmark time and moves the play cursor there.
    ''' </summary>
    Private Sub BookmarksClicked(ByVal sender As Object, ByVal e As MouseEventArgs)
        'clicking on a bookmark tab or a bookmark image will highlight the tab, make bookmarks panel visible and goto bookmark pos
        If vtActiveTags <> VisibleTag.Bookmarks Then
            vtActiveTags = VisibleTag.Bookmarks
            MnuContentBookmarks_Click(Nothing, Nothing)
        End If
        'sender Is a pic box tag otherwise it's a bookmark tabpage tag
        Dim iPos As Integer = CInt(sender.tag)
        'click was on a bookmark's image
        If Not TabBookmarks.TabPages(iPos - 1) Is Nothing Then
            TabBookmarks.SelectedTab = TabBookmarks.TabPages(iPos - 1)
            Dim tp As TabPage = TabBookmarks.SelectedTab
            For jPos As Integer = 0 To tp.Controls.Count - 1
                Dim oItem As Control = tp.Controls(jPos)
                If TypeOf oItem Is XTabBookmark Then
                    Dim oBookmark As XTabBookmark = CType(oItem, XTabBookmark)
                    Select Case TypeOfMedia
                        Case MediaType.Audio
                            ' Audio seeks through the reader's CurrentTime; video takes
                            ' milliseconds, matching LibVLC's Time.
                            auReader.CurrentTime = oBookmark.Time
                        Case MediaType.Video
                            mPlayer.Time = oBookmark.Time.TotalMilliseconds
                    End Select
                    ' The cursor is centred on the bookmark time with the same margin and scroll
                    ' offsets used for the markers.
                    PicCursor.Location = New Point(ciMargin + GetXposFromTime(oBookmark.Time) - PnlMediaR.HorizontalScroll.Value - PicCursor.Width / 2, ciCursorYPos)
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected bookmark tab and its marker. It then renumbers the remaining tabs and
    ''' rebuilds their markers through BookmarksUpdateTabs, and clears xLastBookmark.
    ''' </summary>
    Private Sub BookmarksDeleteTab(ByVal sender As Object, ByVal e As EventArgs)
        If Not TabBookmarks.SelectedIndex = TabBookmarks.TabCount Then
            'choose which bookmark to remove
            Dim tp As TabPage = TabBookmarks.SelectedTab
            ' The marker name is built from the tab text, so it matches the marker created for
            ' this tab number.
            Dim sTag As String = "xBkPic" & tp.Text 'name of bookmark picture
            'remove all pictures with this name from the media picbox
            For iPos As Integer = PnlMediaR.Controls.Count - 1 To 0 Step -1
                If Not PnlMediaR.Controls(iPos) Is Nothing Then
                    Dim oItem As Control = PnlMediaR.Controls(iPos)
                    If oItem.Name = sTag Then
                        PnlMediaR.Controls.Remove(oItem)
                    End If
                End If
            Next
            ' The tab is removed only after its marker, while the tab text is still at hand to
            ' build the name.
            TabBookmarks.TabPages.Remove(TabBookmarks.SelectedTab)
            ShowSelectedTab(TabBookmarks, PagBookmarkAdd)
            BookmarksUpdateTabs()
            'reset last pointer
            xLastBookmark = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Moves the marker of the selected bookmark tab when its time changes, using the same centring
    ''' formula as in BookmarksCreateTab.
    ''' </summary>
    Private Sub BookmarksTimeChanged(ByVal newTime As TimeSpan)
        'time of bookmark has changed, update time in PicMedia
        Dim tp As TabPage = TabBookmarks.SelectedTab
        Dim sTag As String = "xBkPic" & tp.Text
        For iPos As Integer = 0 To PnlMediaR.Controls.Count - 1
            Dim oItem As Control = PnlMediaR.Controls(iPos)
            If oItem.Name = sTag Then
                ' Bookmark icons sit on a fixed row at ciBmkYPos, above the subtitle row at ciSubYPos.
                oItem.Location = New Point(GetXposFromTime(newTime) - oItem.Width / 2 - PnlMediaR.HorizontalScroll.Value + ciMargin, ciBmkYPos)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only names containing xBkPic are touched here, so subtitle markers on the same panel stay in
    ''' place.
    ''' </summary>
    Private Sub BookmarksUpdateTabs()
        '*****************************************
        '* WHENEVER A BOOKMARKS IS ADDED OR REMOVED WE NEED TO CONSIDER THESE POINTS TOO
        '* 1) rename tabpage .text and .tag by numbered sequence starting from 1 to n
        '* 2) rename pictures on picmedia with same numbered sequence
        '*****************************************
        'LOGIC
        'rename tabs from 1 to n  and 
        'kill all pics on media and recreate pictures based on new tab positions, naming and tags
        Dim iTabs As Integer = TabBookmarks.TabCount
        ' Renumbers every bookmark tab, skipping the add tab at the end.
        For iPos As Integer = 0 To iTabs - 2
            Dim tpR As TabPage = TabBookmarks.TabPages(iPos)
            tpR.Text = (iPos + 1).ToString
        Next
        'kill all pictures
        For iPos As Integer = PnlMediaR.Controls.Count - 1 To 0 Step -1
            ' Walks backwards so removals do not skip the next control.
            Dim oItem As Control = PnlMediaR.Controls(iPos)
            If oItem.Name.Contains("xBkPic") Then
                PnlMediaR.Controls.Remove(oItem)
            End If
        Next
        'recreate bookmark images based on location of tab
        For iPos As Integer = 0 To iTabs - 2
            Dim pic As New PictureBox With {
                .Name = "xBkPic" & (iPos + 1).ToString,
                .SizeMode = PictureBoxSizeMode.AutoSize,
                .Size = PicBk.Size,
                .Tag = (iPos + 1).ToString,
                .Image = CType(PicBk.Image.Clone, Image)
            }
            ' Rebuilt markers take their number from the new tab position, so names, tags and tab
            ' text agree again.
            With pic
                'draw bookmark number
                Using gPic = Graphics.FromImage(.Image), fontTag As New Font("Segoe UI", 8, FontStyle.Bold), brTag As New SolidBrush(cTagsColor)
                    Dim sizeTag As PointF = gPic.MeasureString(.Tag, fontTag)
                    gPic.DrawString(.Tag, fontTag, brTag, (.Width - sizeTag.X) / 2, 1)
                End Using
            End With
            Dim tp As TabPage = TabBookmarks.TabPages(iPos)
            ' A marker is added to the panel only for a tab holding an XTabBookmark, and it gets
            ' its click handler at the same time.
            For jPos As Integer = 0 To tp.Controls.Count - 1
                Dim oItem As Control = tp.Controls(jPos)
                If TypeOf oItem Is XTabBookmark Then
                    Dim tts As TimeSpan = CType(oItem, XTabBookmark).Time
                    pic.Location = New Point(GetXposFromTime(tts) + ciMargin - PnlMediaR.HorizontalScroll.Value - pic.Width / 2, ciBmkYPos)
                    AddHandler pic.MouseClick, AddressOf BookmarksClicked
                    PnlMediaR.Controls.Add(pic)
                    pic.BringToFront()
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Replaces all bookmarks with the labels in an Audacity label file; any exception, including a
    ''' short line, shows one unsupported-format message.
    ''' </summary>
    Private Sub BtnImportBks_Click(sender As Object, e As EventArgs) Handles BtnImportBks.Click
        Dim dlgFileOpen As New OpenFileDialog With {
            .Filter = Localize("dlgBookmarks", "Audacity files (*.txt)|*.txt|All files (*.*)|*.*"),
            .FilterIndex = 1,
            .CheckFileExists = True,
            .CheckPathExists = True
        }
        If dlgFileOpen.ShowDialog = DialogResult.OK Then
            Try
                If My.Computer.FileSystem.FileExists(dlgFileOpen.FileName) Then
                    Using rdr As New FileIO.TextFieldParser(dlgFileOpen.FileName)
                        ' The tab delimiter is set, but each line is read whole by ReadLine and
                        ' split by hand below.
                        rdr.SetDelimiters(vbTab)
                        'count the lines to know how many bookmarks to read
                        nBookmarks = IO.File.ReadLines(dlgFileOpen.FileName).Count
                        ' Audacity label lines hold start, end and label separated by tabs. Only
                        ' the start (field 0) and the label (field 2) are used, and the end is
                        ' dropped. Every line is read before the previous bookmarks are removed,
                        ' so a line that is not a label leaves them as they were.
                        Dim aLabels = Enumerable.Range(1, nBookmarks).Select(Function(i) rdr.ReadLine().Split(vbTab)).Select(Function(a) (ConvertAudacityToTimeSpan(a(0)), a(2))).ToArray()
                        'remove previous bookmarks
                        RemoveBookmarks()
                        For iPos = 1 To nBookmarks
                            ' Numbering comes from TabCount at each step, so labels are numbered
                            ' in file order after whatever tabs remain once RemoveBookmarks has
                            ' run.
                            Dim xTab As XTabBookmark = BookmarksCreateTab(TabBookmarks.TabCount, aLabels(iPos - 1).Item1)
                            xTab.TxtBookmarkName.Text = aLabels(iPos - 1).Item2
                            xTab.TxtBookmarkName.Focus()
                            ' After the loop, the last imported bookmark has focus and is held in
                            ' xLastBookmark.
                            xLastBookmark = xTab
                        Next
                    End Using
                End If
            Catch ex As Exception
                MsgBox(Localize("extNotSupportedText", "Sorry, this file format is not supported..."), MsgBoxStyle.Critical, Localize("extNotSupportedTitle", "Error"))
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds one bookmark tab numbered iPos, with its editor, a numbered marker on the bookmark
    ''' row and a delete button. The tab is inserted before the add tab and selected, and the editor
    ''' is returned so callers can set its name.
    ''' </summary>
    Private Function BookmarksCreateTab(ByVal iPos As Integer, ByVal tsPos As TimeSpan) As XTabBookmark
        'create new tabspage
        Dim xBookmarkTab As New TabPage With {.Text = iPos.ToString, .BackColor = Color.White}
        'create tab control with custom positions
        Dim newTab As New XTabBookmark With {
            .Name = "xTabBookmark",
            .Tag = xBookmarkTab.Text,
            .MaxValue = tMediaDuration,
            .RaiseEvents = True,
            .Time = tsPos
        }
        newTab.LblBookmarkName.Text = Localize("filBookmark", "Bookmark name...")
        newTab.LblBookmarkPos.Text = Localize("posBookmark", "Position (mn:sec.ms)")
        'add a bookmark name and time
        AddHandler newTab.TimeChanged, AddressOf BookmarksTimeChanged
        xBookmarkTab.Controls.Add(newTab)
        'place a little Bookmark icon just after cursor
        Dim pic As New PictureBox With {
            .Name = "xBkPic" & xBookmarkTab.Text,
            .SizeMode = PictureBoxSizeMode.Normal,
            .Size = PicBk.Size,
            .Tag = xBookmarkTab.Text,
            .Image = CType(PicBk.Image.Clone, Image),
            .Cursor = Cursors.Hand
        }
        ' The number is drawn onto a cloned copy of PicBk's image, so the template image stays
        ' unmarked.
        Using gPic = Graphics.FromImage(pic.Image), fontTag As New Font("Segoe UI", 8, FontStyle.Bold), brTag As New SolidBrush(cTagsColor)
            ' Anti-aliased text is used for this marker only; markers rebuilt in
            ' BookmarksUpdateTabs use the default rendering.
            gPic.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            Dim sizeTag As PointF = gPic.MeasureString(xBookmarkTab.Text, fontTag)
            gPic.DrawString(xBookmarkTab.Text, fontTag, brTag, (pic.Width - sizeTag.X) / 2, 1)
        End Using
        ' The marker is centred on the bookmark time on the bookmark row, above the subtitle row.
        pic.Location = New Point(GetXposFromTime(tsPos) + ciMargin - PnlMediaR.HorizontalScroll.Value - pic.Width / 2, ciBmkYPos)
        AddHandler pic.MouseClick, AddressOf BookmarksClicked
        PnlMediaR.Controls.Add(pic)
        pic.BringToFront()
        'add a delete button to the tab
        Dim btn As New Button With {
            .BackColor = cDelete,
            .FlatStyle = FlatStyle.Flat,
            .Size = New Point(150, 23),
            .Text = _resourceManager.GetString("btnDelete"),
            .Name = "btnBookmarkDelete",
            .Location = New Point(708, 25),
            .Tag = xBookmarkTab.Text
        }
        AddHandler btn.Click, AddressOf BookmarksDeleteTab
        xBookmarkTab.Controls.Add(btn)
        btn.BringToFront()
        'insert tab and focus
        TabBookmarks.TabPages.Insert(TabBookmarks.TabCount - 1, xBookmarkTab)
        ' Selecting the add page first means the next line always moves the selection from another
        ' tab to the new one.
        TabBookmarks.SelectedTab = PagBookmarkAdd
        TabBookmarks.SelectedTab = xBookmarkTab
        Return newTab
    End Function
    ''' <summary>
    ''' Any height other than ciPanelMed is treated as collapsed, so the first click from an
    ''' unexpected height opens the panel.
    ''' </summary>
    Private Sub BtnPanelTTS_Click(sender As Object, e As EventArgs) Handles BtnPanelTTS.Click
        'toggle tts panel
        If PnlTTS.Height = ciPanelMed Then
            PnlTTS.Height = ciPanelMin
            PnlTTSR.Visible = False
        Else
            PnlTTS.Height = ciPanelMed
            PnlTTSR.Visible = True
        End If
    End Sub
    Private Sub BtnImportTTS_Click(sender As Object, e As EventArgs) Handles BtnImportTTS.Click
        Dim dlgFileOpen As New OpenFileDialog With {
            .CheckFileExists = True,
            .CheckPathExists = True,
            .FileName = "",
            .FilterIndex = 0,
            .Filter = Localize("dlgText2", "Text files (*.txt)|*.txt|RTF files (*.rtf)|*.rtf|All files (*.*)|*.*"),
            .Multiselect = False,
            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop,
            .RestoreDirectory = False
        }
        If dlgFileOpen.ShowDialog = DialogResult.OK Then
            ' The extension is lower-cased so ".TXT" and ".txt" load alike. Files with other
            ' extensions are ignored without a message.
            Dim sExt As String = LCase(Path.GetExtension(dlgFileOpen.FileName))
            Select Case sExt
                Case ".txt"
                    RtfTTS.LoadFile(dlgFileOpen.FileName, RichTextBoxStreamType.PlainText)
                Case ".rtf"
                    ' With no stream type given, LoadFile expects RTF content.
                    RtfTTS.LoadFile(dlgFileOpen.FileName)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Uses the synthesizer state as a three-way toggle: Ready starts speaking the whole text,
    ''' Paused resumes and Speaking pauses. The button image shows the action the next click will
    ''' take.
    ''' </summary>
    Private Sub BtnPlayTTS_Click(sender As Object, e As EventArgs) Handles BtnPlayTTS.Click
        ' With no text, a click changes nothing.
        If RtfTTS.Text <> "" Then
            Select Case ttsVoice.State
                Case SynthesizerState.Ready
                    'state ready : start play
                    ttsVoice.SpeakAsync(RtfTTS.Text)
                    BtnPlayTTS.Image = PicPause.Image
                    ' The timer is switched on only when speaking starts, not on resume.
                    TmrTTS.Enabled = True
                Case SynthesizerState.Paused
                    'state paused : resume paused
                    ttsVoice.Resume()
                    BtnPlayTTS.Image = PicPause.Image
                Case SynthesizerState.Speaking
                    'state playing : pause
                    ttsVoice.Pause()
                    BtnPlayTTS.Image = PicPlay.Image
            End Select
        End If
    End Sub
End Class
