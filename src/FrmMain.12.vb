Imports System.Globalization
Imports System.IO
Imports System.Speech
Imports System.Speech.Synthesis
Imports Microsoft.Win32
Imports NAudio.Wave

Partial Public Class FrmMain
    Inherits Form

#Region "Declaration"

#End Region

    Private Function BuildExerciseContent() As String
        Throw New NotImplementedException()
    End Function

    Private Function BuildMfxFile() As String
        Throw New NotImplementedException()
    End Function

    Private Function BuildXmlManifest(sName As String) As String
        Throw New NotImplementedException()
    End Function

    Private Function CheckMfxProtection(sMfxFile As String) As Boolean
        Throw New NotImplementedException()
    End Function

    Private Function ConvertAudacityToTimeSpan(sTime As String) As TimeSpan
        Throw New NotImplementedException()
    End Function

    Private Function ConvertSRTToTimeSpan(sTime As String) As TimeSpan
        Throw New NotImplementedException()
    End Function

    Private Function ConvertTimeSpanToSRT(tShow As TimeSpan, tHide As TimeSpan) As String
        Throw New NotImplementedException()
    End Function

    Private Function CopyImageFromField(sText As String, sFolder As String) As List(Of String)
        Throw New NotImplementedException()
    End Function

    Private Function CreateTempFolder(sBaseFolder As String) As String
        Throw New NotImplementedException()
    End Function

    Private Function ExtractMfxFilenameFromXmlManifest(sManifest As String) As String
        Throw New NotImplementedException()
    End Function

    Private Function GetAudioDuration(sAudioFile As String) As TimeSpan
        Throw New NotImplementedException()
    End Function

    Public Function GetXposFromTime(tTime As TimeSpan) As Integer
        Throw New NotImplementedException()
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

    Private Sub RemoveBookmarks()
        Throw New NotImplementedException()
    End Sub

    Private Sub RemoveSubtitles()
        Throw New NotImplementedException()
    End Sub

    Private Sub ResetDatas()
        Throw New NotImplementedException()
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

    Private Sub SaveFileSMP()
        Throw New NotImplementedException()
    End Sub

    Private Sub SaveFileZip(sJson As String)
        Throw New NotImplementedException()
    End Sub

    Private Sub ScanGapsInText()
        Throw New NotImplementedException()
    End Sub

    ''' <summary>
    ''' Lists under the Language menu the translations found in the locale folder: the neutral file
    ''' is English, and each culture file (StudyRENTELIOEditor.fr.resources) adds its culture.
    ''' </summary>
    Private Sub ScanLocaleFiles()
        MnuLanguage.DropDownItems.Clear()
        Dim sLocaleFolder As String = Path.Combine(Application.StartupPath, "locale")
        If Not Directory.Exists(sLocaleFolder) Then Exit Sub
        For Each sFile As String In Directory.GetFiles(sLocaleFolder, csResourceName & "*.resources").OrderBy(Function(f) f)
            Dim sCulture As String = Path.GetFileNameWithoutExtension(Path.GetFileName(sFile).Substring(csResourceName.Length))
            sCulture = If(sCulture = "", "en", sCulture.TrimStart("."c))
            Try
                Dim mnuItem As New ToolStripMenuItem(CultureInfo.GetCultureInfo(sCulture).NativeName) With {.Name = sCulture}
                AddHandler mnuItem.Click, AddressOf MnuLanguage_Click
                MnuLanguage.DropDownItems.Add(mnuItem)
            Catch ex As CultureNotFoundException
            End Try
        Next
    End Sub

    Private Sub SkinFormQuestion(sKind As String)
        Throw New NotImplementedException()
    End Sub

    Private Sub UpdateGraphField()
        Throw New NotImplementedException()
    End Sub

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

End Class
