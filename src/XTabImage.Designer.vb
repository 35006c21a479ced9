<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XTabImage
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.LblImageHide = New System.Windows.Forms.Label()
        Me.LblImageShow = New System.Windows.Forms.Label()
        Me.LblImageFullName = New System.Windows.Forms.Label()
        Me.NumImgMsOff = New System.Windows.Forms.NumericUpDown()
        Me.NumImgScOff = New System.Windows.Forms.NumericUpDown()
        Me.NumImgMnOff = New System.Windows.Forms.NumericUpDown()
        Me.NumImgMsOn = New System.Windows.Forms.NumericUpDown()
        Me.NumImgScOn = New System.Windows.Forms.NumericUpDown()
        Me.NumImgMnOn = New System.Windows.Forms.NumericUpDown()
        Me.PicImage = New System.Windows.Forms.PictureBox()
        Me.BtnImageSelect = New System.Windows.Forms.Button()
        Me.BtnImageClear = New System.Windows.Forms.Button()
        Me.TxtImageName = New System.Windows.Forms.TextBox()
        CType(Me.NumImgMsOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumImgScOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumImgMnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumImgMsOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumImgScOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumImgMnOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblImageHide
        '
        Me.LblImageHide.AutoSize = True
        Me.LblImageHide.Location = New System.Drawing.Point(516, 58)
        Me.LblImageHide.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblImageHide.Name = "LblImageHide"
        Me.LblImageHide.Size = New System.Drawing.Size(124, 15)
        Me.LblImageHide.TabIndex = 0
        Me.LblImageHide.Text = "Position (mn:sec.ms) :"
        '
        'LblImageShow
        '
        Me.LblImageShow.AutoSize = True
        Me.LblImageShow.Location = New System.Drawing.Point(516, 5)
        Me.LblImageShow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblImageShow.Name = "LblImageShow"
        Me.LblImageShow.Size = New System.Drawing.Size(124, 15)
        Me.LblImageShow.TabIndex = 1
        Me.LblImageShow.Text = "Position (mn:sec.ms) :"
        '
        'LblImageFullName
        '
        Me.LblImageFullName.AutoEllipsis = True
        Me.LblImageFullName.Location = New System.Drawing.Point(308, 104)
        Me.LblImageFullName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblImageFullName.Name = "LblImageFullName"
        Me.LblImageFullName.Size = New System.Drawing.Size(398, 15)
        Me.LblImageFullName.TabIndex = 2
        Me.LblImageFullName.Text = "..."
        '
        'NumImgMsOff
        '
        Me.NumImgMsOff.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumImgMsOff.Location = New System.Drawing.Point(637, 76)
        Me.NumImgMsOff.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumImgMsOff.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumImgMsOff.Name = "NumImgMsOff"
        Me.NumImgMsOff.Size = New System.Drawing.Size(60, 23)
        Me.NumImgMsOff.TabIndex = 3
        Me.NumImgMsOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumImgScOff
        '
        Me.NumImgScOff.Location = New System.Drawing.Point(578, 76)
        Me.NumImgScOff.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumImgScOff.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumImgScOff.Name = "NumImgScOff"
        Me.NumImgScOff.Size = New System.Drawing.Size(60, 23)
        Me.NumImgScOff.TabIndex = 4
        Me.NumImgScOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumImgMnOff
        '
        Me.NumImgMnOff.Location = New System.Drawing.Point(519, 76)
        Me.NumImgMnOff.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumImgMnOff.Name = "NumImgMnOff"
        Me.NumImgMnOff.Size = New System.Drawing.Size(60, 23)
        Me.NumImgMnOff.TabIndex = 5
        Me.NumImgMnOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumImgMsOn
        '
        Me.NumImgMsOn.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumImgMsOn.Location = New System.Drawing.Point(637, 23)
        Me.NumImgMsOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumImgMsOn.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumImgMsOn.Name = "NumImgMsOn"
        Me.NumImgMsOn.Size = New System.Drawing.Size(60, 23)
        Me.NumImgMsOn.TabIndex = 6
        Me.NumImgMsOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumImgScOn
        '
        Me.NumImgScOn.Location = New System.Drawing.Point(578, 23)
        Me.NumImgScOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumImgScOn.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumImgScOn.Name = "NumImgScOn"
        Me.NumImgScOn.Size = New System.Drawing.Size(60, 23)
        Me.NumImgScOn.TabIndex = 7
        Me.NumImgScOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumImgMnOn
        '
        Me.NumImgMnOn.Location = New System.Drawing.Point(519, 23)
        Me.NumImgMnOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumImgMnOn.Name = "NumImgMnOn"
        Me.NumImgMnOn.Size = New System.Drawing.Size(60, 23)
        Me.NumImgMnOn.TabIndex = 8
        Me.NumImgMnOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PicImage
        '
        Me.PicImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicImage.Location = New System.Drawing.Point(6, 5)
        Me.PicImage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PicImage.Name = "PicImage"
        Me.PicImage.Size = New System.Drawing.Size(187, 115)
        Me.PicImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicImage.TabIndex = 9
        Me.PicImage.TabStop = False
        '
        'BtnImageSelect
        '
        Me.BtnImageSelect.BackColor = System.Drawing.Color.Honeydew
        Me.BtnImageSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImageSelect.Location = New System.Drawing.Point(198, 35)
        Me.BtnImageSelect.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnImageSelect.Name = "BtnImageSelect"
        Me.BtnImageSelect.Size = New System.Drawing.Size(107, 35)
        Me.BtnImageSelect.TabIndex = 10
        Me.BtnImageSelect.Text = "Select"
        Me.BtnImageSelect.UseVisualStyleBackColor = False
        '
        'BtnImageClear
        '
        Me.BtnImageClear.BackColor = System.Drawing.Color.LightCoral
        Me.BtnImageClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImageClear.Location = New System.Drawing.Point(198, 85)
        Me.BtnImageClear.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BtnImageClear.Name = "BtnImageClear"
        Me.BtnImageClear.Size = New System.Drawing.Size(107, 35)
        Me.BtnImageClear.TabIndex = 11
        Me.BtnImageClear.Text = "Clear"
        Me.BtnImageClear.UseVisualStyleBackColor = False
        Me.BtnImageClear.Visible = False
        '
        'TxtImageName
        '
        Me.TxtImageName.Location = New System.Drawing.Point(198, 5)
        Me.TxtImageName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtImageName.Name = "TxtImageName"
        Me.TxtImageName.Size = New System.Drawing.Size(300, 23)
        Me.TxtImageName.TabIndex = 12
        Me.TxtImageName.Visible = False
        '
        'XTabImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LblImageFullName)
        Me.Controls.Add(Me.LblImageShow)
        Me.Controls.Add(Me.LblImageHide)
        Me.Controls.Add(Me.TxtImageName)
        Me.Controls.Add(Me.BtnImageClear)
        Me.Controls.Add(Me.BtnImageSelect)
        Me.Controls.Add(Me.PicImage)
        Me.Controls.Add(Me.NumImgMnOn)
        Me.Controls.Add(Me.NumImgScOn)
        Me.Controls.Add(Me.NumImgMsOn)
        Me.Controls.Add(Me.NumImgMnOff)
        Me.Controls.Add(Me.NumImgScOff)
        Me.Controls.Add(Me.NumImgMsOff)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "XTabImage"
        Me.Size = New System.Drawing.Size(710, 122)
        CType(Me.NumImgMsOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumImgScOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumImgMnOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumImgMsOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumImgScOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumImgMnOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblImageHide As Label
    Friend WithEvents LblImageShow As Label
    Friend WithEvents LblImageFullName As Label
    Friend WithEvents NumImgMsOff As NumericUpDown
    Friend WithEvents NumImgScOff As NumericUpDown
    Friend WithEvents NumImgMnOff As NumericUpDown
    Friend WithEvents NumImgMsOn As NumericUpDown
    Friend WithEvents NumImgScOn As NumericUpDown
    Friend WithEvents NumImgMnOn As NumericUpDown
    Friend WithEvents PicImage As PictureBox
    Friend WithEvents BtnImageSelect As Button
    Friend WithEvents BtnImageClear As Button
    Friend WithEvents TxtImageName As TextBox
End Class
