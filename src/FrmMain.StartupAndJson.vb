' Handles editor startup: it creates the user's document folders, reads the machine-bound licence
' file, fills the voice and culture lists, and opens a project named on the command line. It also
' loads content files into shared form fields. Basic content and exercise JSON are read into
' roBasicContent and roLesson. The panels, tabs and lesson tree are then filled from those
' objects. An older XML format is unpacked from Base64 into plain files next to the source.
' Several routines depend on flags set elsewhere on the form, mainly bOpening, bDemoMode and
' sMyRentelioFolder.
Imports Newtonsoft.Json
Imports NAudio.Wave
Imports NAudio.Lame
Imports System.ComponentModel
Imports System.Xml
Imports System.Reflection
Imports System.IO
Imports NAudio.WaveFormRenderer
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Net.Mail
Imports LibVLCSharp.Shared
Imports System.Globalization
Imports System.Threading.Thread
Imports System.Management
Imports System.IO.Compression
Imports System.Net.Sockets
Imports HtmlAgilityPack

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the user's document tree under My Documents and fills sMyRentelioFolder, which the
    ''' image and temp paths elsewhere in this file are built from. The root and three subfolder
    ''' names come from Localize, so they follow the interface language; only "images" is a fixed
    ''' name. Each folder is created only when absent, so calling this again is harmless.
    ''' </summary>
    Private Sub CheckFolders()
        sMyRentelioFolder = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, Localize("myFiles", "My RENTELIO documents"))
        If Not My.Computer.FileSystem.DirectoryExists(sMyRentelioFolder) Then
            My.Computer.FileSystem.CreateDirectory(sMyRentelioFolder)
        End If
        Dim sPath = System.IO.Path.Combine(sMyRentelioFolder, "images")
        If Not My.Computer.FileSystem.DirectoryExists(sPath) Then
            My.Computer.FileSystem.CreateDirectory(sPath)
        End If
        sPath = System.IO.Path.Combine(sMyRentelioFolder, Localize("mnuContent", "Content"))
        If Not My.Computer.FileSystem.DirectoryExists(sPath) Then
            My.Computer.FileSystem.CreateDirectory(sPath)
        End If
        sPath = System.IO.Path.Combine(sMyRentelioFolder, Localize("mnuContentSubtitles", "Subtitles"))
        If Not My.Computer.FileSystem.DirectoryExists(sPath) Then
            My.Computer.FileSystem.CreateDirectory(sPath)
        End If
        sPath = System.IO.Path.Combine(sMyRentelioFolder, Localize("mnuContentInstructions", "Instructions"))
        If Not My.Computer.FileSystem.DirectoryExists(sPath) Then
            My.Computer.FileSystem.CreateDirectory(sPath)
        End If
        Try
            ' An empty RENTELIO_Folder setting means no folder was chosen, so the user's own
            ' document folder is used instead.
            sRentelioFolder = My.Settings.RENTELIO_Folder
            If sRentelioFolder = "" Then
                sRentelioFolder = sMyRentelioFolder
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub CheckLocaleLicense()
        Dim sLicenseFile As String
        ' The licence lives in the shared application data folder, so one file serves every user
        ' account on the machine.
        sLicenseFile = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "zallevel\Study RENTELIO Editor"), "StudyRENTELIOEditor.lic")
        If My.Computer.FileSystem.FileExists(sLicenseFile) = True Then
            Try
                Dim sCPUid, sKEY As String
                ' The CPU id is the decryption key, so a licence file decrypts correctly only on
                ' the machine whose processor id was used to write it.
                sCPUid = CryptUtilities.GetCpuId()
                sKEY = ""
                ' Each line is decrypted on its own. A line containing "User=" gives the licensee
                ' name, and one containing "Code=" gives the key. If a marker appears more than
                ' once, the last line that has it wins.
                For Each line In File.ReadLines(sLicenseFile)
                    line = CryptUtilities.AES_Decrypt(line, sCPUid)
                    If (line.Contains("User=")) Then
                        sSchoolName = line.Replace("User=", "")
                    End If
                    If (line.Contains("Code=")) Then
                        sKEY = line.Replace("Code=", "")
                    End If
                Next
                ' Decode returning 0 means the name and key match. Only then are the option flags
                ' taken from the key.
                If CryptUtilities.Decode(sSchoolName, sKEY) = 0 Then
                    FrmAbout.LblLicensee.Text = sSchoolName
                    FrmAbout.LblLicensee.ForeColor = cGreenPridelio
                    sLicenseParameters = CryptUtilities.GetKeyParams(sKEY)
                    If Len(sLicenseParameters) <> 12 Then
                        bDemoMode = True
                    End If
                    ' The parameter string is read as one flag per character, and Mid is 1-based,
                    ' hence i + 1. For example, "101000000000" turns on options 0 and 2 only. If
                    ' the string is shorter, Mid returns an empty string for the missing
                    ' positions, so those flags are False.
                    For i = 0 To 11
                        bOptions(i) = (Mid(sLicenseParameters, i + 1, 1) = "1")
                    Next
                    ' Flags 0 to 5 enable the six "add exercise item" menu entries. Flags 6 to 11
                    ' are kept as Boolean options for use elsewhere.
                    PopExAddDescription.Enabled = bOptions(0)
                    PopExAddTextArea.Enabled = bOptions(1)
                    PopExAddGapfill.Enabled = bOptions(2)
                    PopExAddQuestion.Enabled = bOptions(3)
                    PopExAddMatches.Enabled = bOptions(4)
                    PopExAddChoices.Enabled = bOptions(5)
                    bOptionImportRENTELIO = bOptions(6)
                    bOptionHiddenRENTELIO = bOptions(7)
                    bOptionDebugMode = bOptions(8)
                    bOptionCopyright = bOptions(9)
                    bOptionCompactRENTELIO = bOptions(10)
                    bOptionProtectionCode = bOptions(11)
                    FrmAbout.BtnLicense.Visible = False
                    bDemoMode = False
                Else
                    bDemoMode = True
                    FrmAbout.LblLicensee.Text = Localize("Demo3", "No license")
                    FrmAbout.LblLicensee.ForeColor = Color.Red
                    FrmAbout.BtnLicense.Visible = True
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            bDemoMode = True
            FrmAbout.LblLicensee.Text = Localize("Demo3", "No license")
            FrmAbout.LblLicensee.ForeColor = Color.Red
            FrmAbout.BtnLicense.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Blanks the media name and duration labels and paints the shared waveform bitmap with the
    ''' panel's background colour. bmp must already exist before this is called.
    ''' </summary>
    Private Sub ClearGraphePanel()
        TxtMediaFilename.Text = ""
        LblMediaDuration.Text = ""
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(PnlMediaR.BackColor)
        End Using
    End Sub
    ''' <summary>
    ''' Copies the first iImagesToInclude entries of aIncludedImages into the images subfolder of
    ''' sToFolder. Only the file name of each entry is kept, and the source is always the user's own
    ''' images folder. A file already at the destination is left untouched.
    ''' </summary>
    Public Sub CopyImagesToFolder(ByVal sToFolder)
        For i = 0 To iImagesToInclude - 1
            Dim sImgSrc As String
            ' Forward slashes from web-style paths are turned into backslashes so that
            ' Path.GetFileName can strip the folder part.
            sImgSrc = aIncludedImages(i).Replace("/", "\")
            Dim sSrcImage = Path.Combine(Path.Combine(sMyRentelioFolder, "images"), Path.GetFileName(sImgSrc))
            Dim sDstImage = Path.Combine(Path.Combine(sToFolder, "images"), Path.GetFileName(sImgSrc))
            sDstImage = sDstImage.Replace("images/images", "images")
            If Not My.Computer.FileSystem.FileExists(sDstImage) Then
                My.Computer.FileSystem.CopyFile(sSrcImage, sDstImage)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the first line of the file is read, so the whole JSON object must be on one line. If
    ''' parsing fails, a message is shown and roBasicContent keeps its previous value.
    ''' </summary>
    Private Sub DeserializeBasicContentFile(ByVal sFile As String)
        Dim objReader As StreamReader
        objReader = My.Computer.FileSystem.OpenTextFileReader(sFile)
        Dim json As String
        Try
            json = objReader.ReadLine()
            roBasicContent = JsonConvert.DeserializeObject(Of basiccontentobject)(json)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        objReader.Close()
    End Sub
    ''' <summary>
    ''' Same single-line read as the basic content reader, but into roLesson. On failure roLesson is
    ''' left as it was.
    ''' </summary>
    Private Sub DeserializeJsonExerciseFile(ByVal sFile As String)
        Dim objReader As StreamReader
        objReader = My.Computer.FileSystem.OpenTextFileReader(sFile)
        Dim json As String
        Try
            json = objReader.ReadLine()
            roLesson = JsonConvert.DeserializeObject(Of exerciseobject)(json)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        objReader.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the voice list and the culture filter list from the installed speech voices. Index
    ''' 0 of the culture list is always the "All cultures" entry. Each culture's display name is
    ''' added once, however many voices share it.
    ''' </summary>
    Private Sub GetAvailableVoices()
        CmbCultures.Items.Clear()
        CmbCultures.Items.Add(Localize("txtCultures", "All cultures"))
        CmbCultures.SelectedIndex = 0
        CmbTTS.Items.Clear()
        For Each voice In ttsVoice.GetInstalledVoices
            Dim info As System.Speech.Synthesis.VoiceInfo = voice.VoiceInfo
            CmbTTS.Items.Add(info.Name)
            Dim sCulture As String = info.Culture.DisplayName
            If Not CmbCultures.Items.Contains(sCulture) Then
                CmbCultures.Items.Add(sCulture)
            End If
        Next
        If CmbTTS.Items.Count > 0 Then
            CmbTTS.SelectedIndex = 0
            ' The selection handler is called directly, so the first voice is applied even if
            ' setting SelectedIndex raised no change event.
            CmbTTS_SelectedIndexChanged(Nothing, Nothing)
        Else
            ' With no voices installed the voice list stays empty and is disabled, so no voice
            ' handler runs.
            CmbTTS.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the startup sequence in a fixed order. It loads cultures and locale files first, then
    ''' the licence, so that bDemoMode is known. Stored preferences are read next, then voices are
    ''' set up and the panels reset. Last, it opens a project if one was passed on the command line.
    ''' </summary>
    Private Sub Initialisations()
        ' -- assert current path
        My.Computer.FileSystem.CurrentDirectory = System.Windows.Forms.Application.StartupPath
        ' -- Get installed cultures
        Dim sCultures() As CultureInfo = CultureInfo.GetCultures(CultureTypes.SpecificCultures)
        For Each Culture In sCultures
            ' "=" binds tighter than And, so this is InStr(...) And (Len = 5), with True equal to
            ' -1. For "en-US", 3 And -1 gives 3, which is non-zero, so the culture is kept. For
            ' "sr-Latn-RS", 3 And 0 gives 0, so it is skipped.
            If InStr(Culture.Name, "-") And Len(Culture.Name) = 5 Then
                FrmPreferences.CmbExerciseLanguage.Items.Add(Culture.Name)
            End If
            Culture = CultureInfo.CurrentUICulture
            FrmPreferences.CmbExerciseLanguage.SelectedItem = Culture.ToString
        Next
        bLocalization = True
        ' -- Scan for locals
        ScanLocaleFiles()
        ' -- Check license parameters
        CheckLocaleLicense()
        ' -- Read preferences
        ReadRegistry()
        ' -- Set TTS
        Dim sStoredVoice As String = sSelectedTTSVoice
        GetAvailableVoices()
        ' This must come after GetAvailableVoices has filled the list, or the saved voice name
        ' cannot match an entry. GetAvailableVoices selects the first voice, hence the copy.
        CmbTTS.Text = sStoredVoice
        ' -- Set windows sizes/positions
        sDocumentFilename = ""
        ' The form starts at its minimum size with every side panel hidden. File-loading routines
        ' make panels visible again when the loaded content has data for them.
        Size = MinimumSize
        LblDebug.Visible = bDebugMode
        PnlMedia.Visible = False
        PnlMediaR.Visible = False
        PnlTTS.Visible = False
        PnlTTSR.Visible = False
        PnlInstructions.Visible = False
        PnlInstructionsR.Visible = False
        PnlBookmarks.Visible = False
        PnlBookmarksR.Visible = False
        PnlSubtitles.Visible = False
        PnlSubtitlesR.Visible = False
        PnlImages.Visible = False
        PnlImagesR.Visible = False
        SplContainer.Panel1Collapsed = True
        ' -- Manage PnlExercise instances
        PnlRoot.Size = New Point(wContentPanels, hContentPanels)
        PnlRoot.Location = New Point(xContentPanels, yContentPanels)
        PanExercise.Size = PnlRoot.Size
        PanExercise.Location = PnlRoot.Location
        PnlActivities.Size = PnlRoot.Size
        PnlActivities.Location = PnlRoot.Location
        ' -- Check command line
        If My.Application.CommandLineArgs.Count > 0 Then
            ' GetCommandLineArgs includes the program path at index 0, so the project path starts
            ' at index 1. Later arguments are joined back with spaces, which rebuilds an unquoted
            ' path that contains spaces.
            Dim args() As String = Environment.GetCommandLineArgs()
            sProjectFullName = args(1)
            For i = 2 To Environment.GetCommandLineArgs.Length - 1
                sProjectFullName = sProjectFullName & " " & args(i)
            Next
            If My.Computer.FileSystem.FileExists(sProjectFullName) = True Then
                If bDebugMode = True Then
                    LblDebug.Text = sProjectFullName
                End If
                ' bOpening stays True while the project loads. The loaders use it to skip the
                ' panel-tag click handlers during that time.
                bOpening = True
                OpenFileSMP(sProjectFullName)
                sProjectShortName = Path.GetFileName(sProjectFullName)
                Text = "Study RENTELIO Editor - " + Path.GetFileNameWithoutExtension(sProjectShortName)
                MnuFileSave.Enabled = True
                MnuFileSaveAs.Enabled = True
                ' Building an RENTELIO needs a licence.
                MnuFileBuildRENTELIO.Enabled = Not bDemoMode
                MnuContent.Enabled = True
                If roLesson IsNot Nothing Then
                    If roLesson.exercises IsNot Nothing Then
                        ' The first tree node is selected and the root panel is shown only when
                        ' the loaded lesson has an exercises list.
                        TreLesson.SelectedNode = TreLesson.Nodes(0)
                        SelectPanelToDisplay(ActiveContentPanel.Root)
                        UpdatePanelRoot()
                    End If
                End If
                ' Loading sets many controls, which can mark the document as modified. The flag is
                ' cleared afterwards so a freshly opened file does not count as changed.
                bDocumentModified = False
                bOpening = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the older XML content format. Base64 text in Html nodes is written out as
    ''' content.html, and Image nodes are written as image0.jpg, image1.jpg and so on, all in the
    ''' source file's folder. The user is then offered an Explorer window on that folder.
    ''' </summary>
    Private Sub OpenFileHtml(ByVal sFile As String)
        Dim roHtml = New XmlDocument()
        Dim sReadFolder As String = Path.GetDirectoryName(sFile)
        roHtml.Load(sFile)
        'Create Html file from Base64
        Dim nodes As XmlNodeList = roHtml.SelectNodes("//Html")
        If nodes.Count > 0 Then
            For i = 0 To nodes.Count - 1
                Dim html As String = nodes.Item(i).InnerText
                Dim byt As Byte() = Convert.FromBase64String(html)
                System.IO.File.WriteAllBytes(Path.Combine(sReadFolder, "content.html"), byt)
            Next
        End If
        'Create Image files from Base64
        nodes = roHtml.SelectNodes("//Image")
        If nodes.Count > 0 Then
            Dim aImage(nodes.Count) As String
            For i = 0 To nodes.Count - 1
                aImage(i) = nodes.Item(i).InnerText
                Dim byt As Byte() = Convert.FromBase64String(aImage(i))
                System.IO.File.WriteAllBytes(Path.Combine(sReadFolder, "image" + i.ToString + ".jpg"), byt)
            Next
            If System.IO.File.Exists(Path.Combine(sReadFolder, "content.html")) Then
                Dim doc As New HtmlDocument
                doc.Load(Path.Combine(sReadFolder, "content.html"))
                Dim nodesimages As HtmlNodeCollection = doc.DocumentNode.SelectNodes("//img")
                ' SelectNodes gives Nothing for a page without img tags. The names are read only
                ' when there are as many img tags as Image nodes, as aImage is sized by the nodes.
                If nodesimages IsNot Nothing AndAlso nodesimages.Count = nodes.Count Then
                    Dim i As Integer = 0
                    ' The img tags are taken in document order, so the n-th img tag's src file
                    ' name is given to the n-th Image node.
                    For Each link As HtmlNode In nodesimages
                        Dim sFileName As String = link.GetAttributeValue("src", "")
                        aImage(i) = Path.GetFileName(sFileName)
                        i += 1
                    Next
                    If nodes.Count = nodesimages.Count Then
                        For i = 0 To nodes.Count - 1
                            ' Each numbered image file is renamed to the name its img tag refers
                            ' to, so the extracted page can find its pictures.
                            System.IO.File.Move(Path.Combine(sReadFolder, "image" + i.ToString + ".jpg"), Path.Combine(sReadFolder, aImage(i)))
                        Next
                    End If
                End If
            End If
        End If
        Dim msg As String
        msg = Localize("infOldVersion", "Old content found. Do you want to see the content?")
        If MsgBox(msg, vbYesNo + vbInformation, Localize("infOldTitle", "Information")) = vbYes Then
            Process.Start("explorer.exe", sReadFolder)
        End If
    End Sub
    ''' <summary>
    ''' Copies the basic content fields that DeserializeBasicContentFile put in roBasicContent into
    ''' the form's controls and its shared arrays. Images, subtitles and bookmarks each get one tab
    ''' per entry, with the first tab selected. A group's panel is shown only when that group has
    ''' entries.
    ''' </summary>
    Private Sub OpenFileJSONBasic(ByVal sFile As String)
        DeserializeBasicContentFile(sFile)
        ' -- Read json values
        NumExtraTime.Value = Val(roBasicContent.extraTime)
        ChkExtraTime.Checked = (NumExtraTime.Value > 0)
        nImages = roBasicContent.images.Count
        If nImages > 0 Then
            PnlImages.Visible = True
            ' Outside of project opening, the panel's tag button is also clicked through code, so
            ' the newly filled panel is brought forward.
            If Not bOpening Then BtnPanelTags_Click(BtnPanelImages, Nothing)
            ' ReDim takes an upper bound, so aImage gets nImages + 1 slots. Only indexes 0 to
            ' nImages - 1 are filled.
            ReDim aImage(nImages)
            For i = 0 To nImages - 1
                aImage(i) = roBasicContent.images(i)
                ImagesAddTabFromFile(i)
            Next
            TabImages.SelectedTab = TabImages.TabPages(0)
        End If
        nSubtitles = roBasicContent.subtitles.Count
        If nSubtitles > 0 Then
            PnlSubtitles.Visible = True
            If Not bOpening Then BtnPanelTags_Click(BtnPanelSubtitles, Nothing)
            ReDim aSubtitle(nSubtitles)
            For i = 0 To nSubtitles - 1
                aSubtitle(i) = roBasicContent.subtitles(i)
                SubtitlesAddTabFromFile(i)
            Next
            TabSubtitles.SelectedTab = TabSubtitles.TabPages(0)
        End If
        nBookmarks = roBasicContent.bookmarks.Count
        If nBookmarks > 0 Then
            PnlBookmarks.Visible = True
            If Not bOpening Then BtnPanelTags_Click(BtnPanelBookmarks, Nothing)
            ReDim aBookmark(nBookmarks)
            For i = 0 To nBookmarks - 1
                aBookmark(i) = roBasicContent.bookmarks(i)
                BookmarksAddTabFromFile(i)
            Next
            TabBookmarks.SelectedTab = TabBookmarks.TabPages(0)
        End If
        ' The instructions are stored as RTF and go straight into the rich text box. The
        ' instructions panel is shown only when that text is not empty.
        RtfInstructions.Rtf = roBasicContent.instructions
        If Len(roBasicContent.instructions) > 0 Then
            PnlInstructions.Visible = True
        End If
        Select Case roBasicContent.allow_close
            Case False
                ChkInstClose.CheckState = CheckState.Unchecked
            Case True
                ChkInstClose.CheckState = CheckState.Checked
        End Select
    End Sub
    ''' <summary>
    ''' Loads an exercise file into roLesson. It then checks every text field that can reference an
    ''' image and warns once about all images that could not be found. Finally it rebuilds the
    ''' lesson tree and enables the matching menus. A path to a file that does not exist returns
    ''' without any change.
    ''' </summary>
    Private Sub OpenFileJSONExercise(ByVal sFile As String)
        Dim aMissingImages As New List(Of String)
        If My.Computer.FileSystem.FileExists(sFile) = False Then
            Exit Sub
        End If
        ' -- Read json file
        Dim sReadFolder As String
        ' The extension check is case-sensitive. Only ".json" reads images from beside the file;
        ' any other extension, ".JSON" included, reads them from the temp folder under the user's
        ' documents.
        Dim sExtension As String = Path.GetExtension(sFile)
        If sExtension = ".json" Then
            sReadFolder = Path.GetDirectoryName(sFile)
        Else
            sReadFolder = Path.Combine(sMyRentelioFolder, "temp")
        End If
        Try
            DeserializeJsonExerciseFile(sFile)
            If roLesson IsNot Nothing Then
                ' Fields are passed to CopyImageFromField only when they contain "images/". Each
                ' name it returns is collected into aMissingImages, so all missing images are
                ' reported together in one message.
                If roLesson.description.Contains("images/") Then
                    Dim listeDescription As List(Of String) = CopyImageFromField(roLesson.description, sReadFolder)
                    If listeDescription IsNot Nothing Then
                        For ll = 0 To listeDescription.Count - 1
                            aMissingImages.Add(listeDescription(ll))
                        Next
                    End If
                End If
                If roLesson.copyright.Contains("images/") Then
                    Dim listeDescription As List(Of String) = CopyImageFromField(roLesson.copyright, sReadFolder)
                    If listeDescription IsNot Nothing Then
                        For ll = 0 To listeDescription.Count - 1
                            aMissingImages.Add(listeDescription(ll))
                        Next
                    End If
                End If
                If roLesson.exercises IsNot Nothing Then
                    For i = 0 To roLesson.exercises.Count - 1
                        If roLesson.exercises(i).description.Contains("images/") Then
                            Dim listeDescription As List(Of String) = CopyImageFromField(roLesson.exercises(i).description, sReadFolder)
                            If listeDescription IsNot Nothing Then
                                For ll = 0 To listeDescription.Count - 1
                                    aMissingImages.Add(listeDescription(ll))
                                Next
                            End If
                        End If
                        If roLesson.exercises(i).sets IsNot Nothing Then
                            For j = 0 To roLesson.exercises(i).sets.Count - 1
                                ' Only description and gap-fill sets are searched for image
                                ' references. Sets of any other type are not checked.
                                Select Case roLesson.exercises(i).sets(j).type
                                    Case "description"
                                        If roLesson.exercises(i).sets(j).description.DescriptionText.Contains("images/") Then
                                            Dim listeDescription = CopyImageFromField(roLesson.exercises(i).sets(j).description.DescriptionText, sReadFolder)
                                            If listeDescription IsNot Nothing Then
                                                For ll = 0 To listeDescription.Count - 1
                                                    aMissingImages.Add(listeDescription(ll))
                                                Next
                                            End If
                                        End If
                                    Case "gapfill"
                                        If roLesson.exercises(i).sets(j).gapfill.gaptext.Contains("images/") Then
                                            Dim listeDescription As List(Of String) = CopyImageFromField(roLesson.exercises(i).sets(j).gapfill.gaptext, sReadFolder)
                                            If listeDescription IsNot Nothing Then
                                                For ll = 0 To listeDescription.Count - 1
                                                    aMissingImages.Add(listeDescription(ll))
                                                Next
                                            End If
                                        End If
                                End Select
                            Next
                        End If
                    Next
                End If
                If aMissingImages.Count > 0 Then
                    Dim sMsg As String
                    ' One missing image gets a singular message. Two or more get a count followed
                    ' by one "- name" line per image.
                    If aMissingImages.Count = 1 Then
                        sMsg = Localize("imgMissing1", "1 image is missing") & Environment.NewLine
                        sMsg = sMsg & "- " & aMissingImages(0) & Environment.NewLine
                    Else
                        sMsg = aMissingImages.Count.ToString & " " & Localize("imgMissing2", "images are missing:") & Environment.NewLine
                        For ll = 0 To aMissingImages.Count - 1
                            sMsg = sMsg & "- " & aMissingImages(ll) & Environment.NewLine
                        Next
                    End If
                    MsgBox(sMsg, vbCritical, "Study RENTELIO Editor - " + Path.GetFileName(sFile))
                End If
                BuildTreeFromContent()
                ' The ZIP build menu is enabled only when the editor is licensed and a lesson is
                ' loaded.
                MnuFileBuildZIP.Enabled = Not bDemoMode And roLesson IsNot Nothing
                MnuFileSaveAs.Enabled = True
                ' Calling the exercise menu handler directly switches the window to the exercise
                ' view of the lesson just loaded.
                MnuContentExercise_Click(Nothing, Nothing)
                UpdatePanelRoot()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
