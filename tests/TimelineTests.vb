Imports System.Globalization
Imports System.Threading

''' <summary>Jobs 13, 14 and 15: bookmarks, subtitles and images on the master track's timeline.</summary>
Public Class TimelineTests

    ''' <summary>
    ''' Returns the first control of type T on the given tab page; First throws if the page has
    ''' none.
    ''' </summary>
    Friend Shared Function Item(Of T As Control)(tc As TabControl, iTab As Integer) As T
        Return tc.TabPages(iTab).Controls.OfType(Of T)().First()
    End Function

    ''' <summary>A new project with a WAV (20 seconds unless told) and the panel of the menu shown
    ''' and opened: the menu opens a closed panel and closes an open one, as its button does.</summary>
    Private Shared Function OpenWithPanel(mnuPanel As Func(Of FrmMain, ToolStripMenuItem), Optional iSeconds As Integer = 20) As FrmMain
        ' The file name includes the length, and Wav returns an existing file of that name, so
        ' each length gets its own file.
        Dim f As FrmMain = Ui.Main
        MediaTests.OpenTrack(f, f.MnuContentFileAudio, TestMedia.Wav("timeline" & iSeconds & ".wav", iSeconds))
        OpenPanel(f, mnuPanel(f))
        Return f
    End Function

    Friend Shared Sub OpenPanel(f As FrmMain, mnuPanel As ToolStripMenuItem)
        ' If no tags are visible after the click, the click closed a panel that was already open,
        ' so a second click opens it again.
        mnuPanel.PerformClick()
        If f.vtActiveTags = FrmMain.VisibleTag.None Then mnuPanel.PerformClick()
    End Sub

    ''' <summary>A click on the timeline with the Shift key held down, pressed and released in the window.</summary>
    Private Shared Sub ShiftClick(f As FrmMain, x As Integer)
        ' Presses Shift in the window, waits up to five seconds for the key state to match, and
        ' clicks while Shift is down. It then releases Shift and waits again, so later clicks are
        ' not shifted.
        For Each sKey As String In {"keydown", "keyup"}
            Using p As Process = Process.Start("xdotool", sKey & " --window " & f.Handle.ToInt64() & " shift")
                p.WaitForExit()
            End Using
            Dim dLimit As Date = Date.Now.AddSeconds(5)
            Do Until My.Computer.Keyboard.ShiftKeyDown = (sKey = "keydown") Or Date.Now > dLimit
                Application.DoEvents()
            Loop
            If sKey = "keydown" Then Ui.Click(f.PicGraphe, x, 100)
        Next
    End Sub

    ''' <summary>A click on the Delete button of a tab control's selected page.</summary>
    Private Shared Sub DeleteSelected(tc As TabControl)
        ' Single throws unless the page holds exactly one button.
        tc.SelectedTab.Controls.OfType(Of Button)().Single().PerformClick()
    End Sub

    <Fact>
    Public Sub BookmarksAreAddedRenamedMovedSoughtAndDeleted()
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentBookmarks)
                ' The timeline starts at x = 40 and shows 10 px per second on this track, so x =
                ' 60 gives 2 s.
                Ui.Click(f.PicGraphe, 40 + 20, 100)
                Ui.ClickLastTab(f.TabBookmarks)
                Dim xFirst As XTabBookmark = Item(Of XTabBookmark)(f.TabBookmarks, 0)
                Assert.Equal(TimeSpan.FromSeconds(2), xFirst.Time)
                xFirst.TxtBookmarkName.Text = "Intro"
                xFirst.NumBookmarkSc.Value = 5
                Dim picFirst As Control = f.PnlMediaR.Controls("xBkPic1")
                ' At 5 s the marker is centred at 40 + 50, so its Left is that minus half its
                ' width.
                Assert.Equal(40 + 50 - picFirst.Width \ 2, picFirst.Left)
                ' Past the track's end, the time is held at the end, and so is its marker.
                xFirst.NumBookmarkSc.Value = 25
                Assert.Equal(TimeSpan.FromSeconds(20), xFirst.Time)
                Assert.Equal(40 + 200 - picFirst.Width \ 2, picFirst.Left)
                ' A click moves the selected bookmark: x = 120 gives 8 s.
                Ui.Click(f.PicGraphe, 40 + 80, 100)
                Assert.Equal(TimeSpan.FromSeconds(8), xFirst.Time)
                Ui.ClickLastTab(f.TabBookmarks)
                Ui.ClickLastTab(f.TabBookmarks)
                ' Tabs are numbered 1 to 3, and the tab count runs one above the number of
                ' bookmarks: with three bookmarks, one delete leaves three tabs.
                Assert.Equal({"1", "2", "3"}, {f.TabBookmarks.TabPages(0).Text, f.TabBookmarks.TabPages(1).Text, f.TabBookmarks.TabPages(2).Text})
                Item(Of XTabBookmark)(f.TabBookmarks, 2).TxtBookmarkName.Text = "End"
                Item(Of XTabBookmark)(f.TabBookmarks, 2).Time = TimeSpan.FromSeconds(15)

                f.TabBookmarks.SelectedIndex = 1
                ' Deleting the second bookmark moves "End" to index 1; markers are renamed by
                ' position, so xBkPic3 disappears.
                Ui.Invoke(f, "BookmarksDeleteTab", Nothing, EventArgs.Empty)
                Assert.Equal(3, f.TabBookmarks.TabCount)
                Assert.Equal("End", Item(Of XTabBookmark)(f.TabBookmarks, 1).TxtBookmarkName.Text)
                Assert.Null(f.PnlMediaR.Controls("xBkPic3"))
                Dim picEnd As Control = f.PnlMediaR.Controls("xBkPic2")
                ' Clicking a marker seeks to its time and selects its tab.
                Ui.Click(picEnd, 2, 2)
                Assert.Equal(TimeSpan.FromSeconds(15), f.auReader.CurrentTime)
                Assert.Same(f.TabBookmarks.TabPages(1), f.TabBookmarks.SelectedTab)
                ' Play, then after about a second a bookmark added at the play position lands
                ' between 15.5 and 17.5 s.
                f.BtnAudioPlay.PerformClick()
            End Sub)
        Thread.Sleep(1000)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Ui.ClickLastTab(f.TabBookmarks)
                Dim tAdded As TimeSpan = Item(Of XTabBookmark)(f.TabBookmarks, 2).Time
                Assert.InRange(tAdded.TotalSeconds, 15.5, 17.5)
                f.BtnAudioStop.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub MarkersAreNumberedAtTheirTimesAfterAZoomChange()
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentBookmarks)
                Ui.Click(f.PicGraphe, 40 + 30, 100)
                Ui.ClickLastTab(f.TabBookmarks)
                OpenPanel(f, f.MnuContentSubtitles)
                Ui.ClickLastTab(f.TabSubtitles)
                OpenPanel(f, f.MnuContentImages)
                Ui.ClickLastTab(f.TabImages)
                ' A subtitle added while the track is stopped starts at 0:00, the others at the click.
                ' The zoom outlives File > New, so it is set back at the end.
                For Each iZoom In {0, 1, 0}
                    ' Zoom 0 gives 10 px per second and zoom 1 gives 20: the marker's centre is at
                    ' 40 plus its zoom-0 offset times (zoom + 1), e.g. 40 + 30 * 2 = 100 for the
                    ' bookmark at 3 s.
                    f.TrkZoom.Value = iZoom
                    For Each k In {("xBkPic1", f.PicBk, 30), ("xSubPic1", f.PicSub, 0), ("xImgPic1", f.PicImg, 30)}
                        Dim pic As PictureBox = f.PnlMediaR.Controls(k.Item1)
                        Assert.Equal(40 + k.Item3 * (iZoom + 1) - k.Item2.Width \ 2, pic.Left)
                        ' Copies of the marker image and the blank image, compared pixel by pixel:
                        ' at least one pixel must differ, so something has been drawn on the
                        ' blank.
                        Dim bmpMarker As New Bitmap(pic.Image), bmpBlank As New Bitmap(k.Item2.Image)
                        Assert.Contains(True, From x In Enumerable.Range(0, bmpBlank.Width) From y In Enumerable.Range(0, bmpBlank.Height) Select bmpMarker.GetPixel(x, y) <> bmpBlank.GetPixel(x, y))
                    Next
                Next
                ' A click sets the selected item's start and a Shift-click its end, each compared
                ' with the other time as a whole: the image shows from 0:03 to 0:06, the subtitle
                ' from 0:00 to 0:02.
                Ui.Click(f.PicGraphe, 40 + 45, 100)
                ' At zoom 0, x = 85 gives 4.5 s as the image's new start.
                Assert.Equal(New TimeSpan(0, 0, 0, 4, 500), Item(Of XTabImage)(f.TabImages, 0).TimeShow)
                OpenPanel(f, f.MnuContentSubtitles)
                ' x = 58 gives 1.8 s as the subtitle's start, and the Shift-click at x = 92 gives
                ' 5.2 s as its end.
                Ui.Click(f.PicGraphe, 40 + 18, 100)
                ShiftClick(f, 40 + 52)
                Dim xSub As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 0)
                Assert.Equal({New TimeSpan(0, 0, 0, 1, 800), New TimeSpan(0, 0, 0, 5, 200)}, {xSub.TimeShow, xSub.TimeHide})
            End Sub)
    End Sub

    <Fact>
    Public Sub TwoItemsAreDeletedInARow()
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentBookmarks)
                For Each k In {(f.MnuContentBookmarks, f.TabBookmarks), (f.MnuContentSubtitles, f.TabSubtitles), (f.MnuContentImages, f.TabImages)}
                    OpenPanel(f, k.Item1)
                    ' Adds three items, then deletes the first one twice. The two deletes leave
                    ' one item, so the tab count is 2.
                    For i = 1 To 3
                        Ui.ClickLastTab(k.Item2)
                    Next
                    k.Item2.SelectedIndex = 0
                    DeleteSelected(k.Item2)
                    DeleteSelected(k.Item2)
                    Assert.Equal(2, k.Item2.TabCount)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AnAudacityLabelFileIsImportedWhateverTheCulture()
        Dim sLabels As String = Path.Combine(TestMedia.Folder, "labels.txt")
        ' Three labels, each with start, end and name separated by tabs, using a dot as the
        ' decimal separator.
        File.WriteAllText(sLabels, "1.500000" & vbTab & "1.500000" & vbTab & "One" & vbLf & "3.250000" & vbTab & "4.000000" & vbTab & "Two" & vbLf & "12.125000" & vbTab & "12.125000" & vbTab & "Three" & vbLf)
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentBookmarks)
                Ui.ClickLastTab(f.TabBookmarks)
                Dim ciMachine As CultureInfo = Thread.CurrentThread.CurrentCulture
                ' Under fr-FR the comma is the decimal separator, so the import must still read
                ' the dots. The machine culture is put back even if the import throws.
                Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-FR")
                Try
                    Ui.Answer(sLabels)
                    f.BtnImportBks.PerformClick()
                Finally
                    Thread.CurrentThread.CurrentCulture = ciMachine
                End Try
                ' Three labels plus the extra tab make four tabs. The bookmark added before the
                ' import is gone, and there is no fourth marker.
                Assert.Equal(4, f.TabBookmarks.TabCount)
                Assert.Equal("Two", Item(Of XTabBookmark)(f.TabBookmarks, 1).TxtBookmarkName.Text)
                Assert.Equal(New TimeSpan(0, 0, 0, 3, 250), Item(Of XTabBookmark)(f.TabBookmarks, 1).Time)
                Assert.Equal(New TimeSpan(0, 0, 0, 12, 125), Item(Of XTabBookmark)(f.TabBookmarks, 2).Time)
                Assert.NotNull(f.PnlMediaR.Controls("xBkPic3"))
                Assert.Null(f.PnlMediaR.Controls("xBkPic4"))

                ' On a track of over an hour, labels past half an hour and past the hour keep their time.
                MediaTests.OpenTrack(f, f.MnuContentFileVideo, TestMedia.Ffmpeg("hour.mp4", "-f lavfi -i testsrc=duration=3700:size=32x32:rate=1 -pix_fmt yuv420p"))
                OpenPanel(f, f.MnuContentBookmarks)
                File.WriteAllText(sLabels, "2400.500000" & vbTab & "2400.500000" & vbTab & "Half" & vbLf & "3630.250000" & vbTab & "3630.250000" & vbTab & "Hour" & vbLf)
                Ui.Answer(sLabels)
                f.BtnImportBks.PerformClick()
                Assert.Equal(3, f.TabBookmarks.TabCount)
                Assert.Equal(New TimeSpan(0, 0, 40, 0, 500), Item(Of XTabBookmark)(f.TabBookmarks, 0).Time)
                Assert.Equal(New TimeSpan(0, 1, 0, 30, 250), Item(Of XTabBookmark)(f.TabBookmarks, 1).Time)
            End Sub)
    End Sub

    <Fact>
    Public Sub ALabelFileInAnotherFormatGivesItsMessageAndLeavesTheBookmarks()
        Dim sNotLabels As String = Path.Combine(TestMedia.Folder, "notes.txt")
        File.WriteAllText(sNotLabels, "These are notes, not labels." & vbLf)
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentBookmarks)
                Ui.ClickLastTab(f.TabBookmarks)
                Item(Of XTabBookmark)(f.TabBookmarks, 0).TxtBookmarkName.Text = "Kept"
                ' A file that is not in label format gives the unsupported-format message and
                ' keeps the bookmark named "Kept".
                Ui.Answer(sNotLabels, "OK")
                f.BtnImportBks.PerformClick()
                Assert.Contains("Sorry, this file format is not supported...", Ui.Messages)
                Assert.Equal("Kept", Item(Of XTabBookmark)(f.TabBookmarks, 0).TxtBookmarkName.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SubtitlesAreAddedEditedSoughtAndDeleted()
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentSubtitles)
                ' Play from 3 s and add a subtitle; a second subtitle is added 1.2 s later, while
                ' the track plays.
                f.auReader.CurrentTime = TimeSpan.FromSeconds(3)
                f.BtnAudioPlay.PerformClick()
                Ui.ClickLastTab(f.TabSubtitles)
            End Sub)
        Thread.Sleep(1200)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Ui.ClickLastTab(f.TabSubtitles)
                Dim xFirst As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 0)
                Dim xSecond As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 1)
                ' Without the auto ending, a subtitle lasts two seconds and the previous one keeps its end.
                Assert.Equal(xFirst.TimeShow + TimeSpan.FromSeconds(2), xFirst.TimeHide)
                Assert.Equal(xSecond.TimeShow + TimeSpan.FromSeconds(2), xSecond.TimeHide)
                Assert.True(xSecond.TimeShow > xFirst.TimeShow)
                ' Once the auto ending is on, the next subtitle added cuts the previous one short
                ' at its own start.
                f.ChkAutoSubtitle.Checked = True
            End Sub)
        Thread.Sleep(1200)
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Ui.ClickLastTab(f.TabSubtitles)
                f.BtnAudioStop.PerformClick()
                f.ChkAutoSubtitle.Checked = False
                ' With the auto ending, the previous subtitle ends where the new one starts.
                Assert.Equal(Item(Of XTabSubtitle)(f.TabSubtitles, 2).TimeShow, Item(Of XTabSubtitle)(f.TabSubtitles, 1).TimeHide)
                Dim xThird As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 2)
                xThird.TxtSubtitle.Text = "Third line"
                Assert.Equal("Third line", f.PnlMediaR.Controls("xSubTxt3").Text)
                ' From 12 s to 14 s at 10 px per second, the text box starts at 40 + 120 and is 20
                ' px wide.
                xThird.TimeShow = TimeSpan.FromSeconds(12)
                xThird.TimeHide = TimeSpan.FromSeconds(14)
                Dim txtThird As Control = f.PnlMediaR.Controls("xSubTxt3")
                Assert.Equal(40 + 120, txtThird.Left)
                Assert.Equal(20, txtThird.Width)

                f.TabSubtitles.SelectedIndex = 0
                ' Deleting the first subtitle moves "Third line" to index 1 and renames its
                ' controls to the index-2 names. Clicking its marker seeks to 12 s.
                Ui.Invoke(f, "SubtitlesDeleteTab")
                Assert.Equal(3, f.TabSubtitles.TabCount)
                Assert.Equal("Third line", Item(Of XTabSubtitle)(f.TabSubtitles, 1).TxtSubtitle.Text)
                Assert.Equal("Third line", f.PnlMediaR.Controls("xSubTxt2").Text)
                Assert.Null(f.PnlMediaR.Controls("xSubTxt3"))
                Ui.Click(f.PnlMediaR.Controls("xSubPic2"), 2, 2)
                Assert.Equal(TimeSpan.FromSeconds(12), f.auReader.CurrentTime)
            End Sub)
    End Sub

    <Fact>
    Public Sub TwoSubtitlesLeftByADeleteAreExportedToSubRipFromOneAndComeBackTheSame()
        Dim sSrt As String = Path.Combine(TestMedia.Folder, "lesson.srt")
        File.Delete(sSrt)
        Ui.Run(
            Sub()
                ' A 70-second track, so the second subtitle can be placed past one minute.
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentSubtitles, 70)
                Ui.ClickLastTab(f.TabSubtitles)
                Ui.ClickLastTab(f.TabSubtitles)
                Ui.ClickLastTab(f.TabSubtitles)
                f.TabSubtitles.SelectedIndex = 0
                ' Three subtitles less the first leave two; the export must number them from 1.
                DeleteSelected(f.TabSubtitles)
                Dim xFirst As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 0)
                xFirst.TimeShow = New TimeSpan(0, 0, 0, 1, 250)
                xFirst.TimeHide = New TimeSpan(0, 0, 0, 3, 500)
                xFirst.TxtSubtitle.Text = "Good morning"
                Dim xSecond As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 1)
                xSecond.TimeShow = New TimeSpan(0, 0, 1, 2, 345)
                xSecond.TimeHide = New TimeSpan(0, 0, 1, 4, 0)
                xSecond.TxtSubtitle.Text = "Goodbye"
                Ui.Answer(sSrt)
                f.BtnSubtitlesExport.PerformClick()
            End Sub)
        ' Each SubRip entry is its number, a "hh:mm:ss,fff --> hh:mm:ss,fff" line, the text and a
        ' blank line.
        Assert.Equal("1|00:00:01,250 --> 00:00:03,500|Good morning||2|00:01:02,345 --> 00:01:04,000|Goodbye|",
                     String.Join("|", File.ReadAllLines(sSrt)))
        Ui.Run(
            Sub()
                ' A new project imports the file back: two subtitles plus the extra tab make three
                ' tabs. TrimEnd allows trailing whitespace after the text.
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentSubtitles, 70)
                Ui.Answer(sSrt)
                f.BtnSubtitlesImport.PerformClick()
                Assert.Equal(3, f.TabSubtitles.TabCount)
                Dim xSecond As XTabSubtitle = Item(Of XTabSubtitle)(f.TabSubtitles, 1)
                Assert.Equal("Goodbye", xSecond.TxtSubtitle.Text.TrimEnd())
                Assert.Equal(New TimeSpan(0, 0, 1, 2, 345), xSecond.TimeShow)
                Assert.Equal(New TimeSpan(0, 0, 1, 4, 0), xSecond.TimeHide)
                Assert.Equal(New TimeSpan(0, 0, 0, 1, 250), Item(Of XTabSubtitle)(f.TabSubtitles, 0).TimeShow)
            End Sub)
    End Sub

    <Fact>
    Public Sub ImagesAreAddedGivenAPictureTimedAndDeleted()
        Dim sPicture As String = TestMedia.Png("slide.png", 32, 24)
        Ui.Run(
            Sub()
                Dim f As FrmMain = OpenWithPanel(Function(m) m.MnuContentImages)
                ' x = 70 gives 3 s. A new image shows from there for 3 s, so it hides at 6 s.
                Ui.Click(f.PicGraphe, 40 + 30, 100)
                Ui.ClickLastTab(f.TabImages)
                Ui.ClickLastTab(f.TabImages)
                Dim xFirst As XTabImage = Item(Of XTabImage)(f.TabImages, 0)
                Assert.Equal(TimeSpan.FromSeconds(3), xFirst.TimeShow)
                Assert.Equal(TimeSpan.FromSeconds(6), xFirst.TimeHide)
                f.TabImages.SelectedIndex = 0
                Ui.Answer(sPicture)
                ' The chosen picture is copied to sMyRentelioFolder\images, and the timeline label
                ' shows its name without extension.
                xFirst.BtnImageSelect.PerformClick()
                Assert.Equal(Path.Combine(f.sMyRentelioFolder, "images", "slide.png"), xFirst.Fullname)
                Assert.True(File.Exists(xFirst.Fullname))
                Assert.NotNull(xFirst.PicImage.Image)
                Assert.Equal("slide", f.PnlMediaR.Controls("xImgTxt1").Text)
                ' Hiding at 9 s gives (9 - 3) * 10 = 60 px of width.
                xFirst.NumImgScOff.Value = 9
                Assert.Equal(60, f.PnlMediaR.Controls("xImgTxt1").Width)
                xFirst.BtnImageClear.PerformClick()
                Assert.Equal("", xFirst.Fullname)
                Assert.Equal("", f.PnlMediaR.Controls("xImgTxt1").Text)

                ' The second image also starts at 3 s. Clicking its marker selects its tab and
                ' seeks there.
                Ui.Click(f.PnlMediaR.Controls("xImgPic2"), 2, 2)
                Assert.Same(f.TabImages.TabPages(1), f.TabImages.SelectedTab)
                Assert.Equal(TimeSpan.FromSeconds(3), f.auReader.CurrentTime)
                f.TabImages.SelectedIndex = 0
                ' Deleting the first image leaves one image plus the extra tab. Its marker takes
                ' the index-1 name, so xImgPic2 disappears.
                Ui.Invoke(f, "ImagesDeleteTab", Nothing, EventArgs.Empty)
                Assert.Equal(2, f.TabImages.TabCount)
                Assert.NotNull(f.PnlMediaR.Controls("xImgPic1"))
                Assert.Null(f.PnlMediaR.Controls("xImgPic2"))
            End Sub)
    End Sub
End Class
