' An About dialog that also serves as a license entry form. The license button switches modes
' based on whether the licensee label is visible. The first click reveals the user and token
' fields and a file picker. The second click installs the license if both fields are filled, then
' restores the About view. Loading a file fills the fields, and any text in them turns the license
' button green. After every license-button click, the main form rechecks the license and rereads
' its registry settings.
Imports System.IO

Public Class FrmAbout

#Region "Objects events"
    Private Sub BtnLicense_Click(sender As Object, e As EventArgs) Handles BtnLicense.Click
        ' The licensee label's visibility acts as the mode flag: visible means the About view is
        ' showing, hidden means the entry fields are.
        Select Case LblLicensee.Visible
            Case True
                LblLicensee.Visible = False
                LblUser.Visible = True
                LblToken.Visible = True
                TxtUser.Visible = True
                TxtToken.Visible = True
                BtnLicense.Text = "OK"
                BtnOK.Visible = False
                BtnOpenLicenseFile.Visible = True
            Case Else
                Cursor = Cursors.WaitCursor
                ' Installation is attempted only when both fields have text. Otherwise nothing is
                ' installed, but the view still resets to the About layout below.
                If TxtUser.Text <> "" And TxtToken.Text <> "" Then
                    If Not CryptUtilities.InstallLicense(TxtUser.Text, TxtToken.Text) Then
                        MsgBox(FrmMain.Localize("msgLicense", "License installation done."), MsgBoxStyle.Information, FrmMain.Localize("lblLicense", "License"))
                    Else
                        MsgBox(FrmMain.Localize("errLicense", "Error during the license installation."), MsgBoxStyle.Critical, FrmMain.Localize("lblLicense", "License"))
                    End If
                End If
                Cursor = Cursors.Default

                BtnLicense.Image = PicKey.Image
                BtnLicense.BackColor = Color.LightCoral
                BtnOpenLicenseFile.Visible = False
                LblLicensee.Visible = True
                LblUser.Visible = False
                LblToken.Visible = False
                TxtUser.Visible = False
                TxtToken.Visible = False
                BtnLicense.Text = FrmMain.Localize("btnLicense", "License")
                BtnOK.Visible = True
        End Select

        ' This runs after both branches, so merely opening the entry fields also refreshes the
        ' main form's license and settings.
        FrmMain.CheckLocaleLicense()
        FrmMain.ReadRegistry()
    End Sub
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        ' Ending the dialog hides it rather than closing it, so this instance stays available to be
        ' shown again. (Hide() alone leaves the main window disabled under Mono.)
        DialogResult = DialogResult.OK
    End Sub
    Private Sub BtnOpenLicenseFile_Click(sender As Object, e As EventArgs) Handles BtnOpenLicenseFile.Click
        Dim ofLicenseFile As New OpenFileDialog

        With ofLicenseFile
            .Filter = FrmMain.Localize("dlgLicense", "License files (*.lic)|*.lic|License files (*.txt)|*.txt|All files (*.*)|*.*")
            .FilterIndex = 1
            .InitialDirectory = FileIO.SpecialDirectories.Desktop
            .CheckFileExists = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim sUser As String
                Dim sToken As String

                ' The fields are cleared first, so a file lacking a User= or Code= line leaves
                ' that field empty rather than keeping old text.
                TxtUser.Text = ""
                TxtToken.Text = ""
                Dim sFile As String = .FileName

                ' Every line is checked for both keys, and a later matching line overwrites an
                ' earlier one. Replace strips the key wherever it occurs, so "User=abc" yields
                ' "abc".
                For Each sLine As String In File.ReadLines(sFile) '.lic or .txt files
                    ' Lines from .lic files go through AES_Decrypt before matching; .txt lines are
                    ' matched as read.
                    If LCase(Path.GetExtension(sFile)) = ".lic" Then sLine = CryptUtilities.AES_Decrypt(sLine, "")
                    If sLine.Contains("User=") Then
                        sUser = sLine.Replace("User=", "")
                        TxtUser.Text = sUser
                    End If
                    If sLine.Contains("Code=") Then
                        sToken = sLine.Replace("Code=", "")
                        TxtToken.Text = sToken
                    End If
                Next
                BtnLicense.Image = PicValid.Image
                BtnLicense.BackColor = Color.LightGreen
            End If
        End With
        ' The picker is hidden whether or not a file was chosen, allowing one load per entry
        ' session.
        BtnOpenLicenseFile.Visible = False
    End Sub
    Private Sub PicZallevel_Click(sender As Object, e As EventArgs) Handles PicZallevel.Click
        Dim Browser As New Process
        ' Shell execution hands the address to the system's default handler instead of launching
        ' it as an executable.
        Browser.StartInfo.UseShellExecute = True
        Browser.StartInfo.FileName = "https://www.zallevel.fr"
        Browser.Start()
    End Sub
    Private Sub PicPridelio_Click(sender As Object, e As EventArgs) Handles PicPridelio.Click
        Dim Browser As New Process
        Browser.StartInfo.UseShellExecute = True
        Browser.StartInfo.FileName = "https://www.pridelio.com"
        Browser.Start()
    End Sub
    Private Sub TxtLicense_TextChanged(sender As Object, e As EventArgs) Handles TxtToken.TextChanged, TxtUser.TextChanged
        ' The button shows coral only while both fields are empty; text in either one turns it
        ' green.
        If TxtToken.Text = "" And TxtUser.Text = "" Then
            BtnLicense.Image = PicKey.Image
            BtnLicense.BackColor = Color.LightCoral
        Else
            BtnLicense.Image = PicValid.Image
            BtnLicense.BackColor = Color.LightGreen
        End If
    End Sub
#End Region

End Class
