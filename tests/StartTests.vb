Imports Microsoft.Win32

''' <summary>Jobs 1 and 8: the start, where the window opens in demo mode with its languages,
''' voices and settings, and File > Quit.</summary>
Public Class StartTests

    <Fact>
    Public Sub TheWindowStartsInDemoWithEnglishAndTheVoicesListed()
        Ui.Run(
            Sub()
                ' At the first start, with no licence, the window is in demo mode and About shows
                ' "No license".
                Dim f As FrmMain = Ui.Main
                Assert.True(f.bDemoMode)
                Assert.Equal("No license", Study_RENTELIO_Editor.My.MyProject.Forms.FrmAbout.LblLicensee.Text)
                Assert.Contains("en", f.MnuLanguage.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Name))
                Assert.Equal("English", f.MnuLanguage.DropDownItems("en").Text)
                Assert.True(f.CmbTTS.Items.Count > 0)
                ' Colours are loaded at start, so the background colour is set.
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
                    ' Resets the three values even if an assertion fails, so later windows start
                    ' from them.
                    Registry.SetValue(FrmMain.csRoot, "Copyright", "")
                    Registry.SetValue(FrmMain.csRoot, "Debug", "0")
                    Registry.SetValue(FrmMain.csRoot, "RENTELIO Import", "0")
                End Try
            End Sub)
    End Sub
    <Fact>
    Public Sub QuitEndsTheProgram()
        ' Started with an empty project, the window is titled after it, and so told apart from the
        ' tests' own (Mono's windows carry no process id).
        Dim sProject As String = Path.Combine(TestMedia.Folder, "quitting.smp")
        File.Delete(sProject)
        ' Creating and closing a zip archive makes an empty project file to start with.
        System.IO.Compression.ZipFile.Open(sProject, System.IO.Compression.ZipArchiveMode.Create).Dispose()
        ' HOME points to a new folder, so files the child process keeps under its home go to the
        ' test folder.
        Dim psiStart As New ProcessStartInfo("mono", "StudyRENTELIOEditor.exe " & sProject) With {.UseShellExecute = False}
        psiStart.EnvironmentVariables("HOME") = Directory.CreateDirectory(Path.Combine(TestMedia.Folder, "quit")).FullName
        Using pStart As Process = Process.Start(psiStart)
            ' Once shown, the window takes File > Quit's shortcut, Alt+F4.
            Using pKey As Process = Process.Start("timeout", "60 xdotool search --sync --onlyvisible --name ""^Study RENTELIO Editor - quitting$"" windowfocus --sync key --window %1 alt+F4")
                ' timeout bounds xdotool at 60 seconds if the window never appears.
                pKey.WaitForExit()
            End Using
            ' The child process must exit within 30 seconds with exit code 0 after Alt+F4.
            Assert.True(pStart.WaitForExit(30000))
            Assert.Equal(0, pStart.ExitCode)
        End Using
    End Sub
End Class
