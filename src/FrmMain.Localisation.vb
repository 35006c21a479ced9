' Switches the application's UI language and relabels the interface in that language. Localisation
' first calls SetCulture, which sets the thread's culture and replaces the shared file-based
' ResourceManager. It then pushes translated text into the main form's menus, labels, combo items,
' grid headers and tab pages, into several other forms, and into controls on dynamically added tab
' pages. Each lookup goes through Localize, which falls back to the English default whenever
' translation is off, the key is missing, or the lookup throws. Because Localize reads the manager
' that SetCulture built, the culture must be set before any relabelling, and bLocalization gates
' all three routines.
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports System.Resources

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' Rebuilds every translatable caption for the culture name given, e.g. "fr" or "de-DE". It can
    ''' be called again at runtime to switch language, because each caption is overwritten rather
    ''' than appended to.
    ''' </summary>
    Public Sub Localisation(sCulture As String)
        ' When localisation is disabled, nothing is touched, so every control keeps its designer
        ' text.
        If bLocalization = False Then Exit Sub

        ' Must run before any Localize call below so lookups use the new culture's resource files.
        ' It sits above On Error Resume Next, so an invalid culture name raises its exception to
        ' the caller instead of being skipped.
        SetCulture(sCulture)
        ' Initialise the locale files and folders
        On Error Resume Next
        ' From here on, any failing statement is skipped and the next one runs. A missing combo
        ' item or tab page therefore leaves only that caption untranslated, and errors raised
        ' inside CheckFolders are ignored too.
        CheckFolders()

        'Menus
        ' Main menu and content submenus
        MnuFile.Text = Localize("mnuFile", "File")
        MnuFileNew.Text = Localize("mnuFileNew", "New")
        MnuFileOpen.Text = Localize("mnuFileOpen", "Open a Project...")
        MnuFileSave.Text = Localize("mnuFileSave", "Save the Project")
        MnuFileSaveAs.Text = Localize("mnuFileSaveAs", "Save the Project as...")
        MnuFileBuildRENTELIO.Text = Localize("mnuFileRENTELIO", "Create a RENTELIO file")
        MnuFileBuildZIP.Text = Localize("mnuFileZip", "Create a ZIP file")
        MnuFileImportRENTELIO.Text = Localize("mnuFileImport", "Import RENTELIO...")
        MnuFileSettings.Text = Localize("mnuFilePreferences", "Preferences")
        MnuFileExit.Text = Localize("mnuFileExit", "Quit")

        MnuContent.Text = Localize("mnuContent", "Content")
        MnuContentFile.Text = Localize("mnuContentFile", "Master Document")
        MnuContentFileAudio.Text = Localize("mnuContentFileAudio", "Audio")
        MnuContentFileTTS.Text = Localize("mnuContentFileTTS", "Text to Speech")
        MnuContentFileVideo.Text = Localize("mnuContentFileVideo", "Video")
        MnuContentInstructions.Text = Localize("mnuContentInstructions", "Instructions")
        ' Several menu items share a key with a button ("btnBookmarks", "btnDelete", ...), so one
        ' translation entry feeds more than one control.
        MnuContentBookmarks.Text = Localize("btnBookmarks", "Bookmarks")
        MnuContentImages.Text = Localize("btnImages", "Images")
        MnuContentSubtitles.Text = Localize("btnSubtitles", "Subtitles")
        MnuContentExercise.Text = Localize("mnuContentRENTELIO", "Content Exercise")
        ' Other menus
        MnuLanguage.Text = Localize("mnuLanguage", "Language")

        MnuSettings.Text = Localize("mnuSettings", "Settings")
        MnuSettingsProtectedRENTELIO.Text = Localize("mnuSettingsProtectedRENTELIO", "Allow protected RENTELIO")
        MnuSettingsDebugMode.Text = Localize("mnuSettingsDebug", "Debug Mode")
        MnuSettingsImportRENTELIO.Text = Localize("mnuSettingsImportRENTELIO", "RENTELIO files import")
        MnuSettingsChangeCopyright.Text = Localize("mnuSettingsCopyright", "Update Copyright")
        MnuSettingsCompactRENTELIO.Text = Localize("mnuSettingsScorm", "Full SCORM file")
        MnuSettingsProtectionCode.Text = Localize("mnuSettingsProtectionCode", "Protection code")
        MnuAbout.Text = Localize("mnuAbout", "About")

        'Context menus
        ' pop-up exercise menus
        PopRootExerciseAdd.Text = Localize("popRootExercise", "Add Exercise")
        PopExAddDescription.Text = Localize("popExAddDescription", "Add Description field")
        PopExAddTextArea.Text = Localize("popExAddTextarea", "Add Writing Assignment")
        PopExAddGapfill.Text = Localize("popExAddGapfill", "Add Gapfill")
        PopExAddQuestion.Text = Localize("popExAddQuestion", "Add Question")
        PopExAddMatches.Text = Localize("popExAddMatch", "Add Match")
        PopExAddChoices.Text = Localize("popExAddChoice", "Add Choice")
        PopExDelete.Text = Localize("btnDelete", "Delete")
        PopExDuplicate.Text = Localize("popExDuplicate", "Duplicate Exercise")
        ' pop-up activities menus
        PopActivityDelete.Text = Localize("btnDelete", "Delete")
        ' the 'None' pop-up menu for the MediaPanel
        popPanelHide.Text = Localize("popHide", "Hide")

        'FORMS
        ' Title colour for the About windows : Color.Red for Demo, Color.Black meaning full license

        ' About window
        With My.Forms.FrmAbout
            ' My.Forms returns the form's default instance and creates it if needed, so these
            ' captions are set even if the About window has never been shown.
            .Text = Localize("mnuAbout", "About")
            .LblUser.Text = Localize("lblUser", "User:")
            .LblToken.Text = Localize("lblCode", "Token:")
            .BtnLicense.Text = Localize("lblLicense", "License:")
            .BtnOpenLicenseFile.Text = Localize("mnuFile", "File")
            ' The licensee label is only replaced when it is red, which the comment above ties to
            ' the demo state. A licensed name shown in black is left as it is.
            If My.Forms.FrmAbout.LblLicensee.ForeColor = Color.Red Then
                .LblLicensee.Text = Localize("Demo3", "No license")
            End If
        End With

        ' Html Editor
        With My.Forms.FrmHtml
            .Text = Localize("frmHTML", "HTML Editor")
            .BtnOK.Text = Localize("btnOK", "OK")
            .BtnGap.Text = Localize("btnGap", "Create a Gap")
            .MnuChar.Text = Localize("mnuCharacters", "Characters")
            .MnuHeaders.Text = Localize("mnuTitres", "Headers")
            .MnuHighlight.Text = Localize("mnuHighlight", "Highlight")
            ' The number is appended after translation, so one "mnuHighlight" entry serves all
            ' five items, e.g. "Highlight" + " 3" gives "Highlight 3".
            .MnuHighlight1.Text = Localize("mnuHighlight", "Highlight") + " 1"
            .MnuHighlight2.Text = Localize("mnuHighlight", "Highlight") + " 2"
            .MnuHighlight3.Text = Localize("mnuHighlight", "Highlight") + " 3"
            .MnuHighlight4.Text = Localize("mnuHighlight", "Highlight") + " 4"
            .MnuHighlight5.Text = Localize("mnuHighlight", "Highlight") + " 5"
            .MnuTitle1.Text = Localize("mnuTitre", "Header") + " 1"
            .MnuTitle2.Text = Localize("mnuTitre", "Header") + " 2"
            .MnuTitle3.Text = Localize("mnuTitre", "Header") + " 3"
            .MnuTitle4.Text = Localize("mnuTitre", "Header") + " 4"
            .MnuTables.Text = Localize("mnuTables", "Tables")
            .MnuTableDefault.Text = Localize("mnuTableGrey", "Grey Table")
            .MnuTableBlue.Text = Localize("mnuTableBlue", "Blue Table")
            .MnuTableOrange.Text = Localize("mnuTableOrange", "Orange Table")
            .MnuTableRed.Text = Localize("mnuTableRed", "Red Table")
            .MnuTableGreen.Text = Localize("mnuTableGreen", "Green Table")
            .mnuCharBold.Text = Localize("mnuBold", "Bold")
            .mnuCharItalics.Text = Localize("mnuItalics", "Italics")
            .mnuCharUnderline.Text = Localize("mnuUnderline", "Underlined")
            .mnuCharSup.Text = Localize("mnuSup", "Superscript")
            .mnuCharSub.Text = Localize("mnuSub", "Subscript")
        End With

        ' Preferences
        With My.Forms.FrmPreferences
            .Text = Localize("frmPreferences", "Preferences")
            .BtnCancel.Text = Localize("btnCancel", "Cancel")
            .BtnSave.Text = Localize("btnSave", "Save")
            .BtnFont.Text = Localize("btnFont", "Font")
            .BtnFontColor.Text = Localize("btnColor", "Color")
            ' Item assignment replaces the entry at that index, so the combo must already hold at
            ' least three items. Their order (blue, green, red) is assumed to match whatever the
            ' selected index means elsewhere.
            .CmbGraphColours.Items(0) = Localize("colBlue", "Blue")
            .CmbGraphColours.Items(1) = Localize("colGreen", "Green")
            .CmbGraphColours.Items(2) = Localize("colRed", "Red")
            .LblColors.Text = Localize("lblColors", "Audio graph colours:")
            .LblExerciseCopyright.Text = Localize("lblCopyright", "Copyright:")
            .LblExerciseLanguage.Text = Localize("lblDefaultLanguage", "Exercises default language:")
            .LblSubtitleSample.Text = Localize("lblSubtitles", "Subtitles appearance")
            .LnkFolder.Text = Localize("lnkFolder", "RENTELIO Folder")
            .RTFSubtitleSample.Text = Localize("subSample", "Subtitles appearance preview...")
        End With

        ' Question choice
        With My.Forms.FrmQuestion
            .BtnCancel.Text = Localize("btnCancel", "Cancel")
            ' Only the Cancel button and checkbox of the question form are translated here. Its
            ' other controls keep their existing text.
            .ChkCorrect.Text = Localize("chkAnswerWrong", "This choice is 'Wrong'")
        End With

        'LOCALIZE THE LABELS
        ' Root tab (content panel):
        LblRootName.Text = Localize("lblRootName", "Lesson name:")
        LblRootDescription.Text = Localize("lblRootDescription", "Description:")
        LblRootNotes.Text = Localize("lblRootNotes", "Notes:")
        BtnRootValid.Text = Localize("btnRootValid", "OK")
        BtnRootHTML.Text = Localize("frmHTML", "HTML Editor")
        ' Exercise root panel:
        LblExTitle.Text = Localize("lblExerTitle", "Title:")
        LblExDescription.Text = Localize("lblRootDescription", "Description:")
        BtnExHTML.Text = Localize("frmHTML", "HTML Editor")
        BtnGapfillImport.Text = Localize("btnInstImport", "Import")
        LblExDuration.Text = Localize("lblExerDuration", "Exercise duration:")
        ' Calls the duration value-changed handler directly, with Nothing for both sender and
        ' event arguments, so that handler must not rely on either.
        Call NumExDuration_ValueChanged(Nothing, Nothing)
        LblExVoiceInsert.Text = Localize("lblExerVoiceInsert", "Voice Insert:")
        LblExSubtitles.Text = Localize("lblExerSubtitles", "Subtitles:")
        LblExBEgin.Text = Localize("lblExerBegin", "Start:")
        LblExEnd.Text = Localize("lblExerEnd", "End:")
        LblExBookmarks.Text = Localize("lblExerBookmarks", "Bookmarks:")
        LblExState.Text = Localize("lblExerStatus", "Recorder status:")
        BtnExOK.Text = Localize("btnRootValid", "OK")

        ' Exercise voice insert combo box:
        CmbExVoiceInsert.Items(0) = Localize("viStatus0", "0 - Disabled")
        CmbExVoiceInsert.Items(1) = Localize("viStatus1", "1 - Enabled")
        CmbExVoiceInsert.Items(2) = Localize("viStatus2", "2 - Not set")
        ' Exercise subtitles combo box:
        CmbExSubtitles.Items(0) = Localize("suStatus0", "0 - Allowed")
        CmbExSubtitles.Items(1) = Localize("suStatus1", "1 - Not allowed")
        CmbExSubtitles.Items(2) = Localize("suStatus2", "2 - Not set")
        ' Exercise start status combo box:
        CmbExStateBegin.Items(0) = Localize("reStatus0", "0 - No action")
        CmbExStateBegin.Items(1) = Localize("reStatus1", "1 - Play")
        CmbExStateBegin.Items(2) = Localize("reStatus2", "2 - Record")
        CmbExStateBegin.Items(3) = Localize("reStatus3", "3 - Stop")
        CmbExStateBegin.Items(4) = Localize("reStatus4", "4 - Pause")
        ' Exercise ending status combo box:
        CmbExStateEnd.Items(0) = CmbExStateBegin.Items(0)
        CmbExStateEnd.Items(1) = CmbExStateBegin.Items(1)
        CmbExStateEnd.Items(2) = CmbExStateBegin.Items(2)
        CmbExStateEnd.Items(3) = CmbExStateBegin.Items(3)
        CmbExStateEnd.Items(4) = CmbExStateBegin.Items(4)
        ' Activities tab headers
        TabActivities.TabPages(0).Text = Localize("actDescription", "Description field")
        TabActivities.TabPages(1).Text = Localize("actTextarea", "Writing Assignment")
        TabActivities.TabPages(2).Text = Localize("actGapfill", "Gapfill")
        TabActivities.TabPages(3).Text = Localize("actQuestions", "Questions & Answers")
        TabActivities.TabPages(4).Text = Localize("actMatches", "Matching Pairs")
        TabActivities.TabPages(5).Text = Localize("actChoices", "Multiple Choice")
        ' Description Activity:
        LblActDescription.Text = Localize("lblRootDescription", "Description:")
        BtnActDescHTML.Text = Localize("frmHTML", "HTML Editor")
        BtnActDescriptionOK.Text = Localize("btnRootValid", "OK")
        ' Writing assignment (textarea):
        LblActTextArea.Text = Localize("lblActTextarea", "Maximum words:")
        BtnActTextAreaOK.Text = Localize("btnRootValid", "OK")
        ' gapfill:
        LblActGapfill.Text = Localize("lblActGapfill", "Gapfill:")
        BtnGapfillHtml.Text = Localize("frmHTML", "HTML Editor")
        ChkCase.Text = Localize("chkCase", "Consider Lower/Upper case")
        BtnActGapfillOK.Text = Localize("btnRootValid", "OK")
        ' The data grid column header of the Q&A grid
        LblActQuestions.Text = Localize("lblActQuestions", "Questions / Answers:")
        ' Only the header text changes; the column order (question then answer) is assumed by the
        ' index used.
        GrdActQuestions.Columns(0).HeaderText = Localize("hdrQuestion1", "Question")
        GrdActQuestions.Columns(1).HeaderText = Localize("hdrQuestion2", "Answer")
        BtnActQuestionClear.Text = Localize("btnDelete", "Delete")
        BtnActQuestionEdit.Text = Localize("btnActEdit", "Edit")
        BtnActQuestionAdd.Text = Localize("btnActQuestionsAdd", "Add Question / Answer")
        BtnActQuestionOK.Text = Localize("btnValid", "Validate")
        ' The data grid column header of the matching pairs grid
        LblActMatches.Text = Localize("lblActMatches", "Matches:")
        GrdActMatches.Columns(0).HeaderText = Localize("hdrMatch1", "Element 1")
        GrdActMatches.Columns(1).HeaderText = Localize("hdrMatch2", "Element 2")
        BtnActMatchAdd.Text = Localize("btnActMatchAdd", "Add Match")
        BtnActMatchClear.Text = Localize("btnDelete", "Delete")
        BtnActMatchEdit.Text = Localize("btnActEdit", "Edit")
        BtnActMatchesOK.Text = Localize("btnValid", "Validate")
        ' The data grid column header of the multiple choice grid
        LblActChoices.Text = Localize("lblActChoices", "Choices:")
        GrdActChoices.Columns(0).HeaderText = Localize("hdrChoicesL", "Choices")
        GrdActChoices.Columns(1).HeaderText = Localize("hdrChoicesR", "Correct?")
        BtnActChoiceAdd.Text = Localize("btnActChoicesAdd", "Add a Choice")
        BtnActChoiceEdit.Text = Localize("btnActEdit", "Edit")
        BtnActChoiceClear.Text = Localize("btnDelete", "Delete")
        BtnActChoicesOK.Text = Localize("btnValid", "Validate")

        ' ************
        ' Media Panel   
        ' ************
        Select Case TypeOfMedia
            Case MediaType.Audio
                BtnPanelMedia.Text = Localize("btnPanelAudio", "Audio")
            Case MediaType.Video
                BtnPanelMedia.Text = Localize("btnPanelVideo", "Video")
        End Select
        ' The audio, video and TTS play/stop buttons all reuse the "btnTTSPlay" and "btnTTSStop"
        ' keys.
        BtnAudioPlay.Text = Localize("btnTTSPlay", "Play")
        BtnAudioStop.Text = Localize("btnTTSStop", "Stop")

        ' Audio & Video
        ChkExtraTime.Text = Localize("chkExtraTime", "Extra Time")
        BtnVideoPlay.Text = Localize("btnTTSPlay", "Play")
        BtnVideoStop.Text = Localize("btnTTSStop", "Stop")
        LblMediaFilename.Text = Localize("lblMediaFile", "File:")

        ' TTS
        BtnPanelTTS.Text = Localize("btnPanelVoice", "TTS")
        BtnStopTTS.Text = Localize("btnTTSStop", "Stop")
        BtnPlayTTS.Text = Localize("btnTTSPlay", "Play")
        BtnRecordTTS.Text = Localize("btnTTSCreate", "Create")
        ' Item 0 is the catch-all culture entry. The guard skips it when the list has not been
        ' filled yet, instead of indexing an empty collection.
        If CmbCultures.Items.Count > 0 Then
            CmbCultures.Items(0) = Localize("txtCultures", "All cultures")
        End If
        LblTTSFast.Text = Localize("lblFast", "Fast")
        LblTTSNormal.Text = Localize("lblStd", "Normal")
        LblTTSSlow.Text = Localize("lblSlow", "Slow")
        ' get the voice characteristics (gender, dialect... according to the name selected)
        Call UpdateVoiceInfos(sSelectedTTSVoice)

        ' bookmarks / marque-pages
        BtnPanelBookmarks.Text = Localize("btnBookmarks", "Bookmarks")
        ' The last page is the "+ Add" tab. The loop below stops at Count - 2 to exclude it, e.g.
        ' with 4 pages it visits pages 0 to 2; with only the Add page it does not run.
        TabBookmarks.TabPages(TabBookmarks.TabPages.Count - 1).Text = Localize("tabAdd", "+ Add")
        For t = 0 To TabBookmarks.TabPages.Count - 2
            For c = 0 To TabBookmarks.TabPages(t).Controls.Count - 1
                Dim ctrlBkmk = TabBookmarks.TabPages(t).Controls(c)
                ' Each bookmark page is expected to hold an XTabBookmark plus a plain Button;
                ' other control types on the page are ignored.
                If TypeOf ctrlBkmk Is XTabBookmark Then
                    CType(ctrlBkmk, XTabBookmark).LblBookmarkPos.Text =
                        Localize("posBookmark", "Position (mn:sec.ms)")
                    CType(ctrlBkmk, XTabBookmark).LblBookmarkName.Text =
                        Localize("filBookmark", "Bookmark name...")
                    ' Invalidate after the label changes forces the control to repaint with the
                    ' new text.
                    CType(ctrlBkmk, XTabBookmark).TxtBookmarkName.Focus()
                    ctrlBkmk.Invalidate()
                ElseIf TypeOf ctrlBkmk Is Button Then
                    ctrlBkmk.Text = Localize("btnDelete", "Delete")
                End If
            Next
        Next

        ' SUBTITLES / Sous-titres
        BtnPanelSubtitles.Text = Localize("btnSubtitles", "Subtitles")
        ChkAutoSubtitle.Text = Localize("chkAutoSubs", "Auto ending")
        ' Same layout as the bookmarks: the final page is the Add tab and is relabelled separately
        ' from the loop.
        TabSubtitles.TabPages(TabSubtitles.TabPages.Count - 1).Text = Localize("tabAdd", "+ Add")
        For t = 0 To TabSubtitles.TabPages.Count - 2
            For c = 0 To TabSubtitles.TabPages(t).Controls.Count - 1
                Dim ctrlSubs = TabSubtitles.TabPages(t).Controls(c)
                If TypeOf ctrlSubs Is XTabSubtitle Then
                    CType(ctrlSubs, XTabSubtitle).LblSubtitle.Text = Localize("lblSubtitle", "Subtitle:")
                    ' Subtitle and image timing labels share the "posSubOn"/"posSubOff" keys, so
                    ' one translation serves both panels.
                    CType(ctrlSubs, XTabSubtitle).LblSubtitleShow.Text = Localize("posSubOn", "Appears at (mn:sec.ms)")
                    CType(ctrlSubs, XTabSubtitle).LblSubtitleHide.Text = Localize("posSubOff", "Disappears at (mn:sec.ms)")
                    CType(ctrlSubs, XTabSubtitle).TxtSubtitle.Focus()
                    ctrlSubs.Invalidate()
                ElseIf TypeOf ctrlSubs Is Button Then
                    ctrlSubs.Text = Localize("btnDelete", "Delete")
                End If
            Next
        Next

        ' Images
        BtnPanelImages.Text = Localize("btnImages", "Images")
        ' Same scan as above over the image pages, again skipping the trailing Add tab.
        TabImages.TabPages(TabImages.TabPages.Count - 1).Text = Localize("tabAdd", "+ Add")
        For t = 0 To TabImages.TabPages.Count - 2
            For c = 0 To TabImages.TabPages(t).Controls.Count - 1
                Dim ctrlImgs = TabImages.TabPages(t).Controls(c)
                If TypeOf ctrlImgs Is XTabImage Then
                    CType(ctrlImgs, XTabImage).LblImageShow.Text = Localize("posSubOn", "Appears at (mn:sec.ms)")
                    CType(ctrlImgs, XTabImage).LblImageHide.Text = Localize("posSubOff", "Disappears at (mn:sec.ms)")
                    CType(ctrlImgs, XTabImage).BtnImageSelect.Text = Localize("btnImageSelect", "Select")
                    CType(ctrlImgs, XTabImage).BtnImageClear.Text = Localize("btnImageClear", "Clear")
                    CType(ctrlImgs, XTabImage).BtnImageSelect.Focus()
                    ctrlImgs.Invalidate()
                ElseIf TypeOf ctrlImgs Is Button Then
                    ctrlImgs.Text = Localize("btnDelete", "Delete")
                End If
            Next
        Next

        ' Instructions
        BtnPanelInstructions.Text = Localize("btnInstructions", "Instructions")
        ' "btnInstImport" is also used for the gapfill import button, so both share one
        ' translation.
        BtnRtfImport.Text = Localize("btnInstImport", "Import")
        BtnRtfSaveAs.Text = Localize("btnInstSave", "Save")
        BtnRtfOK.Text = Localize("btnOK", "OK")
        ChkInstClose.Text = Localize("chkInstClose", "Allow the window to be closed")

        ' Content slide
        BtnPanelContent.Text = Localize("mnuContent", "Content")
    End Sub

    ''' <summary>
    ''' Applies the culture to the current thread and points the shared resource manager at the
    ''' locale folder for it.
    ''' </summary>
    Private Sub SetCulture(sCulture As String)
        ' Same gate as Localisation, so the manager is never created while localisation is
        ' disabled.
        If bLocalization = False Then Exit Sub

        ' CultureInfo throws for an unrecognised name, and nothing in this method catches it.
        Dim TheCulture = New CultureInfo(sCulture)
        ' set the culture
        Thread.CurrentThread.CurrentCulture = TheCulture
        ' CurrentUICulture decides which resource file GetString reads. CurrentCulture affects
        ' number and date formatting on this thread.
        Thread.CurrentThread.CurrentUICulture = TheCulture
        ' File-based resources are read from the "locale" folder next to the executable. They are
        ' looked up by culture with parent fallback, so a regional file can rely on its
        ' neutral-language file. The previous manager lets go of the files it has open.
        _resourceManager?.ReleaseAllResources()
        ' With Nothing as the set type, the default ResourceSet reads
        ' "<csResourceName>.<culture>.resources" files. For "fr-CA" it tries fr-CA, then fr, then
        ' the neutral file.
        _resourceManager = ResourceManager.CreateFileBasedResourceManager(csResourceName, Path.Combine(Application.StartupPath, "locale"), Nothing)
    End Sub

    ' Gets the local translation
    ' sKey is the resource key of the text
    ' sDefault is the English default text, used when no translation is found
    Public Function Localize(sKey As String, sDefault As String) As String
        ' Starting from the default means every failure path below returns the English text.
        Dim Result As String = sDefault
        Try
            ' AndAlso stops before touching the manager when localisation is off. If SetCulture
            ' never ran, the manager is Nothing and the resulting exception is caught below.
            ' GetString is called twice: once to test for a value and once to read it.
            If bLocalization = True AndAlso _resourceManager.GetString(sKey) IsNot Nothing Then
                ' Example: Localize("btnOK", "OK") returns the culture's "btnOK" value if one is
                ' present; if the key is absent, GetString gives Nothing and "OK" is kept.
                Result = _resourceManager.GetString(sKey)
            End If
        Catch ex As Exception
        End Try
        ' Any exception is swallowed, e.g. a missing neutral resource file or a value stored under
        ' the key that is not a string, and sDefault is returned.
        Return Result
    End Function

    ''' <summary>
    ''' Standard form disposal: components are released only when disposing is True, which is the
    ''' path taken from Dispose() rather than from finalisation.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The Finally block ensures the base Form is disposed even if releasing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
