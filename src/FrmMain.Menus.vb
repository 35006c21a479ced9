' Menu and context-menu handlers for the main editor form. They create, open, save, import and
' package lessons, switch settings that are kept in the registry under csRoot, and show or hide
' the content panels. They share form-level state: roLesson, sProjectFullName, sProjectShortName
' and flags such as bDebugMode, bDemoMode and bOpening. Building a package copies files into a
' fresh hidden temp folder under sMyRentelioFolder. It then moves any existing target file to a
' .bak file and zips the folder to the chosen name. Opening and importing call ResetDatas only
' after a file is chosen, and both set the window title from the file name.
Option Explicit On

Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports Newtonsoft.Json

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Loading Form and Resizing Objects"
    ''' <summary>
    ''' All startup work is done by Initialisations. Later layout changes only call ResizePanels.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialisations()
    End Sub

    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizePanels()
    End Sub
#End Region

#Region "File Menu"
    ''' <summary>
    ''' Builds the package in order: stage the files in the temp folder, back up any existing
    ''' target, zip the folder, then remove the folder unless debug mode is on. An exception that is
    ''' not caught by one of the inner Try blocks goes to the outer handler. It is shown in a
    ''' message box and the build stops at that step.
    ''' </summary>
    Private Sub MnuFileBuildRENTELIO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileBuildRENTELIO.Click
        Dim fs As StreamWriter
        Dim targetname As String
        ' ianimage indexes both TabImages.TabPages and aImage, so the two must match by position.
        Dim ianimage As Integer

        Try
            CheckFolders()
            Dim saveRENTELIO As New SaveFileDialog With {
                .Filter = Localize("dlgRENTELIO", "RENTELIO files (*.rentelio)|*.rentelio|JSON files (*.json)|*.json|ZIP files (*.zip)|*.zip|All files (*.*)|*.*"),
                .FilterIndex = 1,
                .FileName = Path.GetFileNameWithoutExtension(sProjectShortName),
                .InitialDirectory = sRentelioFolder,
                .RestoreDirectory = True
            }
            If saveRENTELIO.ShowDialog() = DialogResult.OK Then
                Dim newtarget As String = saveRENTELIO.FileName
                Dim newRENTELIO As String = Path.GetFileNameWithoutExtension(newtarget)
                Dim MFFfolder As String

                ' The last tab is not counted. With 4 tabs, nImages is 3, and only pages 0 to 2
                ' are copied below.
                nImages = TabImages.TabCount - 1

                'Temp folder used to zip files is placed under the user's RENTELIO folder
                Dim zipped As String = Path.Combine(sMyRentelioFolder, "temp")
                ' The folder is deleted and created again so that files from an earlier build are
                ' never zipped into this one.
                If My.Computer.FileSystem.DirectoryExists(zipped) Then
                    My.Computer.FileSystem.DeleteDirectory(zipped, FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
                My.Computer.FileSystem.CreateDirectory(zipped)
                Dim attrib As New DirectoryInfo(zipped)
                ' Assigning Attributes replaces the folder's attribute set with Hidden alone.
                attrib.Attributes = FileAttributes.Hidden

                'MFX file
                Dim mfx As String = Path.Combine(zipped, newRENTELIO + ".mfx")
                ' UTF8Encoding(False) writes UTF-8 without a byte-order mark. The manifest and the
                ' exercise files use the same encoding.
                fs = My.Computer.FileSystem.OpenTextFileWriter(mfx, False, New Text.UTF8Encoding(False))
                fs.WriteLine(BuildMfxFile)
                fs.Close()

                'Manifest xml file
                Dim xml As String = Path.Combine(zipped, "imsmanifest.xml")
                fs = My.Computer.FileSystem.OpenTextFileWriter(xml, False, New Text.UTF8Encoding(False))
                ' The manifest gets the package's base name: saving as Unit1.rentelio passes
                ' "Unit1".
                fs.WriteLine(BuildXmlManifest(newRENTELIO))
                fs.Close()

                'copy images into folder
                For ianimage = 0 To nImages - 1
                    Dim tp As TabPage
                    tp = TabImages.TabPages(ianimage)
                    For ictl As Integer = 0 To tp.Controls.Count - 1
                        Dim tpi As Control = tp.Controls(ictl)
                        ' Only XTabImage controls on each page are used. Any other control on the
                        ' page is skipped.
                        If TypeOf tpi Is XTabImage Then
                            Dim tpict As XTabImage = tpi
                            ' A missing source file is skipped silently. A copy that fails is
                            ' caught here, so one bad image does not stop the build.
                            If My.Computer.FileSystem.FileExists(tpict.Fullname) Then
                                Try
                                    ' Images are flattened by file name into the temp root with
                                    ' overwrite on. Two images with the same file name from
                                    ' different folders end up as one file.
                                    targetname = Path.Combine(zipped, Path.GetFileName(tpict.Fullname))
                                    ' The aImage entry is set to the source path before the copy,
                                    ' so it is updated even when the copy then fails.
                                    aImage(ianimage).filename = tpict.Fullname
                                    My.Computer.FileSystem.CopyFile(tpict.Fullname, targetname, True)
                                Catch Err As Exception

                                End Try
                            End If
                        End If
                    Next
                Next

                'copy instructions into folder
                If Len(RtfInstructions.Text) > 0 Then
                    Try
                        targetname = Path.Combine(zipped, "instructions.rtf")
                        ' Instructions are written as RTF only when the box has text. A failed
                        ' save is ignored.
                        RtfInstructions.SaveFile(targetname, RichTextBoxStreamType.RichText)
                    Catch Err As Exception
                    End Try
                End If

                'copy document if any into folder
                If sDocumentFilename <> "" Then
                    targetname = Path.Combine(zipped, Path.GetFileName(sDocumentFilename))
                    ' This copy has no Try of its own. If the document file is missing, the outer
                    ' handler shows the error and the build stops before zipping.
                    My.Computer.FileSystem.CopyFile(sDocumentFilename, targetname, True)
                End If

                ' When the compact setting is off, the contents of scorm.zip next to the
                ' executable go into the package root. ExtractToDirectory throws if a file it
                ' would write already exists in the folder.
                If MnuSettingsCompactRENTELIO.CheckState = CheckState.Unchecked Then
                    ZipFile.ExtractToDirectory(Path.Combine(Application.StartupPath, "scorm.zip"), zipped)
                End If

                ' Without a lesson, the package holds only the .mfx file, the manifest, the
                ' images, the instructions and the document.
                If roLesson IsNot Nothing Then
                    If MnuSettingsChangeCopyright.CheckState = CheckState.Checked Then
                        roLesson.copyright = FrmPreferences.TxtExerciseCopyright.Text
                    End If
                    'The exercise files are kept in their own folder inside the temp folder,
                    'so that the rentelio file name can never clash with the temp folder name.
                    MFFfolder = Path.Combine(zipped, "Exercise.rentelio")
                    My.Computer.FileSystem.CreateDirectory(MFFfolder)
                    ' The exercise JSON is built once. The .json and .jsonp files therefore always
                    ' carry identical data.
                    Dim jsonstring As String = BuildExerciseContent()
                    ' This is a plain text replacement, so every occurrence of RentelioSet_id in the
                    ' JSON is renamed, including any inside lesson text, not only the property
                    ' name.
                    jsonstring = Replace(jsonstring, "RentelioSet_id", "set_id")
                    fs = My.Computer.FileSystem.OpenTextFileWriter(Path.Combine(MFFfolder, "exercises.json"), False, New Text.UTF8Encoding(False))
                    fs.Write(jsonstring + vbNewLine)
                    fs.Close()
                    fs = My.Computer.FileSystem.OpenTextFileWriter(My.Computer.FileSystem.CombinePath(MFFfolder, "exercises.jsonp"), False, New Text.UTF8Encoding(False))
                    ' The .jsonp file wraps the same JSON in a loadUnitData( ... ) call.
                    fs.Write("loadUnitData(" + jsonstring + ")" + vbCrLf)
                    fs.Close()
                    ' info.txt records when the lesson was created and when this package was
                    ' built, both as csTimeLong strings.
                    Dim Info As New ZipObject With {
                        .created = roLesson.created_at,
                        .downloaded = Now().ToString(csTimeLong)
                    }
                    Dim jsoninfo As String = JsonConvert.SerializeObject(Info)
                    ' No encoding is passed here, so the writer's default applies instead of the
                    ' BOM-less UTF-8 used for the other files.
                    fs = My.Computer.FileSystem.OpenTextFileWriter(Path.Combine(MFFfolder, "info.txt"), False)
                    fs.WriteLine(jsoninfo)
                    fs.Close()
                    ' Lesson images are copied next to the exercise files inside
                    ' Exercise.rentelio.
                    CopyImagesToFolder(MFFfolder)
                End If

                'File.Move is used instead of My.Computer.FileSystem.RenameFile, which raises an error
                If My.Computer.FileSystem.FileExists(newtarget) Then
                    ' The backup goes to sRentelioFolder under the package's base name, whichever
                    ' folder the package was saved to. Saving D:\out\Unit1.rentelio, for example, makes
                    ' sRentelioFolder\Unit1.bak.
                    Dim bak As String = Path.Combine(sRentelioFolder, Path.GetFileNameWithoutExtension(newtarget) + ".bak")
                    If My.Computer.FileSystem.FileExists(bak) Then
                        ' An older backup of the same name goes to the Recycle Bin.
                        ' OnlyErrorDialogs means a dialog appears only if the delete fails.
                        FileIO.FileSystem.DeleteFile(bak, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                    End If
                    ' Moving the old file out of the way frees the name, because
                    ' CreateFromDirectory throws when the destination file already exists.
                    File.Move(newtarget, bak)
                End If
                ' Entries are stored relative to the temp folder. The package root holds the .mfx
                ' and the manifest, and the exercise files sit under Exercise.rentelio.
                ZipFile.CreateFromDirectory(zipped, newtarget)

                ' In debug mode the staged folder stays on disk after the build. It is wiped at
                ' the start of the next build anyway.
                If bDebugMode = False Then
                    My.Computer.FileSystem.DeleteDirectory(zipped, FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If

                MsgBox("RENTELIO" & Environment.NewLine & Localize("filCompileSuccess", "File successfully generated."), vbInformation + vbOKOnly, csAppName)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' In demo mode nothing is written. Otherwise the exercise JSON from BuildExerciseContent is
    ''' passed to SaveFileZip.
    ''' </summary>
    Private Sub MnuFileBuildZip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileBuildZIP.Click
        CheckFolders()
        Try
            If bDemoMode Then
                Exit Sub
            End If
            SaveFileZip(BuildExerciseContent)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the form's closing events.
    ''' </summary>
    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFileExit.Click
        End
    End Sub

    ''' <summary>
    ''' Content editing is enabled and package building is disabled before the dialog opens. Both
    ''' states stay that way even if the user cancels.
    ''' </summary>
    Private Sub MnuFileImportRENTELIO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileImportRENTELIO.Click
        CheckFolders()
        MnuContent.Enabled = True
        MnuFileBuildRENTELIO.Enabled = False

        Dim OpenRENTELIO = New OpenFileDialog With {
            .InitialDirectory = sRentelioFolder,
            .Filter = Localize("dlgRENTELIO", "RENTELIO files (*.rentelio)|*.rentelio|JSON files (*.json)|*.json|ZIP files (*.zip)|*.zip|All files (*.*)|*.*"),
            .FilterIndex = 1,
            .RestoreDirectory = True,
            .CheckFileExists = True
        }
        If OpenRENTELIO.ShowDialog = DialogResult.OK Then
            ' Data is cleared only after a file has been chosen.
            ResetDatas()
            Try
                ' The extension is compared in lower case, so "Unit.ZIP" goes to OpenFileZIP.
                Select Case LCase(Path.GetExtension(OpenRENTELIO.FileName))
                    Case ".rentelio"
                        OpenFileRENTELIO(OpenRENTELIO.FileName)
                    Case ".zip"
                        OpenFileZIP(OpenRENTELIO.FileName)
                    Case ".json"
                        OpenFileJSONExercise(OpenRENTELIO.FileName)
                    Case Else
                        MsgBox(Localize("extNotSupportedText", "Sorry, this file format is not supported..."), vbCritical + vbOKOnly, "Study RENTELIO Editor - " + Path.GetFileName(OpenRENTELIO.FileName))
                End Select

                ' These lines also run after the unsupported-format message, so the title and
                ' project name still switch to that file.
                sProjectFullName = OpenRENTELIO.FileName
                Text = "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sProjectFullName)

                ' The root button goes back to cGrayLight, and the root panel is refreshed from
                ' the loaded data.
                BtnRootValid.BackColor = cGrayLight
                UpdatePanelRoot()
                MnuContent.Enabled = True
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Starts an empty project named by the localized DefaultSMP text and placed in
    ''' sMyRentelioFolder.
    ''' </summary>
    Private Sub MnuFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileNew.Click
        CheckFolders()

        ResetDatas()
        sProjectShortName = Localize("DefaultSMP", "New Project.smp")
        sProjectFullName = Path.Combine(sMyRentelioFolder, sProjectShortName)

        Text = "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sProjectShortName)
        ' The tree panel stays collapsed until MnuContentExercise opens it again.
        SplContainer.Panel1Collapsed = True
        ' Save stays disabled until a name is chosen through Save As; sProjectFullName only points
        ' at a default file in sMyRentelioFolder.
        MnuFileSave.Enabled = False
        MnuFileSaveAs.Enabled = True
        MnuFileBuildRENTELIO.Enabled = False
        MnuFileBuildZIP.Enabled = False

        MnuContent.Enabled = True

        ' Only the media sources can be chosen in a new project. Bookmarks, images and subtitles
        ' start disabled.
        MnuContentFileAudio.Enabled = True
        MnuContentFileTTS.Enabled = True
        MnuContentFileVideo.Enabled = True
        MnuContentBookmarks.Enabled = False
        MnuContentImages.Enabled = False
        MnuContentSubtitles.Enabled = False

        ' No tag panel is active in a new project.
        vtActiveTags = VisibleTag.None

    End Sub

    Private Sub MnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileOpen.Click

        CheckFolders()

        Dim OpenFile = New OpenFileDialog With {
            .Filter = Localize("dlgSMP", "SMP files (*.smp)|*.smp|All files (*.*)|*.*"),
            .FilterIndex = 0,
            .RestoreDirectory = True,
            .InitialDirectory = sMyRentelioFolder
        }

        ' The project is emptied only once a file is chosen: cancelling keeps it.
        If OpenFile.ShowDialog = DialogResult.OK Then
            ResetDatas()
            sProjectFullName = OpenFile.FileName
            If bDebugMode Then LblDebug.Text = sProjectFullName

            ' bOpening stays True through the load and the tree and panel updates below. It is
            ' cleared only after bDocumentModified is reset to False.
            bOpening = True
            OpenFileSMP(sProjectFullName)
            sProjectShortName = Path.GetFileName(sProjectFullName)
            Text = "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sProjectShortName)

            MnuFileSave.Enabled = True
            MnuFileSaveAs.Enabled = True
            ' Package building is allowed only outside demo mode.
            MnuFileBuildRENTELIO.Enabled = Not bDemoMode
            MnuContent.Enabled = True

            ' The root node is selected and the root panel shown only when the loaded lesson has
            ' an exercises list.
            If roLesson IsNot Nothing Then
                If roLesson.exercises IsNot Nothing Then
                    TreLesson.SelectedNode = TreLesson.Nodes.Item(0)
                    SelectPanelToDisplay(ActiveContentPanel.Root)
                    UpdatePanelRoot()
                End If
            End If
            bDocumentModified = False
            bOpening = False
        End If

    End Sub

    ''' <summary>
    ''' Saves to the current sProjectFullName. The success message appears only if SaveFileSMP
    ''' raises no exception.
    ''' </summary>
    Private Sub MnuFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileSave.Click
        Try
            SaveFileSMP()

            MsgBox(Localize("filSaveSuccess", "File successfully saved."), vbInformation + vbOKOnly, csAppName)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MnuFileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileSaveAs.Click
        Try
            CheckFolders()

            ' Before the dialog opens, sProjectFullName only feeds the debug label. The dialog
            ' suggests sProjectShortName.
            If sProjectFullName = "" Then
                sProjectFullName = Localize("DefaultSMP", "New Project.smp")
            End If
            If bDebugMode Then LblDebug.Text = sProjectFullName

            Dim SaveFile = New SaveFileDialog With {
                .Filter = Localize("dlgSMP", "SMP files (*.smp)|*.smp|All files (*.*)|*.*"),
                .FileName = sProjectShortName,
                .RestoreDirectory = True,
                .InitialDirectory = sMyRentelioFolder
            }

            If SaveFile.ShowDialog = DialogResult.OK Then
                ' The names, title and Save item are updated before SaveFileSMP runs, so they
                ' already point at the new file if the save then fails.
                sProjectFullName = SaveFile.FileName
                If bDebugMode Then LblDebug.Text = sProjectFullName

                MnuFileSave.Enabled = True
                sProjectShortName = Path.GetFileName(sProjectFullName)
                Text = "Study RENTELIO Editor - " & Path.GetFileNameWithoutExtension(sProjectShortName)
                SaveFileSMP()

                MsgBox(Localize("filSaveSuccess", "File successfully saved."), vbInformation + vbOKOnly, csAppName)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub MnuFileSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFileSettings.Click
        FrmPreferences.ShowDialog()
    End Sub

#End Region

#Region "Menu Content"
    Private Sub MnuContentBookmarks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentBookmarks.Click
        ' After the bookmarks panel is made visible, it is opened as if its own button had been
        ' clicked, with no event arguments.
        PnlBookmarks.Visible = True
        BtnPanelTags_Click(BtnPanelBookmarks, Nothing)
    End Sub

    Private Sub MnuContentExercise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentExercise.Click
        ' The media panel shrinks to ciPanelMin and its right side is hidden. Every other tag
        ' panel is hidden.
        If PnlMedia.Visible = True Then
            PnlMedia.Height = ciPanelMin
            PnlMediaR.Visible = False
        End If

        PnlVideo.Visible = False
        PnlInstructions.Visible = False
        PnlBookmarks.Visible = False
        PnlImages.Visible = False
        PnlSubtitles.Visible = False

        If roLesson Is Nothing Then
            roLesson = New exerciseobject With {
                .id = "1",
                .name = Localize("treRootName", "Lesson Name"),
                .description = "",
                .created_at = Now().ToString(csTimeLong),
                .updated_at = Now().ToString(csTimeLong),
                .publisher_id = "999",
                .user_id = "999",
                .notes = "",
                .language = FrmPreferences.CmbExerciseLanguage.Text,
                .copyright = FrmPreferences.TxtExerciseCopyright.Text
            }
            ' The tree must already have a root node at index 0. It is selected before the root
            ' panel is refreshed and shown.
            TreLesson.SelectedNode = TreLesson.Nodes.Item(0)
            UpdatePanelRoot()
            SelectPanelToDisplay(ActiveContentPanel.Root)
        End If


        SplContainer.Panel1Collapsed = False
        ' The splitter is placed 6 pixels below the tree's height.
        SplContainer.SplitterDistance = TreLesson.Height + 6

        PnlContentExerciseR.Visible = True
        PnlContentExercise.Visible = True

    End Sub

    Private Sub MnuContentFileAudio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentFileAudio.Click
        OpenFileMedia("", MediaType.Audio)
    End Sub

    Private Sub MnuContentFileVideo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentFileVideo.Click
        OpenFileMedia("", MediaType.Video)
    End Sub

    Private Sub MnuContentFileTTS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentFileTTS.Click

        ' The TTS panel opens at the medium height ciPanelMed.
        PnlTTS.Height = ciPanelMed
        PnlTTSR.Visible = True
        PnlTTS.Visible = True
    End Sub
    Private Sub MnuContentImages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentImages.Click
        PnlImages.Visible = True
        BtnPanelTags_Click(BtnPanelImages, Nothing)
    End Sub

    Private Sub MnuContentInstructions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentInstructions.Click
        PnlInstructionsR.Visible = True
        ' The instructions panel opens at the large height, and focus goes to its right-hand part.
        PnlInstructions.Height = ciPanelLge
        PnlInstructions.Visible = True
        PnlInstructionsR.Focus()

    End Sub
    ''' <summary>
    ''' The subtitles panel is shown the same way as bookmarks and images: made visible, then opened
    ''' through BtnPanelTags_Click.
    ''' </summary>
    Private Sub MnuContentSubtitles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuContentSubtitles.Click
        PnlSubtitles.Visible = True
        BtnPanelTags_Click(BtnPanelSubtitles, Nothing)
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only for items whose Click event is attached with
    ''' AddHandler.
    ''' </summary>
    Private Sub MnuLanguage_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnuitem As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)

        If mnuitem IsNot Nothing Then
            ' Every top-level item is unchecked, and so is every item in the MnuLanguage
            ' drop-down. Then only the clicked item is checked.
            For Each item As ToolStripMenuItem In MnuMain.Items
                If item.Name = "MnuLanguage" Then
                    For Each subitem As ToolStripMenuItem In item.DropDownItems
                        subitem.Checked = False
                    Next
                End If
                item.Checked = False
            Next
            mnuitem.Checked = True
            ' The item's Name is both the stored Language value and the argument to Localisation.
            Registry.SetValue(csRoot, "Language", mnuitem.Name)
            Call Localisation(mnuitem.Name)
        End If

    End Sub

    ''' <summary>
    ''' Each settings toggle flips the check state and stores "1" or "0" in the registry. An
    ''' Indeterminate state matches neither case, so a click then changes nothing.
    ''' </summary>
    Private Sub MnuSettingsChangeCopyright_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSettingsChangeCopyright.Click
        Select Case MnuSettingsChangeCopyright.CheckState
            Case CheckState.Unchecked
                MnuSettingsChangeCopyright.CheckState = CheckState.Checked
                Registry.SetValue(csRoot, "Edit Copyright", "1")
            Case CheckState.Checked
                MnuSettingsChangeCopyright.CheckState = CheckState.Unchecked
                Registry.SetValue(csRoot, "Edit Copyright", "0")
        End Select

    End Sub
    ''' <summary>
    ''' When this is checked, the package build skips extracting scorm.zip.
    ''' </summary>
    Private Sub MnuSettingsCompactRENTELIO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSettingsCompactRENTELIO.Click
        Select Case MnuSettingsCompactRENTELIO.CheckState
            Case CheckState.Unchecked
                MnuSettingsCompactRENTELIO.CheckState = CheckState.Checked
                Registry.SetValue(csRoot, "Compact RENTELIO", "1")
            Case CheckState.Checked
                MnuSettingsCompactRENTELIO.CheckState = CheckState.Unchecked
                Registry.SetValue(csRoot, "Compact RENTELIO", "0")
        End Select
    End Sub

    ''' <summary>
    ''' This toggle also sets bDebugMode. That flag keeps the temp folder after a build, shows the
    ''' project path in LblDebug, and controls whether LblDebug is visible.
    ''' </summary>
    Private Sub MnuSettingsDebugMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSettingsDebugMode.Click
        Select Case MnuSettingsDebugMode.CheckState
            Case CheckState.Unchecked
                MnuSettingsDebugMode.CheckState = CheckState.Checked
                bDebugMode = True
                Registry.SetValue(csRoot, "Debug", "1")
            Case CheckState.Checked
                MnuSettingsDebugMode.CheckState = CheckState.Unchecked
                bDebugMode = False
                Registry.SetValue(csRoot, "Debug", "0")
        End Select
        LblDebug.Visible = bDebugMode
    End Sub

    Private Sub MnuSettingsImportRENTELIO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSettingsImportRENTELIO.Click
        Select Case MnuSettingsImportRENTELIO.CheckState
            Case CheckState.Unchecked
                MnuSettingsImportRENTELIO.CheckState = CheckState.Checked
                Registry.SetValue(csRoot, "RENTELIO Import", "1")
            Case CheckState.Checked
                MnuSettingsImportRENTELIO.CheckState = CheckState.Unchecked
                Registry.SetValue(csRoot, "RENTELIO Import", "0")
        End Select
        ' The Import menu item is visible only while this setting is checked.
        MnuFileImportRENTELIO.Visible = (MnuSettingsImportRENTELIO.CheckState = CheckState.Checked)
    End Sub

    Private Sub MnuSettingsProtectedRENTELIO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSettingsProtectedRENTELIO.Click
        Select Case MnuSettingsProtectedRENTELIO.CheckState
            Case CheckState.Unchecked
                MnuSettingsProtectedRENTELIO.CheckState = CheckState.Checked
                ' Image 1 of LstLocked marks protection on and image 0 marks it off.
                MnuSettingsProtectedRENTELIO.Image = LstLocked.Images.Item(1)
                Registry.SetValue(csRoot, "RENTELIO Protection", "1")
            Case CheckState.Checked
                MnuSettingsProtectedRENTELIO.CheckState = CheckState.Unchecked
                MnuSettingsProtectedRENTELIO.Image = LstLocked.Images.Item(0)
                Registry.SetValue(csRoot, "RENTELIO Protection", "0")
        End Select
    End Sub

    ''' <summary>
    ''' The item is checked before the prompt and unchecked again if the input is rejected.
    ''' Cancelling returns an empty string, whose length is 0, so it is rejected.
    ''' </summary>
    Private Sub MnuSettingsProtectionCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSettingsProtectionCode.Click
        Select Case MnuSettingsProtectionCode.CheckState
            Case CheckState.Unchecked
                MnuSettingsProtectionCode.CheckState = CheckState.Checked
                Dim inputcode As String = InputBox(Localize("errCode", "Please enter a valid 8-digit hexadecimal value"), Localize("mnuSettingsProtectionCode", "Protection code"))
                ' The code must be exactly 8 hexadecimal characters. For example, "1a2b3c4d" is
                ' accepted and the item reads "Protection code [1A2B3C4D]" in red. The code is
                ' kept only in the item's text, not in the registry.
                If inputcode.Length = 8 AndAlso Regex.IsMatch(inputcode, "\A\b[0-9a-fA-F]+\b\Z") Then
                    MnuSettingsProtectionCode.ForeColor = Color.Red
                    MnuSettingsProtectionCode.Text = Localize("mnuSettingsProtectionCode", "Protection code") + " [" + UCase(inputcode) + "]"
                    MnuSettingsProtectionCode.CheckState = CheckState.Checked
                Else
                    MnuSettingsProtectionCode.CheckState = CheckState.Unchecked
                End If
            Case CheckState.Checked
                ' Unchecking turns the item black and restores its plain localized text.
                MnuSettingsProtectionCode.CheckState = CheckState.Unchecked
                MnuSettingsProtectionCode.ForeColor = Color.Black
                MnuSettingsProtectionCode.Text = Localize("mnuSettingsProtectionCode", "Protection code")
        End Select
    End Sub

    Private Sub MnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAbout.Click
        FrmAbout.ShowDialog()
    End Sub
#End Region

#Region "Popping Menus"
    Private Sub PopPanelHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles popPanelHide.Click
        Dim source As Object
        ' The Tag of the control that opened the context menu selects which panel and its
        ' right-hand part are hidden. A Tag that matches no case hides nothing.
        source = CType(CType(sender, ToolStripItem).Owner, ContextMenuStrip).SourceControl.Tag
        Select Case source
            Case VisiblePanel.white
                PnlInstructions.Visible = False
                PnlInstructionsR.Visible = False
            Case VisiblePanel.yellow
                PnlImages.Visible = False
                PnlImagesR.Visible = False
            Case VisiblePanel.orange
                PnlSubtitles.Visible = False
                PnlSubtitlesR.Visible = False
            Case VisiblePanel.red
                PnlBookmarks.Visible = False
                PnlBookmarksR.Visible = False
            Case VisiblePanel.grey
                PnlTTS.Visible = False
                PnlTTSR.Visible = False
            Case VisiblePanel.green
                PnlMedia.Visible = False
                PnlMediaR.Visible = False
            Case VisiblePanel.lightgrey
                PnlContentExercise.Visible = False
                PnlContentExerciseR.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' roLesson must already exist. The new exercise's index is the current count, or 0 when there
    ''' is no list. With 2 exercises, index is 2: id and order 2, title "Exercise 3", node Name
    ''' "Exercise2", Tag 3000.
    ''' </summary>
    Private Sub PopRootExerciseAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PopRootExerciseAdd.Click
        Dim index As Integer

        If roLesson.exercises Is Nothing Then
            index = 0
        Else
            index = roLesson.exercises.Count
        End If

        Dim newexer As New exercise With {
            .id = index,
            .order = index,
            .unit_id = "1",
            .title = Localize("treExerName", "Exercise") & " " & (index + 1).ToString,
            .description = "",
            .timelimit = "0",
            .bookmark = "0",
            .voiceinsert = "0",
            .startplayerstate = "0",
            .stopplayerstate = "0",
            .created_at = Now().ToString(csTimeLong),
            .updated_at = Now().ToString(csTimeLong),
            .endbookmark = "0",
            .disablesubtitles = "0",
            .sets = New List(Of mffset)
        }

        ' When a list already exists, exer refers to that same list, so Add appends to the lesson
        ' directly.
        Dim exer As New List(Of exercise)
        If roLesson.exercises IsNot Nothing Then
            exer = roLesson.exercises
        End If

        exer.Add(newexer)

        roLesson.exercises = exer

        'update tree view
        Dim treex As New TreeNode With {
            .Tag = (index + 1) * 1000,
            .ImageIndex = 1,
            .SelectedImageIndex = 1,
            .ContextMenuStrip = PopExercise,
            .Text = newexer.title,
            .Name = "Exercise" & index.ToString
        }
        TreLesson.Nodes(0).Nodes.Add(treex)
        TreLesson.Nodes(0).Expand()

        ' After the add, the root node is selected again, not the new exercise.
        TreLesson.SelectedNode = TreLesson.Nodes.Item(0)
        TreLesson.Focus()

    End Sub
#End Region

End Class
