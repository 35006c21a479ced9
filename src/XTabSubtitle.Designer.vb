<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class XTabSubtitle
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TxtSubtitle = New System.Windows.Forms.TextBox()
        Me.NumSubMsOn = New System.Windows.Forms.NumericUpDown()
        Me.NumSubScOn = New System.Windows.Forms.NumericUpDown()
        Me.NumSubMnOn = New System.Windows.Forms.NumericUpDown()
        Me.LblSubtitleShow = New System.Windows.Forms.Label()
        Me.NumSubMsOff = New System.Windows.Forms.NumericUpDown()
        Me.NumSubScOff = New System.Windows.Forms.NumericUpDown()
        Me.NumSubMnOff = New System.Windows.Forms.NumericUpDown()
        Me.LblSubtitleHide = New System.Windows.Forms.Label()
        Me.LblSubtitle = New System.Windows.Forms.Label()
        CType(Me.NumSubMsOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSubScOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSubMnOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSubMsOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSubScOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumSubMnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtSubtitle
        '
        Me.TxtSubtitle.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TxtSubtitle.Location = New System.Drawing.Point(5, 25)
        Me.TxtSubtitle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtSubtitle.Multiline = True
        Me.TxtSubtitle.Name = "TxtSubtitle"
        Me.TxtSubtitle.Size = New System.Drawing.Size(300, 94)
        Me.TxtSubtitle.TabIndex = 1
        '
        'NumSubMsOn
        '
        Me.NumSubMsOn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumSubMsOn.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumSubMsOn.Location = New System.Drawing.Point(638, 23)
        Me.NumSubMsOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumSubMsOn.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumSubMsOn.Name = "NumSubMsOn"
        Me.NumSubMsOn.Size = New System.Drawing.Size(60, 23)
        Me.NumSubMsOn.TabIndex = 4
        Me.NumSubMsOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumSubScOn
        '
        Me.NumSubScOn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumSubScOn.Location = New System.Drawing.Point(579, 23)
        Me.NumSubScOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumSubScOn.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumSubScOn.Name = "NumSubScOn"
        Me.NumSubScOn.Size = New System.Drawing.Size(60, 23)
        Me.NumSubScOn.TabIndex = 3
        Me.NumSubScOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumSubMnOn
        '
        Me.NumSubMnOn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumSubMnOn.Location = New System.Drawing.Point(520, 23)
        Me.NumSubMnOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumSubMnOn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumSubMnOn.Name = "NumSubMnOn"
        Me.NumSubMnOn.Size = New System.Drawing.Size(60, 23)
        Me.NumSubMnOn.TabIndex = 2
        Me.NumSubMnOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblSubtitleShow
        '
        Me.LblSubtitleShow.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblSubtitleShow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblSubtitleShow.Location = New System.Drawing.Point(309, 25)
        Me.LblSubtitleShow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSubtitleShow.Name = "LblSubtitleShow"
        Me.LblSubtitleShow.Size = New System.Drawing.Size(211, 19)
        Me.LblSubtitleShow.TabIndex = 14
        Me.LblSubtitleShow.Text = "Position (mn:sec.ms) :"
        Me.LblSubtitleShow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumSubMsOff
        '
        Me.NumSubMsOff.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumSubMsOff.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumSubMsOff.Location = New System.Drawing.Point(638, 76)
        Me.NumSubMsOff.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumSubMsOff.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumSubMsOff.Name = "NumSubMsOff"
        Me.NumSubMsOff.Size = New System.Drawing.Size(60, 23)
        Me.NumSubMsOff.TabIndex = 7
        Me.NumSubMsOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumSubScOff
        '
        Me.NumSubScOff.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumSubScOff.Location = New System.Drawing.Point(579, 76)
        Me.NumSubScOff.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumSubScOff.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumSubScOff.Name = "NumSubScOff"
        Me.NumSubScOff.Size = New System.Drawing.Size(60, 23)
        Me.NumSubScOff.TabIndex = 6
        Me.NumSubScOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumSubMnOff
        '
        Me.NumSubMnOff.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NumSubMnOff.Location = New System.Drawing.Point(520, 76)
        Me.NumSubMnOff.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumSubMnOff.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumSubMnOff.Name = "NumSubMnOff"
        Me.NumSubMnOff.Size = New System.Drawing.Size(60, 23)
        Me.NumSubMnOff.TabIndex = 5
        Me.NumSubMnOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblSubtitleHide
        '
        Me.LblSubtitleHide.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.LblSubtitleHide.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblSubtitleHide.Location = New System.Drawing.Point(309, 78)
        Me.LblSubtitleHide.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSubtitleHide.Name = "LblSubtitleHide"
        Me.LblSubtitleHide.Size = New System.Drawing.Size(211, 19)
        Me.LblSubtitleHide.TabIndex = 18
        Me.LblSubtitleHide.Text = "Position (mn:sec.ms) :"
        Me.LblSubtitleHide.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblSubtitle
        '
        Me.LblSubtitle.AutoSize = True
        Me.LblSubtitle.Location = New System.Drawing.Point(4, 8)
        Me.LblSubtitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSubtitle.Name = "LblSubtitle"
        Me.LblSubtitle.Size = New System.Drawing.Size(64, 15)
        Me.LblSubtitle.TabIndex = 19
        Me.LblSubtitle.Text = "Sous-titre :"
        '
        'XTabSubtitle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LblSubtitle)
        Me.Controls.Add(Me.LblSubtitleHide)
        Me.Controls.Add(Me.NumSubMsOff)
        Me.Controls.Add(Me.NumSubScOff)
        Me.Controls.Add(Me.NumSubMnOff)
        Me.Controls.Add(Me.NumSubMsOn)
        Me.Controls.Add(Me.NumSubScOn)
        Me.Controls.Add(Me.NumSubMnOn)
        Me.Controls.Add(Me.LblSubtitleShow)
        Me.Controls.Add(Me.TxtSubtitle)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "XTabSubtitle"
        Me.Size = New System.Drawing.Size(710, 122)
        CType(Me.NumSubMsOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSubScOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSubMnOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSubMsOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSubScOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumSubMnOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtSubtitle As TextBox
    Friend WithEvents NumSubMsOn As NumericUpDown
    Friend WithEvents NumSubScOn As NumericUpDown
    Friend WithEvents NumSubMnOn As NumericUpDown
    Friend WithEvents LblSubtitleShow As Label
    Friend WithEvents NumSubMsOff As NumericUpDown
    Friend WithEvents NumSubScOff As NumericUpDown
    Friend WithEvents NumSubMnOff As NumericUpDown
    Friend WithEvents LblSubtitleHide As Label
    Friend WithEvents LblSubtitle As Label
End Class
