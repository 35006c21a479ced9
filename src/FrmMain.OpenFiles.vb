' Loads content into the editor from five sources: a single audio or video file, a RENTELIO
' package, an MFX annotation file, a project (.smp) archive and an exercise ZIP. The package
' openers feed the others: OpenFileRENTELIO extracts the package and passes its MFX to
' OpenFileMFX, which turns each annotation into a track, bookmark, image, subtitle, HTML, exercise
' or instructions entry, calling OpenFileMedia for the track. OpenFileSMP extracts to a temporary
' folder, copies images and the track into the user folders, then calls OpenFileMedia and the JSON
' loaders. These methods share form state: sDocumentFilename, tMediaDuration, the display-second
' counters, the nBookmarks, nImages and nSubtitles counters, and the panel visibility.
' IsPathInsideFolder checks paths read from MFX content against the folder they must stay in.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.IO.Compression

Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports LibVLCSharp.Shared
Imports NAudio.Wave
Imports NAudio.WaveFormRenderer
Imports Newtonsoft.Json.Linq
Imports HtmlAgilityPack

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Private procedures - File I/O"

    ''' <summary>
    ''' Open a specific media file (audio or video)
    ''' </summary>
    Private Sub OpenFileMedia(ByVal sMediaFile As String, ByVal mtMedia As MediaType)
        CheckFolders()

        ' The media type is stored before the dialog, so a cancelled or rejected choice still
        ' leaves the new type set.
        TypeOfMedia = mtMedia

        ' An empty path means the user picks the file. A path from OpenFileMFX or OpenFileSMP
        ' skips both the dialog and the extension check.
        If sMediaFile = "" Then
            Dim myDialog As New OpenFileDialog With {
                .CheckFileExists = True,
                .CheckPathExists = True,
                .FilterIndex = 1,
                .InitialDirectory = Path.Combine(sMyRentelioFolder, Localize("mnuContent", "Content")),
                .Multiselect = False,
                .RestoreDirectory = False
                }

            ' MediaType.Unknown matches neither case, so the filter stays unset.
            Select Case mtMedia
                Case MediaType.Audio
                    myDialog.Filter = Localize("dlgAudio", "Audio files (*.mp3,* .wav,* .wma)|*.mp3;*.wav;*.wma|MP3 files (*.mp3)|*.mp3|WMA files (*.wma)|*.wma|WAV files (*.wav)|*.wav|All files (*.*)|*.*")
                Case MediaType.Video
                    myDialog.Filter = Localize("dlgVideo", "Video files (*.mp4,*.mpg,*.avi,*.wmv,*.mov)|*.mp4;*.mpg;*.avi;*.wmv;*.mov|MP4 files (*.mp4)|*.mp4|MPG files (*.mpg)|*.mpg|WMV files (*.wmv)|*.wmv|AVI files (*.avi)|*.avi|MOV files (*.mov)|*.mov|All files (*.*)|*.*")
            End Select
            ' The "All files" filter lets any file be picked. Its lower-cased extension must still
            ' appear in csExtOK, or the sub stops after the error box.
            If myDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' get the file
                If csExtOK.Contains(LCase(Path.GetExtension(myDialog.FileName))) Then
                    sMediaFile = myDialog.FileName
                Else
                    MsgBox(Localize("extNotSupportedText", "Sorry, this file format Is Not supported..."), MsgBoxStyle.Critical, Localize("extNotSupportedTitle", "Error"))
                    Return
                End If
            Else
                Return
            End If
        End If

        Try
            ' The path is copied into the Content folder unless its directory string equals that
            ' folder exactly, and any existing copy is overwritten. An UnauthorizedAccessException
            ' is swallowed and loading goes on from the source path; other exceptions are not
            ' caught here.
            If Path.Combine(sMyRentelioFolder, Localize("mnuContent", "Content")) <> Path.GetDirectoryName(sMediaFile) Then
                My.Computer.FileSystem.CopyFile(sMediaFile, Path.Combine(Path.Combine(sMyRentelioFolder, Localize("mnuContent", "Content")), Path.GetFileName(sMediaFile)), True)
            End If
        Catch UAEx As UnauthorizedAccessException

        End Try

        ClearGraphePanel()

        ChkExtraTime.Visible = True

        PnlMediaR.Visible = True

        PnlMedia.Height = ciPanelLge
        PnlMedia.Visible = True
        TxtMediaFilename.Text = Path.GetFileName(sMediaFile)

        ' Holds the path passed in, not the copy in the Content folder. The audio reader and
        ' waveform below read this path.
        sDocumentFilename = sMediaFile

        Select Case mtMedia
            Case MediaType.Audio
                ' Set the content of the media panel
                BtnPanelMedia.Text = Localize("btnPanelAudio", "Audio")
                BtnAudioPlay.Image = PicPlay.Image

                BtnAudioPlay.Visible = True
                BtnAudioStop.Visible = True
                BtnVideoPlay.Visible = False
                BtnVideoStop.Visible = False

                ' resetting the audio player
                ChkExtraTime.Visible = True

                Try
                    ' If the duration cannot be read, the sub returns before the reader, waveform,
                    ' cursor and content menus are set up.
                    tMediaDuration = GetAudioDuration(sMediaFile)

                    LblMediaDuration.Text = tMediaDuration.ToString(csTime)
                Catch ex As Exception
                    MsgBox(Localize("errDuration", "Impossible to get the media duration..."), MsgBoxStyle.Exclamation, Localize("extNotSupportedTitle", "Error"))
                    Exit Sub
                End Try

                iMainSecondsToDisplay = tMediaDuration.TotalSeconds
                ' The timeline spans the track plus the extra seconds from NumExtraTime. For
                ' example, a 125 s track with an extra time of 10 gives 135 s.
                iFullSecondsToDisplay = iMainSecondsToDisplay + NumExtraTime.Value

                ' re-create the audio reader and play/new
                TmrAudio.Stop()
                ' Playback stops and the old reader is disposed before the new one is made, so
                ' auWaveOut is never re-initialised while it is playing. On a first load auReader
                ' is Nothing, which ?. skips.
                auWaveOut.Stop()
                auReader?.Dispose()
                auReader = New AudioFileReader(sDocumentFilename)
                auWaveOut.Init(auReader)

                If bDebugMode Then LblDebug.Text = auWaveOut.ToString

                ' build waveform of the media file
                BuildWaveForm(sDocumentFilename)
                UpdateGraphField()

                LblMediaPosition.Text = New TimeSpan(0, 0, 0, 0, 0).ToString(csTime)

                ' Centres the cursor picture on the left margin, at time zero.
                PicCursor.Location = New Point(ciMargin - PicCursor.Width / 2, ciCursorYPos)
                PicCursor.Visible = True
            Case MediaType.Video
                ' Set the content of the media panel
                BtnPanelMedia.Text = Localize("btnPanelVideo", "Video")
                BtnPanelMedia.Image = MnuContentFileVideo.Image
                BtnVideoPlay.Image = PicPlay.Image

                BtnAudioPlay.Visible = False
                BtnAudioStop.Visible = False
                BtnVideoPlay.Visible = True
                BtnVideoStop.Visible = True

                ' Extra time applies only to audio: the timeline spans the video alone.
                ChkExtraTime.Visible = False

                Try
                    ' The player is attached to VlcVideo before the media is assigned and played.
                    ' Playing it is only a way to get the duration measured.
                    mPlayer = New MediaPlayer(_LibVlc)
                    VlcVideo.MediaPlayer = mPlayer
                    mVideo = New Media(_LibVlc, sMediaFile)
                    mPlayer.Media = mVideo
                    mPlayer.Play()

                    Dim lDuration As Long = 0L
                    ' LibVLC reports no positive duration until the media has been parsed, and
                    ' playing starts the parse. This loop spins until a positive value appears,
                    ' for 5 seconds at most, and the player is stopped right after; a media that
                    ' ends or fails first, or has no duration by then, goes to the message below.
                    Dim dGiveUp As Date = Date.Now.AddSeconds(5)
                    Do While lDuration <= 0 And Date.Now < dGiveUp
                        lDuration = mPlayer.Media.Duration
                        If mPlayer.State = VLCState.Ended Or mPlayer.State = VLCState.Error Then Throw New InvalidDataException(sMediaFile)
                    Loop
                    mPlayer.Stop()
                    If lDuration <= 0 Then Throw New InvalidDataException(sMediaFile)
                    tMediaDuration = TimeSpan.FromMilliseconds(lDuration)
                    LblMediaDuration.Text = tMediaDuration.ToString(csTime)
                    ' Duration is in milliseconds. For example, 90500 ms gives 90500 / 1000 = 90.5
                    ' for the main seconds. Video has no extra time, so the full span equals the
                    ' main span.
                    iMainSecondsToDisplay = lDuration / 1000
                    iFullSecondsToDisplay = iMainSecondsToDisplay
                Catch ex As Exception
                    MsgBox(Localize("errDuration", "Impossible to get the media duration..."), MsgBoxStyle.Exclamation, Localize("extNotSupportedTitle", "Error"))
                    Exit Sub
                End Try

                ' Rebuilds the duration from iMainSecondsToDisplay, which is passed as an Integer
                ' number of seconds. This replaces the millisecond value set in the Try, so the
                ' label shows whole seconds.
                tMediaDuration = New TimeSpan(0, 0, 0, iMainSecondsToDisplay, 0)
                LblMediaDuration.Text = tMediaDuration.ToString(csTime)

                UpdateGraphField()

                PicCursor.Location = New Point(ciMargin - PicCursor.Width / 2, ciCursorYPos)
                PicCursor.Visible = True

                PnlVideo.Height = ciPanelLge
                PnlVideo.Visible = True
                ' Makes the client area at least 520 pixels plus the menu height, to fit the video
                ' panel. It never shrinks a taller window.
                ClientSize = New Point(ClientSize.Width, Math.Max(ClientSize.Height, (520 + MnuMain.Height)))
            ' A MediaType.Unknown track from OpenFileMFX reaches this case: the media panel is
            ' shown but no player or duration is set up, and the content menus below are still
            ' enabled.
            Case Else
                ' Shall not call this code...

                Exit Select
        End Select

        ' Bookmarks, subtitles and images sit on the master track's timeline: their menus open
        ' once a track is loaded.
        MnuContentBookmarks.Enabled = True
        MnuContentImages.Enabled = True
        MnuContentSubtitles.Enabled = True
    End Sub

    ''' <summary>
    ''' Open a RENTELIO File
    ''' </summary>
    Private Sub OpenFileRENTELIO(ByVal sFile As String)
        Dim sBaseName As String
        Dim sTargetDir As String
        Dim sImportDir As String
        Dim sMfxFiles As ReadOnlyCollection(Of String)

        ' For a missing file nothing is extracted, but the File menu states at the end are still
        ' updated.
        If File.Exists(sFile) Then
            sBaseName = Path.GetFileNameWithoutExtension(sFile)
            sImportDir = Path.Combine(sMyRentelioFolder, Localize("myImportedRENTELIO", "Imported RENTELIO files"))

            If Not Directory.Exists(sImportDir) Then Directory.CreateDirectory(sImportDir)

            sTargetDir = Path.Combine(sImportDir, sBaseName)
            ' An earlier import with the same base name is removed first, because
            ' ExtractToDirectory throws when a target file already exists.
            If Directory.Exists(sTargetDir) Then My.Computer.FileSystem.DeleteDirectory(sTargetDir, FileIO.DeleteDirectoryOption.DeleteAllContents)

            Try
                ' unzip the RENTELIO file
                ZipFile.ExtractToDirectory(sFile, sTargetDir)

                ' delete all the scorm stuff that may interfering
                Using zip As ZipArchive = ZipFile.OpenRead(Path.Combine(Application.StartupPath, "scorm.zip"))
                    ' Each entry of scorm.zip in the application folder names a file to delete
                    ' from the extracted package. Files are deleted; folders are left in place.
                    For Each entry As ZipArchiveEntry In zip.Entries
                        Dim sFilename As String = Path.Combine(sTargetDir, entry.FullName)
                        If File.Exists(sFilename) Then File.Delete(sFilename)
                    Next
                End Using

                ' Open the manifest
                If File.Exists(Path.Combine(Trim(sTargetDir), "imsmanifest.xml")) Then
                    ' get the associated MFX file
                    Dim sMfxName As String = ExtractMfxFilenameFromXmlManifest(Path.Combine(sTargetDir, "imsmanifest.xml"))

                    ' if the name is invalid
                    If sMfxName = "" Or LCase(sMfxName) = "example.mfx" Or Not File.Exists(Path.Combine(sTargetDir, sMfxName)) OrElse Not IsPathInsideFolder(Path.Combine(sTargetDir, sMfxName), sTargetDir) Then
                        ' The named file is not used: without another .mfx in the folder, none is.
                        sMfxName = ""
                        ' GetFiles returns full paths. Path.Combine(sTargetDir, fullPath)
                        ' therefore yields the full path unchanged. When several .mfx files
                        ' qualify, the last one listed wins; when none do, sMfxName stays empty
                        ' and the folder path itself is checked.
                        sMfxFiles = My.Computer.FileSystem.GetFiles(sTargetDir, FileIO.SearchOption.SearchTopLevelOnly, New String() {"*.mfx"})
                        ' The loop reuses the sFile parameter as its variable. After it runs, the
                        ' titles built from sFile show the last .mfx name found instead of the
                        ' package name.
                        For Each sFile In sMfxFiles
                            If Not LCase(sFile).Contains("template.mfx") Then
                                sMfxName = sFile
                            End If
                        Next
                    End If
                    If bDebugMode Then LblDebug.Text = sMfxName

                    ' A protected MFX is refused and its extracted folder deleted. Otherwise the
                    ' MFX is opened in place, so its relative file names resolve inside the
                    ' extracted folder.
                    If CheckMfxProtection(Path.Combine(sTargetDir, sMfxName)) Then
                        MsgBox(Localize("rentelioProtectedTitle", "Critical Error: Protected file...") & Environment.NewLine &
                                Localize("rentelioProtectedText", "Sorry, it is not possible to edit this file..."),
                               MsgBoxStyle.Exclamation, "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sFile))
                        My.Computer.FileSystem.DeleteDirectory(sTargetDir, FileIO.DeleteDirectoryOption.DeleteAllContents)

                        Exit Sub
                    Else
                        OpenFileMFX(Path.Combine(sTargetDir, sMfxName))
                    End If
                Else
                    ' Without a manifest, the extracted folder is left on disk.
                    MsgBox(Localize("errCriticalTitle", "Critical error") & ": IMSManifest.xml..." & Environment.NewLine &
                            Localize("errContent", "Manifest file missing in the RENTELIO file"),
                           MsgBoxStyle.Critical, "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sFile))
                    Exit Sub
                End If
            Catch ex As Exception
                ' Any failure in extraction or loading ends here, including an MFX that does not
                ' load as XML, and only the message text is shown.
                MsgBox(ex.Message)
            End Try

        End If

        ' This runs even after a failed open, so the menu reflects whatever roLesson holds at this
        ' point.
        MnuFileBuildZIP.Enabled = Not roLesson Is Nothing
        MnuFileSaveAs.Enabled = True

    End Sub

    ''' <summary>
    ''' Open a MFX file
    ''' </summary>
    Private Sub OpenFileMFX(ByVal sMfxFile As String)
        Dim myDoc As New XmlDocument()
        ' Load exceptions are not handled here. When called from OpenFileRENTELIO, they reach its
        ' Catch.
        myDoc.Load(sMfxFile)

        ' The double slash selects annotation elements at any depth, in document order.
        Dim xnl As XmlNodeList = myDoc.SelectNodes("//annotation")
        Dim annotationList As New List(Of annotation)

        Dim sBaseDir As String

        Dim xnf As XmlNode

        For I = 0 To xnl.Count - 1
            Dim annotation As New annotation
            xnf = xnl(I)
            ' Child elements are matched by lower-cased name and unknown names are ignored. If a
            ' name repeats, the last one wins. All values are kept as InnerText strings.
            For J = 0 To xnf.ChildNodes.Count - 1
                Dim xnfChild As XmlNode = xnf.ChildNodes(J)
                Select Case LCase(xnfChild.Name)
                    Case "type" : annotation.type = xnfChild.InnerText
                    Case "label" : annotation.label = xnfChild.InnerText
                    Case "starttime" : annotation.starttime = xnfChild.InnerText
                    Case "period" : annotation.period = xnfChild.InnerText
                    Case "seekposition" : annotation.seekposition = xnfChild.InnerText
                    Case "effect" : annotation.effect = xnfChild.InnerText
                    Case "guislot" : annotation.guislot = xnfChild.InnerText
                    Case "filename" : annotation.filename = xnfChild.InnerText
                    Case "parent" : annotation.parent = xnfChild.InnerText
                    Case "rtftext" : annotation.rtftext = xnfChild.InnerText
                    Case "url" : annotation.url = xnfChild.InnerText
                End Select
            Next
            annotationList.Add(annotation)
        Next

        sBaseDir = Path.GetDirectoryName(sMfxFile)

        ' Annotations are applied in file order. A bookmark takes tMediaDuration as it stands when
        ' it is reached, so its maximum comes from a programtrack only if that track appears
        ' earlier.
        For I = 0 To annotationList.Count - 1
            Dim annotation As annotation = annotationList(I)
            Select Case LCase(annotation.type)
                Case ""
                    ' no specific case given for the moment
                Case "programtrack"
                    ' Video or audio track
                    Dim sTrackFile As String = Path.Combine(sBaseDir, annotation.filename)
                    ' A track whose path resolves outside the MFX folder is skipped without a
                    ' message.
                    If IsPathInsideFolder(sTrackFile, sBaseDir) Then
                        sDocumentFilename = sTrackFile

                        ' open the media file with the appropriate type
                        Dim sExtension As String = LCase(Path.GetExtension(sDocumentFilename))
                        Dim mtMedia As MediaType
                        ' The extension is looked up by substring in the localized filter strings.
                        ' For example, ".mp4" occurs in the video filter, so the track is Video. A
                        ' file with no extension gives "", which every string contains, so it also
                        ' counts as Video. An extension in neither string gives Unknown.
                        If Localize("dlgVideo", "Video files (*.mp4,*.mpg,*.avi,*.wmv,*.mov)|*.mp4;*.mpg;*.avi;*.wmv;*.mov|MP4 files ").Contains(sExtension) Then
                            mtMedia = MediaType.Video
                        ElseIf Localize("dlgAudio", "Audio files (*.mp3,*.wav,*.wma)|*.mp3;*.wav;*.wma|MP3 files (*.mp3)|*.mp3|WMA files (*.wma)|*.wma|WAV files (*.wav)|*.wav|All files (*.*)|*.*").Contains(sExtension) Then
                            mtMedia = MediaType.Audio
                        Else
                            mtMedia = MediaType.Unknown
                        End If

                        OpenFileMedia(sDocumentFilename, mtMedia)
                    End If

                Case "bookmark"
                    PnlBookmarks.Visible = True

                    Dim xt As XTabBookmark

                    ' The tab number is Val(guislot) + 1. For example, "2" gives tab 3, and a
                    ' non-numeric slot gives 0, so tab 1. Times use the XML duration format, for
                    ' example "PT1M30S" is 00:01:30. A malformed time throws FormatException.
                    xt = BookmarksCreateTab(Val(annotation.guislot) + 1, XmlConvert.ToTimeSpan(annotation.starttime))
                    xt.TxtBookmarkName.Text = annotation.label
                    xt.MaxValue = tMediaDuration

                    nBookmarks += 1

                Case "image"
                    PnlImages.Visible = True

                    Dim xt As XTabImage

                    ' The end time is start plus period. For example, PT10S and PT5S give an image
                    ' shown from 10 s to 15 s. The tab number follows the running count.
                    xt = ImagesCreateTab(nImages + 1, XmlConvert.ToTimeSpan(annotation.starttime), XmlConvert.ToTimeSpan(annotation.starttime) + XmlConvert.ToTimeSpan(annotation.period), annotation.filename)

                    ' Only the file name is kept, so the image is looked up directly in the MFX
                    ' folder whatever folders the annotation names.
                    xt.Fullname = Path.Combine(sBaseDir, Path.GetFileName(annotation.filename))
                    If bDebugMode Then LblDebug.Text = xt.Fullname
                    xt.TxtImageName.Text = Path.GetFileNameWithoutExtension(annotation.filename)

                    nImages += 1

                Case "html"
                    ' HTML and Scorm can have the same type but different filename extension
                    ' if HTML, it is a .xml file
                    Dim sHtmlFile As String = Path.Combine(sBaseDir, annotation.filename)
                    ' A path inside the folder that is an existing .xml file goes to OpenFileHtml,
                    ' and an existing folder goes to its exercises.json. A path that is neither an
                    ' existing file nor a folder is ignored silently.
                    If Not IsPathInsideFolder(sHtmlFile, sBaseDir) Then
                        MsgBox("HTML: Wrong file specification...", MsgBoxStyle.Critical, "Error")
                    ElseIf File.Exists(sHtmlFile) Then
                        If LCase(Path.GetExtension(sHtmlFile)) = ".xml" Then
                            OpenFileHtml(sHtmlFile)
                        Else
                            MsgBox("HTML: Wrong file specification...", MsgBoxStyle.Critical, "Error")
                        End If
                    ElseIf Directory.Exists(sHtmlFile) Then
                        PnlContentExercise.Visible = True
                        Dim sJsonExercise As String = Path.Combine(Path.Combine(sBaseDir, annotation.filename), "exercises.json")
                        OpenFileJSONExercise(sJsonExercise)
                    End If


                Case "subtitle"
                    PnlSubtitles.Visible = True

                    Dim xt As XTabSubtitle

                    xt = SubtitlesCreateTab(nSubtitles + 1, XmlConvert.ToTimeSpan(annotation.starttime), XmlConvert.ToTimeSpan(annotation.starttime) + XmlConvert.ToTimeSpan(annotation.period))
                    ' The stored RTF is turned into plain text through a throwaway RichTextBox.
                    ' The subtitle tab keeps only the text, not the formatting.
                    Using rcTmp As New RichTextBox With {
                        .Rtf = annotation.rtftext
                    }
                        xt.TxtSubtitle.Text = rcTmp.Text
                    End Using

                    nSubtitles += 1

                Case "text", "rtftext"
                    ' Load the instructions
                    Dim sFile As String = Path.Combine(sBaseDir, annotation.filename)
                    ' Extensions other than .txt and .rtf are ignored. A later text annotation
                    ' replaces the instructions loaded by an earlier one.
                    If IsPathInsideFolder(sFile, sBaseDir) AndAlso File.Exists(sFile) Then
                        Select Case LCase(Path.GetExtension(sFile))
                            Case ".txt"
                                RtfInstructions.LoadFile(sFile, RichTextBoxStreamType.PlainText)
                            Case ".rtf"
                                RtfInstructions.LoadFile(sFile, RichTextBoxStreamType.RichText)
                        End Select
                    End If

                Case Else
                    ' An unknown type only warns; the remaining annotations are still processed.
                    MsgBox(Localize("extNotSupportedTitle", "Error") & Environment.NewLine &
                            Localize("mfxStrangeType", "Unknown entry in the MFX file.") & ": " & LCase(annotation.type),
                           MsgBoxStyle.Exclamation, "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sMfxFile))
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Open a project file (.smp): its track, pictures, lesson and timeline items
    ''' </summary>
    ''' <param name="sFile">Full path of the project file</param>
    Private Sub OpenFileSMP(ByVal sFile As String)
        ' The ZIP build menu is set before loading, from the current roLesson. Demo mode always
        ' disables it.
        MnuFileBuildZIP.Enabled = Not (bDemoMode) And (Not roLesson Is Nothing)

        If My.Computer.FileSystem.FileExists(sFile) Then
            Try
                Dim sTargetDir As String = CreateTempFolder(sMyRentelioFolder)

                ZipFile.ExtractToDirectory(sFile, sTargetDir)

                ' specific to imscp files - group images,...
                If My.Computer.FileSystem.DirectoryExists(Path.Combine(sTargetDir, "images")) Then
                    ' Images go to a fixed "images" folder, unlike the track, which goes to the
                    ' localized Content folder.
                    For Each sImage As String In Directory.GetFiles(Path.Combine(sTargetDir, "images"))
                        Dim sTarget = Path.Combine(Path.Combine(sMyRentelioFolder, "images"), Path.GetFileName(sImage))
                        ' An image that already exists in the images folder is kept, so the
                        ' overwrite flag never applies.
                        If Not My.Computer.FileSystem.FileExists(sTarget) Then My.Computer.FileSystem.CopyFile(sImage, sTarget, True)
                    Next
                End If

                ' Extract the track file if it exists
                If My.Computer.FileSystem.DirectoryExists(Path.Combine(sTargetDir, "track")) Then
                    ' Every file in the track folder is copied, but sDocumentFilename ends up as
                    ' the last file listed, and only that file is opened.
                    For Each sImage As String In Directory.GetFiles(Path.Combine(sTargetDir, "track"))
                        Dim sTarget = Path.Combine(Path.Combine(sMyRentelioFolder, Localize("mnuContent", "Content")), Path.GetFileName(sImage))
                        If Not My.Computer.FileSystem.FileExists(sTarget) Then My.Computer.FileSystem.CopyFile(sImage, sTarget, True)
                        sDocumentFilename = sTarget
                    Next

                    ' Only these seven extensions are opened. A .mov or any other track is copied
                    ' but not loaded.
                    Select Case LCase(Path.GetExtension(sDocumentFilename))
                        Case ".mp4", ".mpg", ".avi", ".wmv"
                            OpenFileMedia(sDocumentFilename, MediaType.Video)
                        Case ".mp3", ".wav", ".wma"
                            OpenFileMedia(sDocumentFilename, MediaType.Audio)
                    End Select
                End If

                ' using the JSON extension
                If My.Computer.FileSystem.DirectoryExists(Path.Combine(sTargetDir, "documents")) Then
                    ' Both JSON files are optional. The exercise file is loaded before the content
                    ' file.
                    Dim sJsonExercise As String = Path.Combine(Path.Combine(sTargetDir, "documents"), "json.exercise")
                    Dim sJsonContent As String = Path.Combine(Path.Combine(sTargetDir, "documents"), "json.content")

                    If My.Computer.FileSystem.FileExists(sJsonExercise) Then OpenFileJSONExercise(sJsonExercise)
                    If My.Computer.FileSystem.FileExists(sJsonContent) Then OpenFileJSONBasic(sJsonContent)
                End If

                ' The temporary folder is removed only when every step succeeds; after an
                ' exception it stays on disk.
                My.Computer.FileSystem.DeleteDirectory(sTargetDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception
                ' The full exception text, including the stack trace, is shown.
                MsgBox(ex.ToString)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Tell whether a path lies inside the given folder (or is the folder itself)
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal sPath As String, ByVal sFolder As String) As Boolean
        ' Both paths go through GetFullPath, which resolves "..", and relative paths against the
        ' current directory. An empty folder means the current directory. Trailing separators are
        ' trimmed and exactly one is appended, so C:\a\bc is not taken as inside C:\a\b. The
        ' folder itself compares equal and counts as inside.
        Dim sRoot As String = Path.GetFullPath(If(String.IsNullOrEmpty(sFolder), ".", sFolder)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim sFull As String = Path.GetFullPath(sPath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' Example: with folder C:\x\pkg, the path C:\x\pkg\..\t.mp3 becomes C:\x\t.mp3\, which
        ' does not start with C:\x\pkg\, so the result is False. The comparison ignores case.
        Return sFull.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Open the specific ZIP file and extract its contents in the content folder
    ''' </summary>
    ''' <param name="sFile">Full path of the file to open</param>
    Private Sub OpenFileZIP(ByVal sFile As String)
        If My.Computer.FileSystem.FileExists(sFile) Then
            Try
                Dim sTargetDir As String = CreateTempFolder(sMyRentelioFolder)

                ZipFile.ExtractToDirectory(sFile, sTargetDir)

                ' Only an exercises.json at the archive root is loaded, and the temporary folder
                ' is not deleted afterwards.
                Dim sExerciseJson As String = Path.Combine(sTargetDir, "exercises.json")
                If My.Computer.FileSystem.FileExists(sExerciseJson) Then OpenFileJSONExercise(sExerciseJson)

                ' The success message appears even when the archive held no exercises.json.
                MsgBox(Localize("filImportSuccess", "File successfully imported."), MsgBoxStyle.Information, Text & " - " & Path.GetFileNameWithoutExtension(sFile))
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If

    End Sub

#End Region

End Class
