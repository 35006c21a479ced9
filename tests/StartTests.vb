Imports Microsoft.Win32

''' <summary>Job 1, the start: the window opens in demo mode, with its languages, voices and settings.</summary>
Public Class StartTests

    <Fact>
    Public Sub TheWindowStartsInDemoWithEnglishAndTheVoicesListed()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Assert.True(f.bDemoMode)
                Assert.Equal("No license", Study_RENTELIO_Editor.My.MyProject.Forms.FrmAbout.LblLicensee.Text)
                Assert.Contains("en", f.MnuLanguage.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Name))
                Assert.Equal("English", f.MnuLanguage.DropDownItems("en").Text)
                Assert.True(f.CmbTTS.Items.Count > 0)
                Assert.NotEqual(Color.Empty, f.cBackColour)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReadRegistryRestoresAStoredSettingAndRefusesAnUnlicensedOne()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                Registry.SetValue(FrmMain.csRoot, "Copyright", "(c) Test School")
                Registry.SetValue(FrmMain.csRoot, "Debug", "1")
                Registry.SetValue(FrmMain.csRoot, "RENTELIO Import", "1")
                Try
                    f.ReadRegistry()
                    Assert.Equal("(c) Test School", Study_RENTELIO_Editor.My.MyProject.Forms.FrmPreferences.TxtExerciseCopyright.Text)
                    Assert.False(f.bDebugMode)
                    Assert.False(f.MnuSettingsDebugMode.Enabled)
                    Assert.False(f.MnuFileImportRENTELIO.Available)
                Finally
                    Registry.SetValue(FrmMain.csRoot, "Copyright", "")
                    Registry.SetValue(FrmMain.csRoot, "Debug", "0")
                    Registry.SetValue(FrmMain.csRoot, "RENTELIO Import", "0")
                End Try
            End Sub)
    End Sub
End Class
