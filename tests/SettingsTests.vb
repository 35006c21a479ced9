Imports System.Resources
Imports Microsoft.Win32

''' <summary>Jobs 7, 19, 20 and 21: Preferences, the Language and Settings menus, About and the
''' licence, and the voice chosen in job 11. A "next start" is a new default instance of the window,
''' loaded as at a start.</summary>
Public Class SettingsTests

    ''' <summary>
    ''' Disposes the old window's audio reader, then clears the default instances of the main,
    ''' Preferences and About forms. The next read of a My.Forms property then builds a new
    ''' instance, so the window returned here loads as at a start. Preferences and About are cleared
    ''' too, so the new window does not reuse forms that the old one filled.
    ''' </summary>
    Private Shared Function Restart() As FrmMain
        ' The program that ends lets go of its master track, as its process does.
        Ui.Main.auReader?.Dispose()
        Study_RENTELIO_Editor.My.MyProject.Forms.FrmMain = Nothing
        Study_RENTELIO_Editor.My.MyProject.Forms.FrmPreferences = Nothing
        Study_RENTELIO_Editor.My.MyProject.Forms.FrmAbout = Nothing
        Return Ui.Main
    End Function

    ''' <summary>
    ''' Reads the default instance each time it is used, so after Restart it gives the Preferences
    ''' form that belongs to the new window.
    ''' </summary>
    Private Shared ReadOnly Property Preferences As FrmPreferences
        Get
            Return Study_RENTELIO_Editor.My.MyProject.Forms.FrmPreferences
        End Get
    End Property

    <Fact>
    Public Sub PreferencesAreSavedRestoredAndReachTheWaveform()
        Dim sPicture As String = TestMedia.Png("logo.png", 8, 8)
        Dim bKeptOpen As Boolean
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Registry.SetValue(FrmMain.csRoot, "Copyright", "(c) Before")
                Ui.Answer(Sub(d As Form)
                              Dim fp As FrmPreferences = CType(d, FrmPreferences)
                              Assert.Equal("(c) Before", fp.TxtExerciseCopyright.Text)
                              fp.TxtExerciseCopyright.Text = "(c) Cancelled"
                              fp.BtnCancel.PerformClick()
                          End Sub)
                f.MnuFileSettings.PerformClick()
                Assert.Equal("(c) Before", Registry.GetValue(FrmMain.csRoot, "Copyright", ""))

                Ui.Answer(Sub(d As Form)
                              Dim fp As FrmPreferences = CType(d, FrmPreferences)
                              ' The trailing space and the caret at the end decide where the
                              ' picture's tag goes: the stored text becomes "(c) School " followed
                              ' directly by the img tag.
                              fp.TxtExerciseCopyright.Text = "(c) School "
                              fp.TxtExerciseCopyright.SelectionStart = fp.TxtExerciseCopyright.TextLength
                              Ui.Answer(sPicture)
                              fp.BtnImageCopyright.PerformClick()
                              fp.CmbExerciseLanguage.Text = "fr-FR"
                              fp.RTFSubtitleSample.Font = New Font("Liberation Serif", 15.0F)
                              fp.RTFSubtitleSample.ForeColor = Color.Gold
                              fp.CmbGraphColours.SelectedIndex = 2
                              ' Restore is expected to empty the folder box before the two saves
                              ' below.
                              fp.Btnrestore.PerformClick()
                              Assert.Equal("", fp.TxtFolder.Text)
                              ' With a folder that does not exist, Save must leave the dialog
                              ' visible. That state is kept in bKeptOpen and checked after the
                              ' dialog has closed, and the second Save then uses a real folder.
                              fp.TxtFolder.Text = Path.Combine(TestMedia.Folder, "no such folder")
                              fp.BtnSave.PerformClick()
                              bKeptOpen = fp.Visible
                              fp.TxtFolder.Text = TestMedia.Folder
                              fp.BtnSave.PerformClick()
                          End Sub)
                f.MnuFileSettings.PerformClick()
                Assert.True(bKeptOpen)
                ' The tag uses the relative path images/logo.png, not the temporary path the
                ' picture came from.
                Assert.Equal("(c) School <img src=""images/logo.png"">", Registry.GetValue(FrmMain.csRoot, "Copyright", ""))
                Assert.True(File.Exists(Path.Combine(f.sMyRentelioFolder, "images", "logo.png")))
                Assert.Equal("fr-FR", Registry.GetValue(FrmMain.csRoot, "Culture", ""))
                ' Reload reads the persisted values again, so the assertion checks what Save wrote
                ' rather than what is still in memory.
                Dim oSettings As Study_RENTELIO_Editor.My.MySettings = Study_RENTELIO_Editor.My.MySettings.Default
                oSettings.Reload()
                ' Font name and size, colour as an ARGB number, folder and graph colour index are
                ' compared as strings in one array, so one failure shows all five values.
                Assert.Equal({"Liberation Serif", "15", Color.Gold.ToArgb().ToString(), TestMedia.Folder, "2"},
                             {oSettings.SubtitlesFont.Name, oSettings.SubtitlesFont.Size.ToString(), oSettings.SubtitlesColor.ToArgb().ToString(), oSettings.RENTELIO_Folder, oSettings.GraphColor.ToString()})

                ' In the new window, graph colour choice 2 is expected to load as a Maroon
                ' foreground on MistyRose, and the language and folder come back from storage.
                f = Restart()
                Assert.Equal(Color.Maroon, f.cForeColour)
                Assert.Equal(Color.MistyRose, f.cBackColour)
                Assert.Equal("fr-FR", Preferences.CmbExerciseLanguage.Text)
                ' Opening a 4-second WAV draws the waveform into the private field bmp. One
                ' sampled pixel must be in the foreground colour and the other in the background
                ' colour.
                MediaTests.OpenTrack(f, f.MnuContentFileAudio, TestMedia.Wav("colours.wav", 4))
                Dim bmp As Bitmap = Ui.Field(f, "bmp")
                Assert.Equal(Color.Maroon.ToArgb(), bmp.GetPixel(45, 130).ToArgb())
                Assert.Equal(Color.MistyRose.ToArgb(), bmp.GetPixel(45, 81).ToArgb())
                Assert.Equal(TestMedia.Folder, f.sRentelioFolder)

                Preferences.CmbGraphColours.SelectedIndex = 0
                Preferences.TxtExerciseCopyright.Text = ""
                Registry.SetValue(FrmMain.csRoot, "Copyright", "")
                oSettings.GraphColor = 0
                oSettings.RENTELIO_Folder = ""
                oSettings.Save()
            End Sub)
    End Sub

    <Fact>
    Public Sub SettingsItemsAreStoredAndRestoredWhereTheLicenceGrantsThem()
        Ui.Run(
            Sub()
                ' A new window with no licence options must show all six Settings items disabled.
                Dim f As FrmMain = Restart()
                Dim aItems As ToolStripMenuItem() = {f.MnuSettingsDebugMode, f.MnuSettingsImportRENTELIO, f.MnuSettingsProtectedRENTELIO, f.MnuSettingsChangeCopyright, f.MnuSettingsCompactRENTELIO, f.MnuSettingsProtectionCode}
                Assert.All(aItems, Sub(mnu) Assert.False(mnu.Enabled))
                ' Behind the licence: the options that CheckLocaleLicense grants to a licence.
                For Each sOption As String In {"bOptionDebugMode", "bOptionImportRENTELIO", "bOptionHiddenRENTELIO", "bOptionCopyright", "bOptionCompactRENTELIO", "bOptionProtectionCode"}
                    ' Sets the public field by name through reflection. If a field is renamed,
                    ' GetField returns Nothing and SetValue throws.
                    f.GetType().GetField(sOption).SetValue(f, True)
                Next
                ' ReadRegistry is expected to enable each item whose option is now set.
                f.ReadRegistry()
                Assert.All(aItems, Sub(mnu) Assert.True(mnu.Enabled))
                ' Only the first five items toggle on a plain click; the protection code item asks
                ' for a code and is tested separately below.
                For Each mnu As ToolStripMenuItem In aItems.Take(5)
                    mnu.PerformClick()
                Next
                Assert.True(f.bDebugMode And f.MnuFileImportRENTELIO.Available)
                ' Unchecking directly writes nothing, so the following ReadRegistry must check the
                ' items again from their stored values and turn debug mode and the import item
                ' back on.
                f.MnuSettingsDebugMode.Checked = False
                f.MnuSettingsImportRENTELIO.Checked = False
                f.ReadRegistry()
                Assert.All(aItems.Take(5), Sub(mnu) Assert.True(mnu.Checked))
                Assert.True(f.bDebugMode And f.MnuFileImportRENTELIO.Available)
                ' A second click turns each of the five off. After ReadRegistry all stay unchecked
                ' and debug mode and the import item stay off.
                For Each mnu As ToolStripMenuItem In aItems.Take(5)
                    mnu.PerformClick()
                Next
                f.ReadRegistry()
                Assert.All(aItems.Take(5), Sub(mnu) Assert.False(mnu.Checked))
                Assert.False(f.bDebugMode Or f.MnuFileImportRENTELIO.Available)

                ' An eight-character code is accepted: the item becomes checked and shows the code
                ' upper-cased in brackets.
                Ui.Answer("1a2b3c4d")
                f.MnuSettingsProtectionCode.PerformClick()
                Assert.True(f.MnuSettingsProtectionCode.Checked)
                Assert.Equal("Protection code [1A2B3C4D]", f.MnuSettingsProtectionCode.Text)
                ' Clicking the checked item unchecks it. Then a code one character short, and a
                ' code with a letter outside 0-9 and a-f, are each refused and leave the plain
                ' caption.
                f.MnuSettingsProtectionCode.PerformClick()
                Assert.False(f.MnuSettingsProtectionCode.Checked)
                For Each sWrong As String In {"1a2b3c4", "1a2b3c4g"}
                    Ui.Answer(sWrong)
                    f.MnuSettingsProtectionCode.PerformClick()
                    Assert.False(f.MnuSettingsProtectionCode.Checked)
                    Assert.Equal("Protection code", f.MnuSettingsProtectionCode.Text)
                Next
                ' Ends with a new window, so the options forced on above do not carry into later
                ' tests.
                Restart()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheChosenVoiceIsRestoredAtTheNextStart()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' A new project with the speech panel open fills CmbTTS with the voices.
                f.MnuFileNew.PerformClick()
                f.MnuContentFileTTS.PerformClick()
                ' The last voice in the list is chosen; after the restart it must be in the combo
                ' box, the field and the registry.
                Dim sVoice As String = f.CmbTTS.Items(f.CmbTTS.Items.Count - 1)
                f.CmbTTS.SelectedItem = sVoice
                f = Restart()
                Assert.Equal(sVoice, f.CmbTTS.Text)
                Assert.Equal(sVoice, f.sSelectedTTSVoice)
                Assert.Equal(sVoice, Registry.GetValue(FrmMain.csRoot, "TTS voice", ""))
            End Sub)
    End Sub

    <Fact>
    Public Sub ATranslationIsListedChosenRestoredAndLeft()
        ' The resource file is written beside the executable under locale before Restart, so the
        ' new window finds it. Leaving the Using block writes the file out.
        Dim sFrench As String = Path.Combine(Application.StartupPath, "locale", "StudyRENTELIOEditor.fr.resources")
        Using rwFrench As New ResourceWriter(sFrench)
            rwFrench.AddResource("mnuFile", "Fichier")
            rwFrench.AddResource("mnuContent", "Contenu")
            rwFrench.AddResource("mnuLanguage", "Langue")
        End Using
        Try
            Ui.Run(
                Sub()
                    Dim f As FrmMain = Restart()
                    ' Language items are named by culture code and listed English first, then the
                    ' French file found on disk.
                    Assert.Equal({"en", "fr"}, f.MnuLanguage.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Name).ToArray())
                    Assert.Equal("français", f.MnuLanguage.DropDownItems("fr").Text)
                    f.MnuLanguage.DropDownItems("fr").PerformClick()
                    ' Keys missing from the French file keep their English text, as Settings does
                    ' here.
                    Assert.Equal({"Fichier", "Contenu", "Langue", "Settings"}, {f.MnuFile.Text, f.MnuContent.Text, f.MnuLanguage.Text, f.MnuSettings.Text})
                    ' A restart shows that the choice persisted: French captions and a checked
                    ' French item.
                    f = Restart()
                    Assert.Equal("Fichier", f.MnuFile.Text)
                    Assert.True(CType(f.MnuLanguage.DropDownItems("fr"), ToolStripMenuItem).Checked)
                    ' Choosing English puts the English captions back and unchecks French.
                    f.MnuLanguage.DropDownItems("en").PerformClick()
                    Assert.Equal("File", f.MnuFile.Text)
                    Assert.False(CType(f.MnuLanguage.DropDownItems("fr"), ToolStripMenuItem).Checked)
                End Sub)
        Finally
            ' Deletes the file and restarts, so later windows list English only.
            File.Delete(sFrench)
            Ui.Run(Sub() Restart())
        End Try
    End Sub

    <Fact>
    Public Sub AWrongLicenceIsInstalledButLeavesTheDemo()
        ' The installed licence file, deleted in Finally, so its presence here cannot carry into
        ' other tests.
        Dim sLicence As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "zallevel", "Study RENTELIO Editor", "StudyRENTELIOEditor.lic")
        Dim sTxt As String = Path.Combine(TestMedia.Folder, "licence.txt")
        ' A plain text licence with a User line and a Code line.
        File.WriteAllLines(sTxt, {"User=Test School", "Code=ABCDE-FGHIJ-KLMNO-PQRST-UVWXY"})
        Dim sLic As String = Path.Combine(TestMedia.Folder, "licence.lic")
        ' The same kind of licence as a .lic file, with each line passed through
        ' CryptUtilities.AES_Encrypt.
        File.WriteAllLines(sLic, {CryptUtilities.AES_Encrypt("User=Other School", ""), CryptUtilities.AES_Encrypt("Code=AAAA-BBBB", "")})
        Try
            Ui.Run(
                Sub()
                    Dim f As FrmMain = Ui.Main
                    Dim fa As FrmAbout = Study_RENTELIO_Editor.My.MyProject.Forms.FrmAbout
                    Dim aStates As New List(Of String)
                    ' Runs while About is open and records a state after each step, so the whole
                    ' sequence is compared at once.
                    Ui.Answer(Sub(d As Form)
                                  aStates.Add(fa.LblLicensee.Text & "|" & fa.BtnLicense.Visible)
                                  ' The first click shows the entry boxes; the second installs the
                                  ' typed licence. The file is written, but the label stays "No
                                  ' license" because the token is wrong.
                                  fa.BtnLicense.PerformClick()
                                  fa.TxtUser.Text = "Test School"
                                  fa.TxtToken.Text = "WRONG-TOKEN"
                                  Ui.Answer("OK")
                                  fa.BtnLicense.PerformClick()
                                  aStates.Add(fa.LblLicensee.Text & "|" & File.Exists(sLicence))
                                  ' Each file is loaded into the user and token boxes and then
                                  ' installed. Neither file changes the licensee label.
                                  For Each sFile As String In {sTxt, sLic}
                                      fa.BtnLicense.PerformClick()
                                      Ui.Answer(sFile)
                                      fa.BtnOpenLicenseFile.PerformClick()
                                      aStates.Add(fa.TxtUser.Text & "|" & fa.TxtToken.Text)
                                      Ui.Answer("OK")
                                      fa.BtnLicense.PerformClick()
                                      aStates.Add(fa.LblLicensee.Text)
                                  Next
                                  fa.BtnOK.PerformClick()
                              End Sub)
                    f.MnuAbout.PerformClick()
                    ' Six states, in order: the start, the typed wrong licence, then the text
                    ' file's and the .lic file's fields, each followed by the label after
                    ' installing.
                    Assert.Equal({"No license|True", "No license|True", "Test School|ABCDE-FGHIJ-KLMNO-PQRST-UVWXY", "No license", "Other School|AAAA-BBBB", "No license"}, aStates.ToArray())
                    ' Each of the three installs reports success, yet demo mode stays on, and
                    ' debug mode and building stay disabled.
                    Assert.Equal(3, Ui.Messages.Where(Function(s) s = "License installation done.").Count())
                    Assert.True(f.bDemoMode)
                    Assert.False(f.MnuSettingsDebugMode.Enabled)
                    Assert.False(f.MnuFileBuildRENTELIO.Enabled)
                End Sub)
        Finally
            File.Delete(sLicence)
        End Try
    End Sub
End Class
