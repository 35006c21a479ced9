Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Speech
Imports System.Speech.Synthesis
Imports Microsoft.Win32
Imports NAudio.Wave
Imports Newtonsoft.Json

Partial Public Class FrmMain
    Inherits Form

#Region "Declaration"
    ''' <summary>
    ''' A SubRip time: 62.345 seconds is "00:01:02,345".
    ''' </summary>
    Private Const csTimeSRT As String = "hh\:mm\:ss\,fff"
#End Region

    ''' <summary>
    ''' The lesson as JSON on one line. On the way, AddImagesToInclude records the pictures that its
    ''' HTML fields name, for CopyImagesToFolder and the project file.
    ''' </summary>
    Private Function BuildExerciseContent() As String
        iImagesToInclude = 0
        AddImagesToInclude(roLesson.description)
        AddImagesToInclude(roLesson.copyright)
        If roLesson.exercises IsNot Nothing Then
            For Each oExercise As exercise In roLesson.exercises
                AddImagesToInclude(oExercise.description)
                If oExercise.sets Is Nothing Then Continue For
                For Each oSet As mffset In oExercise.sets
                    Select Case oSet.type
                        Case "description"
                            AddImagesToInclude(oSet.description.DescriptionText)
                        Case "gapfill"
                            AddImagesToInclude(oSet.gapfill.gaptext)
                    End Select
                Next
            Next
        End If
        Return JsonConvert.SerializeObject(roLesson)
    End Function

    ''' <summary>
    ''' The .mfx that OpenFileMFX reads: one annotation per item, the master track first, since
    ''' the bookmarks take its duration as their limit. Times are xsd:duration strings. A protected
    ''' package carries the mark that CheckMfxProtection reads, with the protection code if one is set.
    ''' </summary>
    Private Function BuildMfxFile() As String
        CollectTimelineItems()
        Dim xMfx As New XElement("mfx")
        If MnuSettingsProtectedRENTELIO.Checked Then
            xMfx.SetAttributeValue("protected", "1")
            If MnuSettingsProtectionCode.Checked Then xMfx.SetAttributeValue("code", Regex.Match(MnuSettingsProtectionCode.Text, "\[(\w+)\]").Groups(1).Value)
        End If
        If sDocumentFilename <> "" Then xMfx.Add(MfxAnnotation("programtrack", New XElement("filename", Path.GetFileName(sDocumentFilename))))
        ' The lesson comes next: opening it shows the content panels, and the timeline items
        ' after it show theirs again.
        If roLesson IsNot Nothing Then xMfx.Add(MfxAnnotation("html", New XElement("filename", "Exercise.rentelio")))
        For iPos As Integer = 0 To aBookmark.Length - 1
            xMfx.Add(MfxAnnotation("bookmark", New XElement("label", aBookmark(iPos).name), New XElement("starttime", XmlConvert.ToString(aBookmark(iPos).timeshow)), New XElement("guislot", iPos)))
        Next
        For Each oImage As mffimage In aImage
            xMfx.Add(MfxAnnotation("image", New XElement("starttime", XmlConvert.ToString(oImage.timeshow)), New XElement("period", XmlConvert.ToString(oImage.timehide - oImage.timeshow)), New XElement("filename", Path.GetFileName(oImage.filename))))
        Next
        For Each oSubtitle As mffsubtitle In aSubtitle
            Using rtbText As New RichTextBox With {.Text = oSubtitle.text}
                xMfx.Add(MfxAnnotation("subtitle", New XElement("starttime", XmlConvert.ToString(oSubtitle.timeshow)), New XElement("period", XmlConvert.ToString(oSubtitle.timehide - oSubtitle.timeshow)), New XElement("rtftext", rtbText.Rtf)))
            End Using
        Next
        If RtfInstructions.TextLength > 0 Then xMfx.Add(MfxAnnotation("text", New XElement("filename", "instructions.rtf")))
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & xMfx.ToString()
    End Function

    ''' <summary>
    ''' The package's IMS content package manifest, naming sName.mfx as its resource.
    ''' </summary>
    Private Function BuildXmlManifest(sName As String) As String
        Dim nsCp As XNamespace = "http://www.imsglobal.org/xsd/imscp_v1p1"
        Dim xManifest As New XElement(nsCp + "manifest", New XAttribute("identifier", "MANIFEST-" & sName), New XAttribute("version", "1.0"),
            New XElement(nsCp + "organizations", New XAttribute("default", "ORG-1"),
                New XElement(nsCp + "organization", New XAttribute("identifier", "ORG-1"), New XElement(nsCp + "title", sName),
                    New XElement(nsCp + "item", New XAttribute("identifier", "ITEM-1"), New XAttribute("identifierref", "RES-1"), New XElement(nsCp + "title", sName)))),
            New XElement(nsCp + "resources",
                New XElement(nsCp + "resource", New XAttribute("identifier", "RES-1"), New XAttribute("type", "webcontent"), New XAttribute("href", sName & ".mfx"),
                    New XElement(nsCp + "file", New XAttribute("href", sName & ".mfx")))))
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & xManifest.ToString()
    End Function

    Private Function CheckMfxProtection(sMfxFile As String) As Boolean
        Return CStr(XDocument.Load(sMfxFile).Root.Attribute("protected")) = "1"
    End Function

    ''' <summary>
    ''' Collects the timeline tabs into aBookmark, aSubtitle and aImage (an image keeps its
    ''' picture's full path, "" when it has none).
    ''' </summary>
    Private Sub CollectTimelineItems()
        aBookmark = TimelineTabItems(Of XTabBookmark)(TabBookmarks).Select(Function(x, i) New mffbookmark With {.id = CStr(i), .name = x.TxtBookmarkName.Text, .timeshow = x.Time}).ToArray()
        aSubtitle = TimelineTabItems(Of XTabSubtitle)(TabSubtitles).Select(Function(x, i) New mffsubtitle With {.id = CStr(i), .text = x.TxtSubtitle.Text, .timeshow = x.TimeShow, .timehide = x.TimeHide}).ToArray()
        aImage = TimelineTabItems(Of XTabImage)(TabImages).Select(Function(x, i) New mffimage With {.id = CStr(i), .filename = If(x.Fullname, ""), .timeshow = x.TimeShow, .timehide = x.TimeHide}).ToArray()
    End Sub

    ''' <summary>
    ''' An Audacity label time: seconds with a dot, "12.345678", whatever the culture.
    ''' </summary>
    Private Function ConvertAudacityToTimeSpan(sTime As String) As TimeSpan
        Return TimeSpan.FromSeconds(Double.Parse(sTime, CultureInfo.InvariantCulture))
    End Function

    Private Function ConvertSRTToTimeSpan(sTime As String) As TimeSpan
        Return TimeSpan.ParseExact(sTime.Trim(), csTimeSRT, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' A SubRip time line with its line break: "00:01:02,345 --> 00:01:04,000".
    ''' </summary>
    Private Function ConvertTimeSpanToSRT(tShow As TimeSpan, tHide As TimeSpan) As String
        Return tShow.ToString(csTimeSRT) & " --> " & tHide.ToString(csTimeSRT) & vbCrLf
    End Function

    ''' <summary>
    ''' Copies each images/ picture that sText names from sFolder\images into the user's pictures
    ''' folder, keeping one already there, and returns the names of those it cannot find.
    ''' </summary>
    Private Function CopyImageFromField(sText As String, sFolder As String) As List(Of String)
        Dim lMissing As New List(Of String)
        For Each mImage As System.Text.RegularExpressions.Match In Regex.Matches(sText, "images/([^""'<>\s]+)")
            Dim sName As String = mImage.Groups(1).Value
            Dim sSource As String = Path.Combine(Path.Combine(sFolder, "images"), sName)
            Dim sTarget As String = Path.Combine(Path.Combine(sMyRentelioFolder, "images"), sName)
            If Not File.Exists(sSource) Then
                lMissing.Add(sName)
            ElseIf Not File.Exists(sTarget) Then
                My.Computer.FileSystem.CopyFile(sSource, sTarget)
            End If
        Next
        Return lMissing
    End Function

    ''' <summary>
    ''' The work folder sBaseFolder\temp, emptied, that projects and packages are unpacked into.
    ''' </summary>
    Private Function CreateTempFolder(sBaseFolder As String) As String
        Dim sTemp As String = Path.Combine(sBaseFolder, "temp")
        If Directory.Exists(sTemp) Then Directory.Delete(sTemp, True)
        Directory.CreateDirectory(sTemp)
        Return sTemp
    End Function

    ''' <summary>
    ''' The .mfx that a package's manifest names as its resource, "" when it names none.
    ''' </summary>
    Private Function ExtractMfxFilenameFromXmlManifest(sManifest As String) As String
        Dim sMfx As String = XDocument.Load(sManifest).Descendants().Where(Function(x) x.Name.LocalName = "resource").
            Select(Function(x) CStr(x.Attribute("href"))).FirstOrDefault(Function(sHref) sHref IsNot Nothing AndAlso sHref.ToLowerInvariant().EndsWith(".mfx"))
        Return If(sMfx, "")
    End Function

    Private Function GetAudioDuration(sAudioFile As String) As TimeSpan
        Using auFile As New AudioFileReader(sAudioFile)
            Return auFile.TotalTime
        End Using
    End Function

    ''' <summary>
    ''' The timeline x of a time, without the 40-pixel left margin: the inverse of PicGraphe_Click.
    ''' At iZoom 2, 5 s gives 100.
    ''' </summary>
    Public Function GetXposFromTime(tTime As TimeSpan) As Integer
        Return CInt(tTime.TotalSeconds * ciPixPerSec * iZoom)
    End Function

    ''' <summary>
    ''' Restores what the menus and dialogs store under csRoot. A Settings item is offered only
    ''' where the licence grants its option, and an option that is not granted stays off whatever
    ''' the registry holds.
    ''' </summary>
    Public Sub ReadRegistry()
        MnuSettingsImportRENTELIO.Enabled = bOptionImportRENTELIO
        MnuSettingsProtectedRENTELIO.Enabled = bOptionHiddenRENTELIO
        MnuSettingsDebugMode.Enabled = bOptionDebugMode
        MnuSettingsChangeCopyright.Enabled = bOptionCopyright
        MnuSettingsCompactRENTELIO.Enabled = bOptionCompactRENTELIO
        MnuSettingsProtectionCode.Enabled = bOptionProtectionCode

        Dim sLanguage As String = CStr(Registry.GetValue(csRoot, "Language", "en"))
        For Each mnuItem As ToolStripItem In MnuLanguage.DropDownItems
            If TypeOf mnuItem Is ToolStripMenuItem Then CType(mnuItem, ToolStripMenuItem).Checked = (mnuItem.Name = sLanguage)
        Next
        Localisation(sLanguage)

        bDebugMode = bOptionDebugMode AndAlso RegistryFlag("Debug")
        MnuSettingsDebugMode.Checked = bDebugMode
        LblDebug.Visible = bDebugMode
        MnuSettingsChangeCopyright.Checked = bOptionCopyright AndAlso RegistryFlag("Edit Copyright")
        MnuSettingsCompactRENTELIO.Checked = bOptionCompactRENTELIO AndAlso RegistryFlag("Compact RENTELIO")
        MnuSettingsImportRENTELIO.Checked = bOptionImportRENTELIO AndAlso RegistryFlag("RENTELIO Import")
        MnuFileImportRENTELIO.Visible = MnuSettingsImportRENTELIO.Checked
        MnuSettingsProtectedRENTELIO.Checked = bOptionHiddenRENTELIO AndAlso RegistryFlag("RENTELIO Protection")
        MnuSettingsProtectedRENTELIO.Image = LstLocked.Images.Item(If(MnuSettingsProtectedRENTELIO.Checked, 1, 0))

        sSelectedTTSVoice = CStr(Registry.GetValue(csRoot, "TTS voice", ""))
        FrmPreferences.TxtExerciseCopyright.Text = CStr(Registry.GetValue(csRoot, "Copyright", ""))
        FrmPreferences.CmbExerciseLanguage.Text = CStr(Registry.GetValue(csRoot, "Culture", FrmPreferences.CmbExerciseLanguage.Text))
        ' Choosing the stored graph colour sets cBackColour and cForeColour through FrmPreferences.
        Dim iGraphColor As Integer = My.Settings.GraphColor
        If iGraphColor < 0 Or iGraphColor >= FrmPreferences.CmbGraphColours.Items.Count Then iGraphColor = 0
        FrmPreferences.CmbGraphColours.SelectedIndex = iGraphColor
    End Sub

    ''' <summary>
    ''' Settings are stored as the strings "1" and "0".
    ''' </summary>
    Private Function RegistryFlag(sName As String) As Boolean
        Return CStr(Registry.GetValue(csRoot, sName, "0")) = "1"
    End Function

    ''' <summary>
    ''' The pictures that BuildExerciseContent found named in the lesson, in the user's pictures folder.
    ''' </summary>
    Private Function IncludedPictures() As IEnumerable(Of String)
        Return aIncludedImages.Take(iImagesToInclude).Select(Function(sImage) Path.Combine(Path.Combine(sMyRentelioFolder, "images"), Path.GetFileName(sImage))).Distinct()
    End Function

    Private Function MfxAnnotation(sType As String, ParamArray xChildren As XElement()) As XElement
        Return New XElement("annotation", New XElement("type", sType), xChildren)
    End Function

    Private Sub RemoveBookmarks()
        RemoveTimelineTabs(TabBookmarks, "xBkPic")
        xLastBookmark = Nothing
    End Sub

    Private Sub RemoveSubtitles()
        RemoveTimelineTabs(TabSubtitles, "xSubPic", "xSubTxt")
        xLastSubtitle = Nothing
        xLastSubText = Nothing
    End Sub

    ''' <summary>
    ''' Removes every tab but the last "+ Add" page, and the timeline markers whose names start
    ''' with one of the prefixes.
    ''' </summary>
    Private Sub RemoveTimelineTabs(tabItems As TabControl, ParamArray aPrefixes As String())
        For iPos As Integer = tabItems.TabCount - 2 To 0 Step -1
            tabItems.TabPages.RemoveAt(iPos)
        Next
        For iPos As Integer = PnlMediaR.Controls.Count - 1 To 0 Step -1
            Dim sName As String = PnlMediaR.Controls(iPos).Name
            If aPrefixes.Any(Function(sPrefix) sName.StartsWith(sPrefix)) Then PnlMediaR.Controls.RemoveAt(iPos)
        Next
    End Sub

    ''' <summary>
    ''' Empties the project: the lesson (the tree keeps a root node for a new one), the timeline
    ''' items, the instructions, the master track and its graph, the counters and the file names.
    ''' </summary>
    Private Sub ResetDatas()
        roLesson = Nothing
        roBasicContent = New basiccontentobject
        TreLesson.Nodes.Clear()
        Dim tnRoot As TreeNode = TreLesson.Nodes.Add(Localize("treRootName", "Lesson Name"))
        tnRoot.Tag = 0
        tnRoot.ContextMenuStrip = PopRoot
        tnCurrentNode = Nothing
        eRoot = Nothing
        eCurrentNode = Nothing
        iCurrentEx = 0
        iCurrentAc = 0
        iCurrentNode = 0

        RemoveBookmarks()
        RemoveSubtitles()
        RemoveTimelineTabs(TabImages, "xImgPic", "xImgTxt")
        xLastImage = Nothing
        BtnSubtitlesExport.Visible = False
        aBookmark = Nothing
        aSubtitle = Nothing
        aImage = Nothing
        nBookmarks = 0
        nSubtitles = 0
        nImages = 0
        nHtml = 0
        iImagesToInclude = 0
        RtfInstructions.Clear()
        ChkInstClose.Checked = False

        TmrAudio.Stop()
        TmrVideo.Stop()
        auWaveOut.Stop()
        auReader?.Dispose()
        auReader = Nothing
        mPlayer?.Stop()
        TypeOfMedia = MediaType.Unknown
        sDocumentFilename = ""
        tMediaDuration = TimeSpan.Zero
        tLastPositionClicked = TimeSpan.Zero
        iMainSecondsToDisplay = 0
        iFullSecondsToDisplay = 0
        imgWaveForm = Nothing
        ChkExtraTime.Checked = False
        NumExtraTime.Value = 0
        ClearGraphePanel()
        LblMediaPosition.Text = ""

        PnlMedia.Visible = False
        PnlMediaR.Visible = False
        PnlVideo.Visible = False
        PnlTTS.Visible = False
        PnlInstructions.Visible = False
        PnlBookmarks.Visible = False
        PnlSubtitles.Visible = False
        PnlImages.Visible = False
        PnlContentExercise.Visible = False
        SplContainer.Panel1Collapsed = True

        sProjectFullName = ""
        sProjectShortName = ""
        Text = csAppName
        bDocumentModified = False
    End Sub

    ''' <summary>
    ''' The designer lays the panels out for the minimum window size. What the window has beyond it
    ''' goes to the tab controls, the editors and the content panels.
    ''' </summary>
    Private Sub ResizePanels()
        Dim iDeltaW As Integer = Math.Max(0, Width - MinimumSize.Width)
        Dim iDeltaH As Integer = Math.Max(0, Height - MinimumSize.Height)
        TabBookmarks.Width = 878 + iDeltaW
        TabSubtitles.Width = 878 + iDeltaW
        TabImages.Width = 878 + iDeltaW
        RtfInstructions.Width = 876 + iDeltaW
        ChkInstClose.Left = 656 + iDeltaW
        TreLesson.Height = 541 + iDeltaH
        PnlRoot.Size = New Size(wContentPanels + iDeltaW, hContentPanels + iDeltaH)
        PanExercise.Size = PnlRoot.Size
        PnlActivities.Size = PnlRoot.Size
    End Sub

    ''' <summary>
    ''' Writes the project to sProjectFullName, the previous file kept as .bak: a ZIP of images\
    ''' (the image tabs' pictures and those the lesson's HTML names), track\ (the master file) and
    ''' documents\ (json.exercise, the lesson, and json.content, what OpenFileJSONBasic reads).
    ''' </summary>
    Private Sub SaveFileSMP()
        CheckFolders()
        CollectTimelineItems()
        Dim oContent As New basiccontentobject With {
            .instructions = If(RtfInstructions.TextLength > 0, RtfInstructions.Rtf, ""),
            .allow_close = ChkInstClose.Checked,
            .created_at = If(roBasicContent.created_at, Now.ToString(csTimeLong)),
            .updated_at = Now.ToString(csTimeLong),
            .copyright = FrmPreferences.TxtExerciseCopyright.Text,
            .bookmarks = aBookmark.ToList(),
            .subtitles = aSubtitle.ToList(),
            .images = aImage.Select(Function(x) New mffimage With {.id = x.id, .filename = Path.GetFileName(x.filename), .timeshow = x.timeshow, .timehide = x.timehide}).ToList(),
            .extraTime = NumExtraTime.Value.ToString(),
            .document = Path.GetFileName(sDocumentFilename)
        }
        Dim sExercise As String = If(roLesson Is Nothing, Nothing, BuildExerciseContent())
        BackupExistingFile(sProjectFullName)
        Using zipProject As ZipArchive = ZipFile.Open(sProjectFullName, ZipArchiveMode.Create)
            If sDocumentFilename <> "" AndAlso File.Exists(sDocumentFilename) Then zipProject.CreateEntryFromFile(sDocumentFilename, "track/" & Path.GetFileName(sDocumentFilename))
            Dim lPictures As List(Of String) = aImage.Select(Function(x) x.filename).ToList()
            If sExercise IsNot Nothing Then lPictures.AddRange(IncludedPictures())
            For Each sPicture As String In lPictures.Where(Function(s) File.Exists(s)).GroupBy(Function(s) Path.GetFileName(s)).Select(Function(g) g.First())
                zipProject.CreateEntryFromFile(sPicture, "images/" & Path.GetFileName(sPicture))
            Next
            If sExercise IsNot Nothing Then WriteZipEntry(zipProject, "documents/json.exercise", sExercise)
            WriteZipEntry(zipProject, "documents/json.content", JsonConvert.SerializeObject(oContent))
        End Using
        roBasicContent = oContent
        bDocumentModified = False
    End Sub

    ''' <summary>
    ''' Asks where to write the lesson as a ZIP (an existing file is kept as .bak): exercises.json
    ''' and, under images/, the pictures it names, which OpenFileZIP reads back.
    ''' </summary>
    Private Sub SaveFileZip(sJson As String)
        Dim dlgZip As New SaveFileDialog With {
            .Filter = Localize("dlgZIP", "ZIP files (*.zip)|*.zip|All files (*.*)|*.*"),
            .FileName = Path.GetFileNameWithoutExtension(sProjectShortName),
            .InitialDirectory = sRentelioFolder,
            .RestoreDirectory = True
        }
        If dlgZip.ShowDialog() <> DialogResult.OK Then Exit Sub
        BackupExistingFile(dlgZip.FileName)
        Using zipLesson As ZipArchive = ZipFile.Open(dlgZip.FileName, ZipArchiveMode.Create)
            WriteZipEntry(zipLesson, "exercises.json", sJson)
            For Each sPicture As String In IncludedPictures().Where(Function(s) File.Exists(s))
                zipLesson.CreateEntryFromFile(sPicture, "images/" & Path.GetFileName(sPicture))
            Next
        End Using
        MsgBox("ZIP" & Environment.NewLine & Localize("filCompileSuccess", "File successfully generated."), vbInformation + vbOKOnly, csAppName)
    End Sub

    ''' <summary>
    ''' Marks each gap of the gapfill editor in the colours BtnGap_Click gives a new one.
    ''' </summary>
    Private Sub ScanGapsInText()
        With FrmHtml.TxtEditor
            Dim iStart As Integer = .Text.IndexOf("<gap>")
            Do While iStart >= 0
                Dim iEnd As Integer = .Text.IndexOf("</gap>", iStart)
                If iEnd < 0 Then Exit Do
                .Select(iStart, iEnd + "</gap>".Length - iStart)
                .SelectionBackColor = cGapColor
                .SelectionColor = Color.White
                iStart = .Text.IndexOf("<gap>", iEnd)
            Loop
            .Select(0, 0)
        End With
    End Sub

    ''' <summary>
    ''' Lists under the Language menu the translations found in the locale folder: the neutral file
    ''' is English, and each culture file (StudyRENTELIOEditor.fr.resources) adds its culture.
    ''' </summary>
    Private Sub ScanLocaleFiles()
        MnuLanguage.DropDownItems.Clear()
        Dim sLocaleFolder As String = Path.Combine(Application.StartupPath, "locale")
        If Not Directory.Exists(sLocaleFolder) Then Exit Sub
        Dim aCultures As IEnumerable(Of String) = Directory.GetFiles(sLocaleFolder, csResourceName & "*.resources").
            Select(Function(sFile) Path.GetFileNameWithoutExtension(Path.GetFileName(sFile).Substring(csResourceName.Length)).TrimStart("."c))
        For Each sCulture As String In aCultures.Select(Function(s) If(s = "", "en", s)).OrderBy(Function(s) s)
            Try
                Dim mnuItem As New ToolStripMenuItem(CultureInfo.GetCultureInfo(sCulture).NativeName) With {.Name = sCulture}
                AddHandler mnuItem.Click, AddressOf MnuLanguage_Click
                MnuLanguage.DropDownItems.Add(mnuItem)
            Catch ex As CultureNotFoundException
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Shows the page a tab control selected after a removal: Mono leaves it hidden, and selecting
    ''' the "+ Add" page first makes it show.
    ''' </summary>
    Private Sub ShowSelectedTab(tabItems As TabControl, tpAdd As TabPage)
        Dim tpNext As TabPage = tabItems.SelectedTab
        tabItems.SelectedTab = tpAdd
        tabItems.SelectedTab = tpNext
    End Sub

    ''' <summary>
    ''' Prepares FrmQuestion for a "Question", a "Match" or a "Choice": a choice has the Correct
    ''' check box where the others have their answer box.
    ''' </summary>
    Private Sub SkinFormQuestion(sKind As String)
        With FrmQuestion
            Select Case sKind
                Case "Question"
                    .Text = Localize("actQuestions", "Questions & Answers")
                    .LblQuestion.Text = Localize("hdrQuestion1", "Question") & ":"
                    .LblAnswer.Text = Localize("hdrQuestion2", "Answer") & ":"
                    .PicActivity.Image = .PicQuestions.Image
                Case "Match"
                    .Text = Localize("actMatches", "Matching Pairs")
                    .LblQuestion.Text = Localize("hdrMatch1", "Element 1") & ":"
                    .LblAnswer.Text = Localize("hdrMatch2", "Element 2") & ":"
                    .PicActivity.Image = .PicMatches.Image
                Case "Choice"
                    .Text = Localize("actChoices", "Multiple Choice")
                    .LblQuestion.Text = Localize("hdrChoicesL", "Choices") & ":"
                    .PicActivity.Image = .PicChoices.Image
            End Select
            .LblAnswer.Visible = (sKind <> "Choice")
            .TxtAnswer.Visible = (sKind <> "Choice")
            .ChkCorrect.Visible = (sKind = "Choice")
            .BtnValidate.Text = Localize("btnOK", "OK")
        End With
    End Sub

    ''' <summary>
    ''' Draws the timeline into bmp, which PicGraphe_Paint shows: a time ruler over the displayed
    ''' span (extra time included) at the current zoom and, for audio, the waveform in the band
    ''' between y 80 and the cursor row, where clicks land. PicGraphe takes the span's width, so
    ''' that PnlMediaR scrolls over all of it.
    ''' </summary>
    Private Sub UpdateGraphField()
        Dim iSpan As Integer = GetXposFromTime(New TimeSpan(0, 0, iFullSecondsToDisplay))
        Dim fPixPerSec As Single = ciPixPerSec * iZoom
        ' Labels stand at least 60 pixels apart: every 5 s at zoom 2, every minute at zoom 0.25.
        Dim iLabelStep As Integer = {1, 2, 5, 10, 15, 30, 60, 120, 300, 600}.FirstOrDefault(Function(iStep) iStep * fPixPerSec >= 60)
        If iLabelStep = 0 Then iLabelStep = 600
        Using g As Graphics = Graphics.FromImage(bmp), penRuler As New Pen(Color.DimGray), fntRuler As New Font("Segoe UI", 7.0F)
            g.Clear(PnlMediaR.BackColor)
            If TypeOfMedia = MediaType.Audio AndAlso imgWaveForm IsNot Nothing Then
                g.DrawImage(imgWaveForm, ciMargin, 80, GetXposFromTime(tMediaDuration), ciCursorYPos - 80)
            End If
            ' The ruler runs between the bookmark row and the waveform band.
            g.DrawLine(penRuler, ciMargin, 78, ciMargin + iSpan, 78)
            For iSecond As Integer = 0 To iFullSecondsToDisplay
                Dim x As Integer = ciMargin + CInt(iSecond * fPixPerSec)
                If iSecond Mod iLabelStep = 0 Then
                    g.DrawLine(penRuler, x, 66, x, 78)
                    g.DrawString(New TimeSpan(0, 0, iSecond).ToString(csTimeShort), fntRuler, Brushes.DimGray, x + 2, 62)
                ElseIf fPixPerSec >= 4 Then
                    g.DrawLine(penRuler, x, 73, x, 78)
                End If
            Next
        End Using
        PicGraphe.Size = New Size(Math.Min(bmp.Width, iSpan + 2 * ciMargin), bmp.Height)
        PicGraphe.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns the timeline item controls of a tab control's pages, its last "+ Add" page left out.
    ''' </summary>
    Private Function TimelineTabItems(Of T As Control)(tabItems As TabControl) As List(Of T)
        Dim lItems As New List(Of T)
        For iPos As Integer = 0 To tabItems.TabCount - 2
            lItems.AddRange(tabItems.TabPages(iPos).Controls.OfType(Of T)())
        Next
        Return lItems
    End Function

    ''' <summary>
    ''' Shows the gender picture and the details of the voice named sVoice; an unknown name clears
    ''' them.
    ''' </summary>
    Private Sub UpdateVoiceInfos(sVoice As String)
        Dim info As VoiceInfo = ttsVoice.GetInstalledVoices().Select(Function(v) v.VoiceInfo).FirstOrDefault(Function(v) v.Name = sVoice)
        If info Is Nothing Then
            PicGender.Image = Nothing
            LblGenderTTS.Text = ""
            Exit Sub
        End If
        PicGender.Image = If(info.Gender = VoiceGender.Female, PicFemale.Image, PicMale.Image)
        LblGenderTTS.Text = info.Gender.ToString & " - " & info.Culture.DisplayName
    End Sub

    Private Sub WriteZipEntry(zipFile As ZipArchive, sEntry As String, sText As String)
        Using swEntry As New StreamWriter(zipFile.CreateEntry(sEntry).Open(), New Text.UTF8Encoding(False))
            swEntry.Write(sText)
        End Using
    End Sub

End Class
