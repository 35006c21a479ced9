<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbout))
        Me.PnlAbout = New System.Windows.Forms.Panel()
        Me.PicValid = New System.Windows.Forms.PictureBox()
        Me.PicKey = New System.Windows.Forms.PictureBox()
        Me.TxtUser = New System.Windows.Forms.TextBox()
        Me.TxtToken = New System.Windows.Forms.TextBox()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnOpenLicenseFile = New System.Windows.Forms.Button()
        Me.BtnLicense = New System.Windows.Forms.Button()
        Me.PicZallevel = New System.Windows.Forms.PictureBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.PicPridelio = New System.Windows.Forms.PictureBox()
        Me.LblUser = New System.Windows.Forms.Label()
        Me.LblLicensee = New System.Windows.Forms.Label()
        Me.LblAbout = New System.Windows.Forms.Label()
        Me.LblToken = New System.Windows.Forms.Label()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.LblApp = New System.Windows.Forms.Label()
        Me.PnlAbout.SuspendLayout()
        CType(Me.PicValid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicZallevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPridelio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlAbout
        '
        Me.PnlAbout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlAbout.Controls.Add(Me.PicValid)
        Me.PnlAbout.Controls.Add(Me.PicKey)
        Me.PnlAbout.Controls.Add(Me.TxtUser)
        Me.PnlAbout.Controls.Add(Me.TxtToken)
        Me.PnlAbout.Controls.Add(Me.LblStatus)
        Me.PnlAbout.Controls.Add(Me.BtnOK)
        Me.PnlAbout.Controls.Add(Me.BtnOpenLicenseFile)
        Me.PnlAbout.Controls.Add(Me.BtnLicense)
        Me.PnlAbout.Controls.Add(Me.PicZallevel)
        Me.PnlAbout.Controls.Add(Me.PicLogo)
        Me.PnlAbout.Controls.Add(Me.PicPridelio)
        Me.PnlAbout.Controls.Add(Me.LblUser)
        Me.PnlAbout.Controls.Add(Me.LblLicensee)
        Me.PnlAbout.Controls.Add(Me.LblAbout)
        Me.PnlAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlAbout.Location = New System.Drawing.Point(0, 0)
        Me.PnlAbout.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PnlAbout.Name = "PnlAbout"
        Me.PnlAbout.Size = New System.Drawing.Size(575, 352)
        Me.PnlAbout.TabIndex = 0
        '
        'PicValid
        '
        Me.PicValid.Image = CType(resources.GetObject("PicValid.Image"), System.Drawing.Image)
        Me.PicValid.Location = New System.Drawing.Point(33, 254)
        Me.PicValid.Name = "PicValid"
        Me.PicValid.Size = New System.Drawing.Size(24, 24)
        Me.PicValid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicValid.TabIndex = 17
        Me.PicValid.TabStop = False
        Me.PicValid.Visible = False
        '
        'PicKey
        '
        Me.PicKey.Image = CType(resources.GetObject("PicKey.Image"), System.Drawing.Image)
        Me.PicKey.Location = New System.Drawing.Point(3, 256)
        Me.PicKey.Name = "PicKey"
        Me.PicKey.Size = New System.Drawing.Size(24, 24)
        Me.PicKey.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicKey.TabIndex = 16
        Me.PicKey.TabStop = False
        Me.PicKey.Visible = False
        '
        'TxtUser
        '
        Me.TxtUser.Location = New System.Drawing.Point(194, 250)
        Me.TxtUser.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(363, 23)
        Me.TxtUser.TabIndex = 14
        Me.TxtUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtUser.Visible = False
        '
        'TxtToken
        '
        Me.TxtToken.Location = New System.Drawing.Point(194, 283)
        Me.TxtToken.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtToken.Name = "TxtToken"
        Me.TxtToken.Size = New System.Drawing.Size(363, 23)
        Me.TxtToken.TabIndex = 15
        Me.TxtToken.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtToken.Visible = False
        '
        'LblStatus
        '
        Me.LblStatus.AutoSize = True
        Me.LblStatus.ForeColor = System.Drawing.Color.White
        Me.LblStatus.Location = New System.Drawing.Point(234, 233)
        Me.LblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(0, 15)
        Me.LblStatus.TabIndex = 9
        Me.LblStatus.Visible = False
        '
        'BtnOK
        '
        Me.BtnOK.BackColor = System.Drawing.Color.LightGreen
        Me.BtnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOK.Location = New System.Drawing.Point(194, 315)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(196, 30)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'BtnOpenLicenseFile
        '
        Me.BtnOpenLicenseFile.BackColor = System.Drawing.Color.LightBlue
        Me.BtnOpenLicenseFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOpenLicenseFile.Image = CType(resources.GetObject("BtnOpenLicenseFile.Image"), System.Drawing.Image)
        Me.BtnOpenLicenseFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnOpenLicenseFile.Location = New System.Drawing.Point(194, 315)
        Me.BtnOpenLicenseFile.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnOpenLicenseFile.Name = "BtnOpenLicenseFile"
        Me.BtnOpenLicenseFile.Size = New System.Drawing.Size(196, 30)
        Me.BtnOpenLicenseFile.TabIndex = 1
        Me.BtnOpenLicenseFile.Text = "License file"
        Me.BtnOpenLicenseFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnOpenLicenseFile.UseVisualStyleBackColor = False
        Me.BtnOpenLicenseFile.Visible = False
        '
        'BtnLicense
        '
        Me.BtnLicense.BackColor = System.Drawing.Color.LightCoral
        Me.BtnLicense.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLicense.Image = CType(resources.GetObject("BtnLicense.Image"), System.Drawing.Image)
        Me.BtnLicense.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnLicense.Location = New System.Drawing.Point(4, 315)
        Me.BtnLicense.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnLicense.Name = "BtnLicense"
        Me.BtnLicense.Size = New System.Drawing.Size(183, 30)
        Me.BtnLicense.TabIndex = 3
        Me.BtnLicense.Text = "License"
        Me.BtnLicense.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnLicense.UseVisualStyleBackColor = False
        Me.BtnLicense.Visible = False
        '
        'PicZallevel
        '
        Me.PicZallevel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicZallevel.Image = CType(resources.GetObject("PicZallevel.Image"), System.Drawing.Image)
        Me.PicZallevel.Location = New System.Drawing.Point(449, 12)
        Me.PicZallevel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PicZallevel.Name = "PicZallevel"
        Me.PicZallevel.Size = New System.Drawing.Size(108, 29)
        Me.PicZallevel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicZallevel.TabIndex = 12
        Me.PicZallevel.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.BackColor = System.Drawing.Color.White
        Me.PicLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(18, 42)
        Me.PicLogo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(204, 202)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 13
        Me.PicLogo.TabStop = False
        '
        'PicPridelio
        '
        Me.PicPridelio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicPridelio.Image = CType(resources.GetObject("PicPridelio.Image"), System.Drawing.Image)
        Me.PicPridelio.Location = New System.Drawing.Point(12, 12)
        Me.PicPridelio.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PicPridelio.Name = "PicPridelio"
        Me.PicPridelio.Size = New System.Drawing.Size(108, 29)
        Me.PicPridelio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicPridelio.TabIndex = 11
        Me.PicPridelio.TabStop = False
        '
        'LblUser
        '
        Me.LblUser.Location = New System.Drawing.Point(4, 254)
        Me.LblUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUser.Name = "LblUser"
        Me.LblUser.Size = New System.Drawing.Size(183, 25)
        Me.LblUser.TabIndex = 6
        Me.LblUser.Text = "User:"
        Me.LblUser.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LblUser.Visible = False
        '
        'LblLicensee
        '
        Me.LblLicensee.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLicensee.ForeColor = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.LblLicensee.Location = New System.Drawing.Point(234, 155)
        Me.LblLicensee.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblLicensee.Name = "LblLicensee"
        Me.LblLicensee.Size = New System.Drawing.Size(323, 92)
        Me.LblLicensee.TabIndex = 10
        Me.LblLicensee.Text = "-"
        Me.LblLicensee.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblAbout
        '
        Me.LblAbout.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAbout.ForeColor = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.LblAbout.Location = New System.Drawing.Point(377, 324)
        Me.LblAbout.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblAbout.Name = "LblAbout"
        Me.LblAbout.Size = New System.Drawing.Size(180, 24)
        Me.LblAbout.TabIndex = 4
        Me.LblAbout.Text = "© zallevel 2018-2024"
        Me.LblAbout.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblToken
        '
        Me.LblToken.Location = New System.Drawing.Point(4, 286)
        Me.LblToken.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblToken.Name = "LblToken"
        Me.LblToken.Size = New System.Drawing.Size(183, 25)
        Me.LblToken.TabIndex = 5
        Me.LblToken.Text = "Token:"
        Me.LblToken.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LblToken.Visible = False
        '
        'LblVersion
        '
        Me.LblVersion.AutoSize = True
        Me.LblVersion.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersion.Location = New System.Drawing.Point(267, 112)
        Me.LblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(55, 25)
        Me.LblVersion.TabIndex = 7
        Me.LblVersion.Text = "v5.10"
        '
        'LblApp
        '
        Me.LblApp.AutoSize = True
        Me.LblApp.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblApp.Location = New System.Drawing.Point(267, 66)
        Me.LblApp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblApp.Name = "LblApp"
        Me.LblApp.Size = New System.Drawing.Size(208, 32)
        Me.LblApp.TabIndex = 8
        Me.LblApp.Text = "Study RENTELIO Editor"
        '
        'FrmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(575, 352)
        Me.Controls.Add(Me.LblApp)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.LblToken)
        Me.Controls.Add(Me.PnlAbout)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "FrmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmAbout"
        Me.PnlAbout.ResumeLayout(False)
        Me.PnlAbout.PerformLayout()
        CType(Me.PicValid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicZallevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPridelio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PnlAbout As Panel
    Friend WithEvents BtnOpenLicenseFile As Button
    Friend WithEvents BtnOK As Button
    Friend WithEvents BtnLicense As Button
    Friend WithEvents LblAbout As Label
    Friend WithEvents LblToken As Label
    Friend WithEvents LblUser As Label
    Friend WithEvents LblVersion As Label
    Friend WithEvents LblApp As Label
    Friend WithEvents LblStatus As Label
    Friend WithEvents LblLicensee As Label
    Friend WithEvents PicPridelio As PictureBox
    Friend WithEvents PicZallevel As PictureBox
    Friend WithEvents PicLogo As PictureBox
    Friend WithEvents TxtUser As TextBox
    Friend WithEvents TxtToken As TextBox
    Friend WithEvents PicValid As PictureBox
    Friend WithEvents PicKey As PictureBox
End Class
