' Drives two editing areas of the main form: a rich-text instructions editor whose toolbar buttons
' act on the selection in RtfInstructions, and timeline tabs for images and subtitles. In
' TabImages and TabSubtitles the last page is the add page, and clicking its header creates a new
' entry. Each image tab also gets a marker PictureBox and a read-only TextBox on PnlMediaR, linked
' to the tab by the tab's number in their names ("xImgPic" or "xImgTxt" plus the number) and tags.
' Markers are placed from GetXposFromTime, shifted by ciMargin and the panel's horizontal scroll.
' Clicking a marker selects its tab and seeks the player, editing a tab moves or relabels its
' markers, and deleting a tab renumbers the tabs and rebuilds the markers.
Imports System.ComponentModel
Imports System.IO
Imports System.Management
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports LibVLCSharp.Shared
Imports NAudio.Wave
Imports Newtonsoft.Json
Imports Study_RENTELIO_Editor.XTabSubtitle

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "RTFInstructions"
    ''' <summary>
    ''' The button's Tag chooses the action: 0 copies, 1 cuts, 2 pastes. The clipboard is cleared
    ''' before copying, and Clipboard.SetText throws on an empty string. So with nothing selected,
    ''' copy or cut leaves the clipboard empty, and cut removes nothing because the throw skips the
    ''' assignment.
    ''' </summary>
    Private Sub BtnRtfCopyCutPaste_Click(sender As Object, e As EventArgs) Handles BtnRtfCopy.Click, BtnRtfCut.Click, BtnRtfPaste.Click
        Select Case sender.tag
            Case 0
                My.Computer.Clipboard.Clear()
                Try : Clipboard.SetText(RtfInstructions.SelectedText) : Catch ex As Exception : End Try
            Case 1
                My.Computer.Clipboard.Clear()
                Try : Clipboard.SetText(RtfInstructions.SelectedText) : RtfInstructions.SelectedText = "" : Catch ex As Exception : End Try
            Case 2
                ' Paste is only gated on text being present; RichTextBox.Paste then inserts
                ' whatever the clipboard holds.
                If (My.Computer.Clipboard.ContainsText) Then
                    RtfInstructions.Paste()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' The dialog starts from the selection's font; SelectionFont is Nothing when the selection
    ''' mixes fonts. Any failure is swallowed and the text stays unchanged.
    ''' </summary>
    Private Sub BtnRtfFont_Click(sender As Object, e As EventArgs) Handles BtnRtfFont.Click
        Try
            Dim FontSelector As New FontDialog
            FontSelector.Font = RtfInstructions.SelectionFont
            If FontSelector.ShowDialog() = DialogResult.OK Then
                RtfInstructions.SelectionFont = FontSelector.Font
                RtfInstructions.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads a .txt or .rtf file into the editor, replacing its whole content.
    ''' </summary>
    Private Sub BtnRtfImport_Click(sender As Object, e As EventArgs) Handles BtnRtfImport.Click
        Dim AddToPath As String
        Dim MyOF As OpenFileDialog = New OpenFileDialog
        With MyOF
            .CheckFileExists = True
            .CheckPathExists = True
            .FileName = ""
            ' FilterIndex is 1-based, so with the default filter string the RTF entry is
            ' preselected.
            .FilterIndex = 2
            .Filter = Localize("dlgText2", "Text files (*.txt)|*.txt|RTF files (*.rtf)|*.rtf|All files (*.*)|*.*")
            .Multiselect = False
            .InitialDirectory = Path.Combine(sMyRentelioFolder, Localize("mnuContentInstructions", "Instructions"))
            .RestoreDirectory = False

            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The extension is lowercased so ".RTF" and ".Txt" still match; any other
                ' extension picked through "All files" loads nothing.
                AddToPath = LCase(Path.GetExtension(.FileName))
                Select Case AddToPath
                    Case ".txt"
                        RtfInstructions.LoadFile(.FileName, RichTextBoxStreamType.PlainText)
                    Case ".rtf"
                        RtfInstructions.LoadFile(.FileName, RichTextBoxStreamType.RichText)
                End Select
            End If
        End With
    End Sub
    ''' <summary>
    ''' Toggles italic on the selection. The flag is subtracted only when present and added only
    ''' when absent, so the arithmetic acts as a bit toggle: Bold|Italic (3) minus Italic (2) gives
    ''' Bold (1). A mixed selection (Nothing) is left alone.
    ''' </summary>
    Private Sub BtnRtfItalics_Click(sender As Object, e As EventArgs) Handles BtnRtfItalics.Click
        If RtfInstructions.SelectionFont IsNot Nothing Then
            Dim font As Font = RtfInstructions.SelectionFont
            Dim newFontStyle As FontStyle = RtfInstructions.SelectionFont.Style

            If RtfInstructions.SelectionFont.Italic = True Then
                newFontStyle -= FontStyle.Italic
            Else
                newFontStyle += FontStyle.Italic
            End If

            RtfInstructions.SelectionFont = New Font(font.FontFamily, font.Size, newFontStyle)
        End If
    End Sub
    ''' <summary>
    ''' Only hides the editor and shrinks its panel to ciPanelMin; the text is neither saved nor
    ''' cleared.
    ''' </summary>
    Private Sub BtnRtfOK_Click(sender As Object, e As EventArgs) Handles BtnRtfOK.Click
        PnlInstructionsR.Visible = False
        PnlInstructions.Height = ciPanelMin
    End Sub
    ''' <summary>
    ''' Always writes RTF, whichever filter is chosen; DefaultExt adds ".rtf" when the typed name
    ''' has no extension.
    ''' </summary>
    Private Sub BtnRtfSaveAs_Click(sender As Object, e As EventArgs) Handles BtnRtfSaveAs.Click
        Dim MySV As SaveFileDialog = New SaveFileDialog
        With MySV
            .CheckPathExists = True
            .DefaultExt = "rtf"
            .Filter = Localize("dlgRTF", "RTF files (*.rtf)|*.rtf|All files (*.*)|*.*")
            .InitialDirectory = Path.Combine(sMyRentelioFolder, Localize("mnuContentInstructions", "Instructions"))
            If .ShowDialog = System.Windows.Forms.DialogResult.OK And .FileName.Length > 0 Then
                RtfInstructions.SaveFile(.FileName, RichTextBoxStreamType.RichText)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Tag 0 grows the selection font by one point, tag 1 shrinks it. Int truncates, so 10.5 pt
    ''' becomes 11 going up and 9 going down. Shrinking from 1 pt asks for 0 pt, which the Font
    ''' constructor rejects; that error, like a Nothing SelectionFont, is swallowed.
    ''' </summary>
    Private Sub BtnRtfSize_Click(sender As Object, e As EventArgs) Handles BtnRtfSizePlus.Click, BtnRtfSizeMinus.Click
        Select Case sender.tag
            Case 0
                Try : RtfInstructions.SelectionFont = New Font(RtfInstructions.SelectionFont.FontFamily, Int(RtfInstructions.SelectionFont.SizeInPoints + 1), RtfInstructions.SelectionFont.Style) : Catch ex As Exception : End Try
            Case 1
                Try : RtfInstructions.SelectionFont = New Font(RtfInstructions.SelectionFont.FontFamily, Int(RtfInstructions.SelectionFont.SizeInPoints - 1), RtfInstructions.SelectionFont.Style) : Catch ex As Exception : End Try
        End Select
        ' Focus goes back to the editor so the selection stays highlighted after the toolbar
        ' click.
        RtfInstructions.Focus()
    End Sub
    ''' <summary>
    ''' Same toggle pattern as italics, applied to the strikeout flag.
    ''' </summary>
    Private Sub BtnRtfStrike_Click(sender As Object, e As EventArgs) Handles BtnRtfStrike.Click
        If RtfInstructions.SelectionFont IsNot Nothing Then
            Dim font As Font = RtfInstructions.SelectionFont
            Dim newFontStyle As FontStyle = RtfInstructions.SelectionFont.Style

            If RtfInstructions.SelectionFont.Strikeout = True Then
                newFontStyle -= FontStyle.Strikeout
            Else
                newFontStyle += FontStyle.Strikeout
            End If

            RtfInstructions.SelectionFont = New Font(font.FontFamily, font.Size, newFontStyle)
        End If
    End Sub
    ''' <summary>
    ''' Same toggle pattern as italics, applied to the underline flag.
    ''' </summary>
    Private Sub BtnRtfUnderlined_Click(sender As Object, e As EventArgs) Handles BtnRtfUnderlined.Click
        If RtfInstructions.SelectionFont IsNot Nothing Then
            Dim font As Font = RtfInstructions.SelectionFont
            Dim newFontStyle As FontStyle = RtfInstructions.SelectionFont.Style

            If RtfInstructions.SelectionFont.Underline = True Then
                newFontStyle -= FontStyle.Underline
            Else
                newFontStyle += FontStyle.Underline
            End If

            RtfInstructions.SelectionFont = New Font(font.FontFamily, font.Size, newFontStyle)
        End If
    End Sub
    ''' <summary>
    ''' Tag 0 undoes and tag 1 redoes.
    ''' </summary>
    Private Sub BtnRtfUndoRedo_Click(sender As Object, e As EventArgs) Handles BtnRtfRedo.Click, BtnRtfUndo.Click
        Select Case sender.tag
            Case 0
                Me.RtfInstructions.Undo()
            Case 1
                Me.RtfInstructions.Redo()
        End Select
        RtfInstructions.Focus()
    End Sub
    ''' <summary>
    ''' Save As is offered only while the editor holds at least one character.
    ''' </summary>
    Private Sub RtfInstructions_TextChanged(sender As Object, e As EventArgs) Handles RtfInstructions.TextChanged
        BtnRtfSaveAs.Visible = (RtfInstructions.TextLength > 0)
    End Sub
#End Region

#Region "Timeline images and subtitles"
    ''' <summary>
    ''' Hit-tests each header rectangle against the click and acts only when the last (add) page was
    ''' clicked.
    ''' </summary>
    Private Sub ImagesAddTab(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TabImages.MouseClick
        Dim ii, iNumTabs As Integer
        Dim tTheTime As TimeSpan
        Dim Tb As XTabImage

        iNumTabs = TabImages.TabCount
        For ii = 0 To iNumTabs - 1
            If TabImages.GetTabRect(ii).Contains(e.Location) Then
                If ii = iNumTabs - 1 Then
                    ' The start defaults to the last clicked timeline position. Audio that is
                    ' playing or paused uses the reader's current time instead; the video branch
                    ' keeps the default.
                    tTheTime = tLastPositionClicked
                    Try
                        Select Case TypeOfMedia
                            Case MediaType.Audio
                                If Me.auWaveOut.PlaybackState = PlaybackState.Playing Or Me.auWaveOut.PlaybackState = PlaybackState.Paused Then
                                    tTheTime = auReader.CurrentTime
                                End If
                            Case MediaType.Video
                        End Select
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    ' TabCount is read before insertion, so with pages "1", "2" and the add page
                    ' the new tab is numbered 3. The image lasts three seconds: shown at 0:12.5,
                    ' hidden at 0:15.5.
                    Tb = ImagesCreateTab(TabImages.TabCount, tTheTime, tTheTime + New TimeSpan(0, 0, 0, 3, 0), "")
                    Tb.BtnImageSelect.Focus()
                    xLastImage = Tb
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds one image tab from the zero-based aImage entry; tab numbers are 1-based, hence iPos
    ''' + 1.
    ''' </summary>
    Private Sub ImagesAddTabFromFile(iPos As Integer)
        Dim sPath As String
        Dim MyTabImage As XTabImage

        Me.PnlImages.Visible = True
        MyTabImage = ImagesCreateTab(iPos + 1, aImage(iPos).timeshow, aImage(iPos).timehide, aImage(iPos).filename)
        sPath = Path.Combine(sMyRentelioFolder, "images")
        ' The path is rebuilt from the images folder plus the bare file name. Any folder stored
        ' with the entry is dropped.
        MyTabImage.FullName = Path.Combine(sPath, Path.GetFileName(aImage(iPos).filename))
        ' In debug mode the resolved path is shown for checking.
        If bDebugMode = True Then LblDebug.Text = MyTabImage.FullName
        MyTabImage.TxtImageName.Text = Path.GetFileNameWithoutExtension(aImage(iPos).filename)
    End Sub
    ''' <summary>
    ''' Shared click handler for image markers and their text boxes. If another tag set is showing,
    ''' it first switches the view to images. The sender's tag holds the 1-based tab number,
    ''' converted implicitly to an Integer.
    ''' </summary>
    Private Sub ImagesClicked(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Tb As TabPage
        Dim iPos As Integer

        If vtActiveTags <> VisibleTag.Images Then
            vtActiveTags = VisibleTag.Images
            MnuContentImages_Click(Nothing, Nothing)
        End If
        iPos = sender.tag
        If TabImages.TabPages(iPos - 1) IsNot Nothing Then
            TabImages.SelectedTab = TabImages.TabPages(iPos - 1)
            ' Move player to this time
            Tb = TabImages.SelectedTab
            With Tb
                ' Now position the tagbar cursor
                For Each Py As Control In .Controls
                    If TypeOf Py Is XTabImage Then
                        Dim Pk As XTabImage = Py
                        Select Case TypeOfMedia
                            Case MediaType.Audio
                                auReader.CurrentTime = Pk.TimeShow
                            Case MediaType.Video
                                mPlayer.Time = Pk.TimeShow.TotalMilliseconds
                        End Select
                        ' Centres the cursor on the image's start. With a timeline x of 400, a
                        ' scroll of 100 and a cursor 10 wide, its left edge is ciMargin + 295.
                        PicCursor.Location = New Point(ciMargin + GetXposFromTime(Pk.TimeShow) - Me.PnlMediaR.HorizontalScroll.Value - PicCursor.Width / 2, ciCursorYPos)
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected tab and its two markers, which are found by names built from the tab's
    ''' text.
    ''' </summary>
    Private Sub ImagesDeleteTab(sender As Object, e As EventArgs)
        Dim aC As Control
        Dim Tb As TabPage
        Dim sCheck1, sCheck2 As String

        ' Don't delete if it's the special tab
        If TabImages.SelectedIndex = TabImages.TabCount Then Exit Sub

        Tb = TabImages.SelectedTab
        sCheck1 = "xImgPic" & Tb.Text
        sCheck2 = "xImgTxt" & Tb.Text
        ' Walks backwards because removing a control shifts the indices of those after it.
        For iPos = PnlMediaR.Controls.Count - 1 To 0 Step -1
            If PnlMediaR.Controls(iPos) IsNot Nothing Then
                aC = PnlMediaR.Controls(iPos)
                If aC.Name = sCheck1 Or aC.Name = sCheck2 Then
                    PnlMediaR.Controls.Remove(aC)
                    aC.Dispose()
                End If
            End If
        Next
        TabImages.TabPages.Remove(TabImages.SelectedTab)
        ' ImagesUpdateTabs renumbers the remaining tabs and recreates all markers, so the gap left
        ' by the deleted number closes.
        ShowSelectedTab(TabImages, PagImageAdd)
        ImagesUpdateTabs()
    End Sub
    ''' <summary>
    ''' Handles a tab editor's ImageChanged. An empty argument clears the selected tab's file name
    ''' and marker label. Otherwise the picture is copied into the images folder and the tab and
    ''' marker point at the copy. It works on TabImages.SelectedTab, not on the sender.
    ''' </summary>
    Private Sub ImagesPictureChanged(sFile As String)
        Dim Tb As TabPage
        Dim sCheck As String
        Dim sPath As String
        Dim sNewFile, sNewFileNoExt As String

        Tb = TabImages.SelectedTab
        If sFile = "" Then
            For iPos = 0 To Tb.Controls.Count - 1
                Dim MyControl As Control = Tb.Controls(iPos)
                If TypeOf MyControl Is XTabImage Then
                    Dim MyImage As XTabImage = CType(MyControl, XTabImage)
                    MyImage.Fullname = ""
                    MyImage.TxtImageName.Text = ""
                End If
            Next
            sCheck = "xImgTxt" & Tb.Text
            For iPos = 0 To PnlMediaR.Controls.Count - 1
                Dim MyControl As Control = PnlMediaR.Controls(iPos)
                If MyControl.Name = sCheck Then
                    MyControl.Text = ""
                End If
            Next
        Else
            sNewFile = Path.GetFileName(sFile)
            sPath = Path.Combine(Path.Combine(sMyRentelioFolder, "images"), sNewFile)
            sNewFileNoExt = Path.GetFileNameWithoutExtension(sPath)
            ' An existing file with the same name is kept and reused, not overwritten, so two
            ' different sources with one file name share the first copy.
            If My.Computer.FileSystem.FileExists(sPath) = False Then My.Computer.FileSystem.CopyFile(sFile, sPath)
            For iPos = 0 To Tb.Controls.Count - 1
                Dim MyControl As Control = Tb.Controls(iPos)
                If TypeOf MyControl Is XTabImage Then
                    Dim MyImage As XTabImage = CType(MyControl, XTabImage)
                    MyImage.Fullname = sPath
                    MyImage.TxtImageName.Text = sNewFileNoExt
                End If
            Next
            sCheck = "xImgTxt" & Tb.Text
            For iPos = 0 To PnlMediaR.Controls.Count - 1
                Dim MyControl As Control = PnlMediaR.Controls(iPos)
                If MyControl.Name = sCheck Then
                    MyControl.Text = sNewFileNoExt
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Handles a tab editor's TimeChanged for the selected tab. It records the hide time in
    ''' tMaxPlayTime, centres the picture marker on the show time and stretches the text box from
    ''' show to hide time.
    ''' </summary>
    Private Sub ImagesTimeChanged(tTimeOn As TimeSpan, tTimeOff As TimeSpan)
        Dim Tb As TabPage
        Dim sCheck1, sCheck2 As String

        Tb = TabImages.SelectedTab
        sCheck1 = "xImgPic" & Tb.Text
        sCheck2 = "xImgTxt" & Tb.Text
        tMaxPlayTime = tTimeOff
        For iPos = 0 To PnlMediaR.Controls.Count - 1
            Dim MyControl As Control = PnlMediaR.Controls(iPos)
            If MyControl.Name = sCheck1 Then
                MyControl.Location = New Point(GetXposFromTime(tTimeOn) - MyControl.Width / 2 - Me.PnlMediaR.HorizontalScroll.Value + ciMargin, ciImgYPos)
                Exit For
            End If
        Next
        For iPos = 0 To PnlMediaR.Controls.Count - 1
            Dim MyControl As Control = PnlMediaR.Controls(iPos)
            If MyControl.Name = sCheck2 Then
                MyControl.Location = New Point(GetXposFromTime(tTimeOn) - Me.PnlMediaR.HorizontalScroll.Value + ciMargin, 212)
                ' The bar's width is the pixel span between the two times: x = 200 at show and 260
                ' at hide gives a width of 60.
                MyControl.Size = New Point(GetXposFromTime(tTimeOff) - GetXposFromTime(tTimeOn), MyControl.Height)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Renumbers every page but the add page to 1..n by position, removes every panel control whose
    ''' name contains either marker prefix, then recreates one marker pair per tab from its editor.
    ''' Markers must be rebuilt because their names and tags carry the old numbers.
    ''' </summary>
    Private Sub ImagesUpdateTabs()
        Dim TotalTabs As Integer
        Dim sNewTag As String
        Dim iPos As Integer

        TotalTabs = TabImages.TabCount
        For iPos = 0 To TotalTabs - 2
            Dim TabP As TabPage = TabImages.TabPages(iPos)
            TabP.Text = (iPos + 1).ToString
        Next
        For iPos = PnlMediaR.Controls.Count - 1 To 0 Step -1
            Dim MyControl As Control = PnlMediaR.Controls(iPos)
            If MyControl.Name.Contains("xImgPic") Or MyControl.Name.Contains("xImgTxt") Then PnlMediaR.Controls.Remove(MyControl) : MyControl.Dispose()
        Next
        For iPos = 0 To TotalTabs - 2
            Dim PB As New PictureBox
            With PB
                .Name = "xImgPic" & (iPos + 1).ToString
                .SizeMode = PictureBoxSizeMode.AutoSize
                .Size = PicImg.Size
                .Tag = (iPos + 1).ToString
                ' The template image is cloned so drawing the number does not alter PicImg itself.
                .Image = PicImg.Image.Clone()
                Dim g As Graphics = Graphics.FromImage(.Image)  ' Image needs to be an object
                Dim fontTag As Font = New Font("Segoe UI", 8.0F, FontStyle.Bold)
                Dim StringSize As PointF = g.MeasureString(.Tag, fontTag) ' find size of text string
                Dim brTag As New SolidBrush(cTagsColor)
                ' Centres the number horizontally: a 24-pixel image with 10-pixel-wide text draws
                ' it at x = 7.
                g.DrawString(.Tag, fontTag, brTag, (.Width - StringSize.X) / 2, -2)
                brTag.Dispose()
                fontTag.Dispose()
                g.Dispose()
                AddHandler .MouseClick, AddressOf ImagesClicked
            End With
            Dim sText As New TextBox
            With sText
                .Name = "xImgTxt" & (iPos + 1).ToString
                .Tag = (iPos + 1).ToString
                .BackColor = Color.LavenderBlush
                .Cursor = Cursors.Hand
                .ReadOnly = True
                AddHandler .MouseClick, AddressOf ImagesClicked
                .ReadOnly = True
            End With
            Dim tb As TabPage = TabImages.TabPages(iPos)
            For Each xPos As Control In tb.Controls
                If TypeOf xPos Is XTabImage Then
                    Dim xImg As XTabImage = CType(xPos, XTabImage)
                    Dim ts1 As TimeSpan = xImg.TimeShow
                    Dim ts2 As TimeSpan = xImg.TimeHide
                    With sText
                        .Text = Path.GetFileNameWithoutExtension(xImg.Fullname)
                        PB.Location = New Point(GetXposFromTime(ts1) + ciMargin - Me.PnlMediaR.HorizontalScroll.Value - (PB.Width / 2), ciImgYPos)
                        .Location = New Point(GetXposFromTime(ts1) - Me.PnlMediaR.HorizontalScroll.Value + ciMargin, 212)
                        .Size = New Point(GetXposFromTime(ts2) - GetXposFromTime(ts1), xPos.Height)
                        ' Controls are added only when the page holds an XTabImage, so a page
                        ' without one gets no markers.
                        Me.PnlMediaR.Controls.Add(PB)
                        Me.PnlMediaR.Controls.Add(sText)
                        ' The text box is raised first and the picture last, so the picture stays
                        ' on top where the two overlap.
                        .Invalidate()
                        .BringToFront()
                        PB.BringToFront()
                    End With
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' iPos is the tab number to display, not an index. Builds the page with its editor, wires the
    ''' editor's events, adds the marker pair to PnlMediaR and a delete button, then inserts and
    ''' selects the page. The editor is returned so callers can fill in the file name.
    ''' </summary>
    Private Function ImagesCreateTab(iPos As Integer, tsStart As TimeSpan, tsEnd As TimeSpan, sFile As String) As XTabImage
        Dim Tb As TabPage
        Dim Tm As XTabImage

        ' Create the new tabpage
        Tb = New TabPage With {
            .Text = iPos.ToString,
            .BackColor = Color.White
        }

        Tm = New XTabImage With {
            .Name = "xImages",
            .Tag = iPos.ToString,
            .MaxValue = tMediaDuration,
            .TimeShow = tsStart,
            .TimeHide = tsEnd
        }
        With Tm
            .LblImageShow.Text = Localize("posSubOn", "Appears at (mn:sec.ms)")
            .LblImageHide.Text = Localize("posSubOff", "Disappears at (mn:sec.ms)")
            .BtnImageSelect.Text = Localize("btnImageSelect", "Select")
            .BtnImageClear.Text = Localize("btnImageClear", "Clear")
            .LblImageFullName.Text = Tm.FullName
            .BtnImageClear.Visible = True
            .TxtImageName.Enabled = False
            .RaiseEvents = True
        End With
        ' Both handlers act on TabImages.SelectedTab rather than on the sender, so they rely on
        ' the edited tab being the selected one.
        AddHandler Tm.TimeChanged, AddressOf ImagesTimeChanged
        AddHandler Tm.ImageChanged, AddressOf ImagesPictureChanged
        Tb.Controls.Add(Tm)
        Dim PB As New PictureBox With {
            .Name = "xImgPic" & Tb.Text,
            .BackColor = Color.Transparent,
            .Image = PicImg.Image.Clone(),
            .SizeMode = PictureBoxSizeMode.AutoSize,
            .Size = PicImg.Size,
            .Tag = Tb.Text
        }
        Dim g As Graphics = Graphics.FromImage(PB.Image)  ' Image needs to be an object
        Dim fontTag As Font = New Font("Segoe UI", 8.0F, FontStyle.Bold)
        Dim StringSize As PointF = g.MeasureString(Tb.Text, fontTag) ' find size of text string
        Dim brTag As New SolidBrush(cTagsColor)
        g.DrawString(Tb.Text, fontTag, brTag, (PB.Width - StringSize.X) / 2, -2)
        brTag.Dispose()
        fontTag.Dispose()
        g.Dispose()
        ' The picture is centred on the start time, while the text box below starts exactly there.
        PB.Location = New Point(GetXposFromTime(tsStart) + ciMargin - Me.PnlMediaR.HorizontalScroll.Value - PB.Width / 2, ciImgYPos)
        PB.Cursor = Cursors.Hand
        AddHandler PB.MouseClick, AddressOf ImagesClicked
        Me.PnlMediaR.Controls.Add(PB)

        ' The bar spans start to end in timeline pixels and is labelled with the file name without
        ' its extension.
        Dim TB1 As New TextBox With {
            .Name = "xImgTxt" & Tb.Text,
            .Tag = Tb.Text,
            .Location = New Point(GetXposFromTime(tsStart) - Me.PnlMediaR.HorizontalScroll.Value + ciMargin, 212),
            .Width = GetXposFromTime(tsEnd) - GetXposFromTime(tsStart),
            .BackColor = Color.LavenderBlush,
            .Cursor = Cursors.Hand,
            .ReadOnly = True,
            .Text = Path.GetFileNameWithoutExtension(sFile)
        }

        AddHandler TB1.MouseClick, AddressOf ImagesClicked
        Me.PnlMediaR.Controls.Add(TB1)

        TB1.BringToFront()
        PB.BringToFront()

        ' The delete button sits on the page it deletes, and ImagesDeleteTab removes the selected
        ' page, which is this one whenever the button is visible.
        Dim btnDeleteTab As New Button With {
            .BackColor = cDelete,
            .FlatStyle = FlatStyle.Flat,
            .Location = New System.Drawing.Point(708, 23),
            .Name = "btnImageDelete",
            .Size = New System.Drawing.Point(150, 23),
            .Tag = Tb.Text,
            .Text = Localize("btnDelete", "Delete")
        }
        AddHandler btnDeleteTab.Click, AddressOf ImagesDeleteTab
        Tb.Controls.Add(btnDeleteTab)
        btnDeleteTab.BringToFront()
        ' Inserting at TabCount - 1 keeps the add page last: "1" and the add page become "1", "2"
        ' and the add page.
        TabImages.TabPages.Insert(TabImages.TabCount - 1, Tb)
        ' Mono goes on showing the "+ Add" page when a page is inserted before it while it is
        ' selected: selecting it again first makes the new page's selection take.
        TabImages.SelectedTab = PagImageAdd
        TabImages.SelectedTab = Tb

        Return Tm
    End Function
    ''' <summary>
    ''' Same header hit test as for images. Without playing or paused media, tTheTime stays
    ''' TimeSpan.Zero, so the subtitle runs from 0:00 to 0:02. Any exception in the timing block is
    ''' swallowed, and tTheTime keeps whatever was assigned before it.
    ''' </summary>
    Private Sub SubtitlesAddTab(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TabSubtitles.MouseClick
        Dim ii, iNumTabs As Integer
        Dim tTheTime As TimeSpan
        Dim Tb As XTabSubtitle

        iNumTabs = TabSubtitles.TabCount
        For ii = 0 To iNumTabs - 1
            If TabSubtitles.GetTabRect(ii).Contains(e.Location) Then
                If ii = iNumTabs - 1 Then
                    Try
                        Select Case TypeOfMedia
                            Case MediaType.Audio
                                If Me.auWaveOut.PlaybackState = PlaybackState.Playing Or Me.auWaveOut.PlaybackState = PlaybackState.Paused Then
                                    tTheTime = auReader.CurrentTime
                                    ' With auto-subtitle on, the previous subtitle is closed at
                                    ' the moment the new one starts, so subtitles follow each
                                    ' other without gaps.
                                    If Me.ChkAutoSubtitle.CheckState = CheckState.Checked And xLastSubtitle IsNot Nothing Then
                                        ' Calculate last subtitle
                                        xLastSubtitle.RaiseEvents = False
                                        xLastSubtitle.TimeHide = tTheTime
                                        ' The previous bar is resized by hand: shown at x = 100
                                        ' and closed at x = 180, it becomes 80 wide.
                                        xLastSubText.Width = GetXposFromTime(tTheTime) - GetXposFromTime(xLastSubtitle.TimeShow)
                                        xLastSubtitle.RaiseEvents = True
                                    End If
                                End If
                            Case MediaType.Video
                                If mPlayer.State = VLCState.Playing Or mPlayer.State = VLCState.Paused Then
                                    tTheTime = TimeSpan.FromMilliseconds(mPlayer.Time)
                                    ' Calculate last subtitle
                                    If Me.ChkAutoSubtitle.CheckState = CheckState.Checked Then
                                        xLastSubtitle.RaiseEvents = False
                                        xLastSubtitle.TimeHide = tTheTime
                                        xLastSubtitle.RaiseEvents = True
                                    End If
                                End If
                        End Select
                    Catch ex As Exception
                    End Try
                    If bDebugMode = True Then LblDebug.Text = tTheTime.ToString
                    ' New subtitles last two seconds and become the ones the next click will
                    ' close.
                    Tb = SubtitlesCreateTab(TabSubtitles.TabCount, tTheTime, tTheTime + New TimeSpan(0, 0, 0, 2, 0))
                    xLastSubtitle = Tb
                    ' Now we have subtitles, we can export the file
                    BtnSubtitlesExport.Visible = True
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds one subtitle tab from the zero-based aSubtitle entry as tab number iPos + 1, then
    ''' sets the text, duration limit and times on the editor.
    ''' </summary>
    Private Sub SubtitlesAddTabFromFile(iPos As Integer)
        Dim MyTabSub As XTabSubtitle

        Me.PnlSubtitles.Visible = True
        MyTabSub = SubtitlesCreateTab(iPos + 1, aSubtitle(iPos).timeshow, aSubtitle(iPos).timehide)
        MyTabSub.TxtSubtitle.Text = aSubtitle(iPos).text
        MyTabSub.MaxValue = tMediaDuration
        MyTabSub.SubText = aSubtitle(iPos).text
        MyTabSub.TimeShow = aSubtitle(iPos).timeshow
        MyTabSub.TimeHide = aSubtitle(iPos).timehide
    End Sub
    ''' <summary>
    ''' Shared click handler for subtitle markers, like ImagesClicked. It also sets tMaxPlayTime:
    ''' the whole media duration when auto-subtitle is on, otherwise this subtitle's hide time.
    ''' </summary>
    Private Sub SubtitlesClicked(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Tb As TabPage
        Dim iPos As Integer

        If vtActiveTags <> VisibleTag.Subtitles Then
            vtActiveTags = VisibleTag.Subtitles
            MnuContentSubtitles_Click(Nothing, Nothing)
        End If
        iPos = sender.tag
        If TabSubtitles.TabPages(iPos - 1) IsNot Nothing Then
            TabSubtitles.SelectedTab = TabSubtitles.TabPages(iPos - 1)
            ' Move player to this time
            Tb = TabSubtitles.SelectedTab
            With Tb
                ' Now position the tagbar cursor
                For Each Py As Control In .Controls
                    If TypeOf Py Is XTabSubtitle Then
                        Dim Pk As XTabSubtitle = Py
                        If Me.ChkAutoSubtitle.CheckState = CheckState.Checked Then
                            tMaxPlayTime = tMediaDuration
                        Else
                            tMaxPlayTime = Pk.TimeHide
                        End If
                        Select Case TypeOfMedia
                            Case MediaType.Audio
                                auReader.CurrentTime = Pk.TimeShow
                            Case MediaType.Video
                                mPlayer.Time = Pk.TimeShow.TotalMilliseconds
                        End Select
                        ' Same cursor centring as for images, using the subtitle's show time.
                        PicCursor.Location = New Point(ciMargin + GetXposFromTime(Pk.TimeShow) - Me.PnlMediaR.HorizontalScroll.Value - PicCursor.Width / 2, ciCursorYPos)
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected subtitle page, reselects through ShowSelectedTab, then calls
    ''' SubtitlesUpdateTabs, as ImagesDeleteTab does with ImagesUpdateTabs.
    ''' </summary>
    Private Sub SubtitlesDeleteTab()
        Dim iNumTabs As Integer

        iNumTabs = TabSubtitles.TabCount
        ' Don't delete if it's the special tab
        If TabSubtitles.SelectedIndex = TabSubtitles.TabCount Then Exit Sub

        TabSubtitles.TabPages.Remove(TabSubtitles.SelectedTab)
        ShowSelectedTab(TabSubtitles, PagSubtitleAdd)
        SubtitlesUpdateTabs()
    End Sub
#End Region

End Class
