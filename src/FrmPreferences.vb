Public Class FrmPreferences
    Private Sub FrmPreferences_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            TxtExerciseCopyright.Text = CStr(Microsoft.Win32.Registry.GetValue(FrmMain.csRoot, "Copyright", Nothing))
            CmbExerciseLanguage.Text = CStr(Microsoft.Win32.Registry.GetValue(FrmMain.csRoot, "Culture", Nothing))

            'adapt the font sample to the settings
            My.Settings.Reload()
            RTFSubtitleSample.Font = My.Settings.SubtitlesFont
            RTFSubtitleSample.ForeColor = My.Settings.SubtitlesColor
            TxtFolder.Text = My.Settings.RENTELIO_Folder
            CmbGraphColours.SelectedIndex = My.Settings.GraphColor
            ' A stored index of -1 leaves nothing selected, so the first scheme is forced, which
            ' also fills the colour boxes through SelectedIndexChanged.
            If CmbGraphColours.SelectedIndex = -1 Then CmbGraphColours.SelectedIndex = 0
        Catch ex As Exception
            ' The form still opens, showing whatever was loaded before the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FrmPreferences_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        TxtExerciseCopyright.SelectionStart = TxtExerciseCopyright.TextLength 'set cursor on last char
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' The saved graph colours go back to the main form.
        CmbGraphColours.SelectedIndex = My.Settings.GraphColor
        ' Assigning the saved index raises SelectedIndexChanged only when it differs from the
        ' current one, and that event is what hands the saved colours back to FrmMain.
        Me.Close()
    End Sub

    Private Sub BtnFont_Click(sender As Object, e As EventArgs) Handles BtnFont.Click
        Dim fd As New FontDialog With {
            .Font = RTFSubtitleSample.Font
        }
        If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Only the sample changes here, and Save persists whatever font the sample holds.
            RTFSubtitleSample.Font = fd.Font
        End If
    End Sub

    Private Sub BtnFontColor_Click(sender As Object, e As EventArgs) Handles BtnFontColor.Click
        Dim cd As New ColorDialog
        cd.Color = RTFSubtitleSample.ForeColor
        If cd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            RTFSubtitleSample.ForeColor = cd.Color
        End If
    End Sub

    Private Sub BtnImageCopyright_Click(sender As Object, e As EventArgs) Handles BtnImageCopyright.Click
        Dim ofd As New OpenFileDialog With {
            .InitialDirectory = IO.Path.Combine(FrmMain.sMyRentelioFolder, "images"),
            .Filter = FrmMain.Localize("dlgImages", "Image files (*.bmp,*.png,*.jpg)|*.bmp;*.png;*.jpg|All files (*.*)|*.*"),
            .FilterIndex = 1,
            .RestoreDirectory = True,
            .CheckFileExists = True    'avoid browsing inexistent files
        }
        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Try
                ' The target is the images folder under sMyRentelioFolder; if a file of that name
                ' already exists there, it is not overwritten and the link points to the existing
                ' file. Picking C:\pics\logo.png copies it to images\logo.png and builds <img
                ' src="images/logo.png">.
                Dim sTemp As String = IO.Path.Combine(ofd.InitialDirectory, IO.Path.GetFileName(ofd.FileName))
                'copy the chosen file to images folder if needed
                If Not My.Computer.FileSystem.FileExists(sTemp) Then
                    My.Computer.FileSystem.CopyFile(ofd.FileName, sTemp)
                End If

                'creates an image link
                sTemp = "<img src=""images/" + IO.Path.GetFileName(ofd.FileName) + """>"

                ' The tag is inserted at the caret, and any selected text is kept rather than
                ' replaced.
                TxtExerciseCopyright.Text = TxtExerciseCopyright.Text.Insert(TxtExerciseCopyright.SelectionStart, sTemp)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' An empty path passes this check, but a non-empty path to a missing folder blocks the
        ' save and selects the text for correction.
        If Not My.Computer.FileSystem.DirectoryExists(TxtFolder.Text) AndAlso TxtFolder.TextLength > 0 Then
            TxtFolder.SelectAll()
            TxtFolder.Focus()
            Exit Sub
        End If

        Try
            'display values come from registry
            Call Microsoft.Win32.Registry.SetValue(FrmMain.csRoot, "Copyright", TxtExerciseCopyright.Text)
            Call Microsoft.Win32.Registry.SetValue(FrmMain.csRoot, "Culture", CmbExerciseLanguage.Text)

            'settings
            My.Settings.SubtitlesColor = RTFSubtitleSample.ForeColor
            My.Settings.SubtitlesFont = RTFSubtitleSample.Font
            My.Settings.RENTELIO_Folder = TxtFolder.Text
            My.Settings.GraphColor = CmbGraphColours.SelectedIndex
            My.Settings.Save()
        Catch ex As Exception
            ' Close still runs after an error, so values written before the failure stay saved.
            MsgBox(ex.ToString)
        End Try
        Me.Close()
    End Sub

    Private Sub CmbGraphColours_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGraphColours.SelectedIndexChanged
        ' Index 1 is green, index 2 is red, and index 0 or any other value falls back to blue.
        Select Case CmbGraphColours.SelectedIndex
            Case 1
                PicBackColor.BackColor = Color.Honeydew
                PicForeColor.BackColor = Color.OliveDrab
            Case 2
                PicBackColor.BackColor = Color.MistyRose
                PicForeColor.BackColor = Color.Maroon
            Case Else
                PicBackColor.BackColor = Color.LightSteelBlue
                PicForeColor.BackColor = Color.SteelBlue
        End Select
        ' These apply to the main form as soon as the selection changes, before Save. Cancel
        ' restores the saved ones.
        FrmMain.cBackColour = PicBackColor.BackColor
        FrmMain.cForeColour = PicForeColor.BackColor
    End Sub

    Private Sub LnkFolder_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkFolder.LinkClicked
        Dim fdlg As New FolderBrowserDialog
        With fdlg
            .RootFolder = Environment.SpecialFolder.MyComputer
            .ShowNewFolderButton = False
        End With
        ' With no new-folder button, only an existing folder can be picked, which keeps the Save
        ' check satisfied.
        If fdlg.ShowDialog = DialogResult.OK Then
            TxtFolder.Text = fdlg.SelectedPath
        End If
    End Sub

    Private Sub TxtField_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtExerciseCopyright.KeyDown
        If e.KeyValue = Keys.Enter Then BtnSave_Click(Nothing, Nothing)
    End Sub

    Private Sub Btnrestore_Click(sender As Object, e As EventArgs) Handles Btnrestore.Click
        ' An empty folder path is stored as-is by Save, because the existence check skips empty
        ' text.
        TxtFolder.Text = ""
    End Sub
End Class
