<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPreferences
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPreferences))
        Me.TxtExerciseCopyright = New System.Windows.Forms.TextBox()
        Me.LblExerciseCopyright = New System.Windows.Forms.Label()
        Me.LblExerciseLanguage = New System.Windows.Forms.Label()
        Me.CmbExerciseLanguage = New System.Windows.Forms.ComboBox()
        Me.RTFSubtitleSample = New System.Windows.Forms.RichTextBox()
        Me.BtnFont = New System.Windows.Forms.Button()
        Me.BtnFontColor = New System.Windows.Forms.Button()
        Me.LblSubtitleSample = New System.Windows.Forms.Label()
        Me.PnlLine = New System.Windows.Forms.Panel()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.LnkFolder = New System.Windows.Forms.LinkLabel()
        Me.TxtFolder = New System.Windows.Forms.TextBox()
        Me.CmbGraphColours = New System.Windows.Forms.ComboBox()
        Me.PicForeColor = New System.Windows.Forms.PictureBox()
        Me.PicBackColor = New System.Windows.Forms.PictureBox()
        Me.LblColors = New System.Windows.Forms.Label()
        Me.BtnImageCopyright = New System.Windows.Forms.Button()
        Me.Btnrestore = New System.Windows.Forms.Button()
        CType(Me.PicForeColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBackColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtExerciseCopyright
        '
        Me.TxtExerciseCopyright.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtExerciseCopyright.Location = New System.Drawing.Point(220, 10)
        Me.TxtExerciseCopyright.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtExerciseCopyright.Name = "TxtExerciseCopyright"
        Me.TxtExerciseCopyright.Size = New System.Drawing.Size(300, 25)
        Me.TxtExerciseCopyright.TabIndex = 0
        '
        'LblExerciseCopyright
        '
        Me.LblExerciseCopyright.Location = New System.Drawing.Point(10, 12)
        Me.LblExerciseCopyright.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblExerciseCopyright.Name = "LblExerciseCopyright"
        Me.LblExerciseCopyright.Size = New System.Drawing.Size(200, 23)
        Me.LblExerciseCopyright.TabIndex = 1
        Me.LblExerciseCopyright.Text = "Copyright:"
        Me.LblExerciseCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExerciseLanguage
        '
        Me.LblExerciseLanguage.Location = New System.Drawing.Point(10, 43)
        Me.LblExerciseLanguage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblExerciseLanguage.Name = "LblExerciseLanguage"
        Me.LblExerciseLanguage.Size = New System.Drawing.Size(200, 23)
        Me.LblExerciseLanguage.TabIndex = 2
        Me.LblExerciseLanguage.Text = "Exercises default language:"
        Me.LblExerciseLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbExerciseLanguage
        '
        Me.CmbExerciseLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbExerciseLanguage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbExerciseLanguage.FormattingEnabled = True
        Me.CmbExerciseLanguage.Location = New System.Drawing.Point(220, 42)
        Me.CmbExerciseLanguage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbExerciseLanguage.Name = "CmbExerciseLanguage"
        Me.CmbExerciseLanguage.Size = New System.Drawing.Size(330, 25)
        Me.CmbExerciseLanguage.TabIndex = 3
        '
        'RTFSubtitleSample
        '
        Me.RTFSubtitleSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RTFSubtitleSample.Location = New System.Drawing.Point(220, 140)
        Me.RTFSubtitleSample.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RTFSubtitleSample.Name = "RTFSubtitleSample"
        Me.RTFSubtitleSample.ReadOnly = True
        Me.RTFSubtitleSample.Size = New System.Drawing.Size(330, 95)
        Me.RTFSubtitleSample.TabIndex = 4
        Me.RTFSubtitleSample.TabStop = False
        Me.RTFSubtitleSample.Text = "Subtitles appearance preview..."
        '
        'BtnFont
        '
        Me.BtnFont.BackColor = System.Drawing.Color.White
        Me.BtnFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFont.Image = CType(resources.GetObject("BtnFont.Image"), System.Drawing.Image)
        Me.BtnFont.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnFont.Location = New System.Drawing.Point(10, 173)
        Me.BtnFont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnFont.Name = "BtnFont"
        Me.BtnFont.Size = New System.Drawing.Size(205, 28)
        Me.BtnFont.TabIndex = 5
        Me.BtnFont.Text = "Font"
        Me.BtnFont.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnFont.UseVisualStyleBackColor = False
        '
        'BtnFontColor
        '
        Me.BtnFontColor.BackColor = System.Drawing.Color.White
        Me.BtnFontColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFontColor.Image = CType(resources.GetObject("BtnFontColor.Image"), System.Drawing.Image)
        Me.BtnFontColor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnFontColor.Location = New System.Drawing.Point(10, 207)
        Me.BtnFontColor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnFontColor.Name = "BtnFontColor"
        Me.BtnFontColor.Size = New System.Drawing.Size(205, 28)
        Me.BtnFontColor.TabIndex = 6
        Me.BtnFontColor.Text = "Colour"
        Me.BtnFontColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnFontColor.UseVisualStyleBackColor = False
        '
        'LblSubtitleSample
        '
        Me.LblSubtitleSample.Location = New System.Drawing.Point(10, 140)
        Me.LblSubtitleSample.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSubtitleSample.Name = "LblSubtitleSample"
        Me.LblSubtitleSample.Size = New System.Drawing.Size(200, 23)
        Me.LblSubtitleSample.TabIndex = 7
        Me.LblSubtitleSample.Text = "Subtitles appearance:"
        Me.LblSubtitleSample.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlLine
        '
        Me.PnlLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.PnlLine.Location = New System.Drawing.Point(10, 245)
        Me.PnlLine.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PnlLine.Name = "PnlLine"
        Me.PnlLine.Size = New System.Drawing.Size(541, 2)
        Me.PnlLine.TabIndex = 8
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.Color.PaleGreen
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSave.Location = New System.Drawing.Point(302, 257)
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(248, 30)
        Me.BtnSave.TabIndex = 9
        Me.BtnSave.Text = "Save"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'BtnCancel
        '
        Me.BtnCancel.BackColor = System.Drawing.Color.LightCoral
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.Location = New System.Drawing.Point(220, 257)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 30)
        Me.BtnCancel.TabIndex = 10
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = False
        '
        'LnkFolder
        '
        Me.LnkFolder.Location = New System.Drawing.Point(10, 76)
        Me.LnkFolder.Name = "LnkFolder"
        Me.LnkFolder.Size = New System.Drawing.Size(200, 23)
        Me.LnkFolder.TabIndex = 11
        Me.LnkFolder.TabStop = True
        Me.LnkFolder.Text = "Default RENTELIO folder:"
        Me.LnkFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtFolder
        '
        Me.TxtFolder.Enabled = False
        Me.TxtFolder.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFolder.Location = New System.Drawing.Point(220, 74)
        Me.TxtFolder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtFolder.Name = "TxtFolder"
        Me.TxtFolder.ReadOnly = True
        Me.TxtFolder.Size = New System.Drawing.Size(300, 25)
        Me.TxtFolder.TabIndex = 12
        Me.TxtFolder.TabStop = False
        Me.TxtFolder.Text = "..."
        '
        'CmbGraphColours
        '
        Me.CmbGraphColours.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGraphColours.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbGraphColours.FormattingEnabled = True
        Me.CmbGraphColours.Items.AddRange(New Object() {"Blue", "Green", "Red"})
        Me.CmbGraphColours.Location = New System.Drawing.Point(313, 106)
        Me.CmbGraphColours.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbGraphColours.Name = "CmbGraphColours"
        Me.CmbGraphColours.Size = New System.Drawing.Size(238, 25)
        Me.CmbGraphColours.TabIndex = 13
        '
        'PicForeColor
        '
        Me.PicForeColor.BackColor = System.Drawing.Color.SteelBlue
        Me.PicForeColor.Location = New System.Drawing.Point(231, 111)
        Me.PicForeColor.Name = "PicForeColor"
        Me.PicForeColor.Size = New System.Drawing.Size(66, 15)
        Me.PicForeColor.TabIndex = 14
        Me.PicForeColor.TabStop = False
        '
        'PicBackColor
        '
        Me.PicBackColor.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PicBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicBackColor.Location = New System.Drawing.Point(220, 106)
        Me.PicBackColor.Name = "PicBackColor"
        Me.PicBackColor.Size = New System.Drawing.Size(86, 25)
        Me.PicBackColor.TabIndex = 15
        Me.PicBackColor.TabStop = False
        '
        'LblColors
        '
        Me.LblColors.Location = New System.Drawing.Point(10, 107)
        Me.LblColors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblColors.Name = "LblColors"
        Me.LblColors.Size = New System.Drawing.Size(200, 23)
        Me.LblColors.TabIndex = 16
        Me.LblColors.Text = "Audio graph colours:"
        Me.LblColors.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnImageCopyright
        '
        Me.BtnImageCopyright.BackColor = System.Drawing.Color.White
        Me.BtnImageCopyright.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImageCopyright.Image = CType(resources.GetObject("BtnImageCopyright.Image"), System.Drawing.Image)
        Me.BtnImageCopyright.Location = New System.Drawing.Point(525, 10)
        Me.BtnImageCopyright.Name = "BtnImageCopyright"
        Me.BtnImageCopyright.Size = New System.Drawing.Size(25, 25)
        Me.BtnImageCopyright.TabIndex = 17
        Me.BtnImageCopyright.UseVisualStyleBackColor = False
        '
        'Btnrestore
        '
        Me.Btnrestore.BackColor = System.Drawing.Color.White
        Me.Btnrestore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btnrestore.Image = CType(resources.GetObject("Btnrestore.Image"), System.Drawing.Image)
        Me.Btnrestore.Location = New System.Drawing.Point(525, 74)
        Me.Btnrestore.Name = "Btnrestore"
        Me.Btnrestore.Size = New System.Drawing.Size(25, 25)
        Me.Btnrestore.TabIndex = 18
        Me.Btnrestore.UseVisualStyleBackColor = False
        '
        'FrmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(560, 297)
        Me.Controls.Add(Me.Btnrestore)
        Me.Controls.Add(Me.BtnImageCopyright)
        Me.Controls.Add(Me.PicForeColor)
        Me.Controls.Add(Me.LblColors)
        Me.Controls.Add(Me.PicBackColor)
        Me.Controls.Add(Me.CmbGraphColours)
        Me.Controls.Add(Me.TxtFolder)
        Me.Controls.Add(Me.LnkFolder)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.PnlLine)
        Me.Controls.Add(Me.BtnFontColor)
        Me.Controls.Add(Me.BtnFont)
        Me.Controls.Add(Me.RTFSubtitleSample)
        Me.Controls.Add(Me.CmbExerciseLanguage)
        Me.Controls.Add(Me.TxtExerciseCopyright)
        Me.Controls.Add(Me.LblExerciseLanguage)
        Me.Controls.Add(Me.LblExerciseCopyright)
        Me.Controls.Add(Me.LblSubtitleSample)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "FrmPreferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        CType(Me.PicForeColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBackColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtExerciseCopyright As TextBox
    Friend WithEvents LblExerciseCopyright As Label
    Friend WithEvents LblExerciseLanguage As Label
    Friend WithEvents CmbExerciseLanguage As ComboBox
    Friend WithEvents RTFSubtitleSample As RichTextBox
    Friend WithEvents BtnFont As Button
    Friend WithEvents BtnFontColor As Button
    Friend WithEvents LblSubtitleSample As Label
    Friend WithEvents PnlLine As Panel
    Friend WithEvents BtnSave As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents LnkFolder As LinkLabel
    Friend WithEvents TxtFolder As TextBox
    Friend WithEvents CmbGraphColours As ComboBox
    Friend WithEvents PicForeColor As PictureBox
    Friend WithEvents PicBackColor As PictureBox
    Friend WithEvents LblColors As Label
    Friend WithEvents BtnImageCopyright As Button
    Friend WithEvents Btnrestore As Button
End Class
