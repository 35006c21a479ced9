<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class XTabBookmark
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
    'Elle peut être modifiée à l’aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l’aide de l’éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TxtBookmarkName = New System.Windows.Forms.TextBox()
        Me.NumBookmarkMs = New System.Windows.Forms.NumericUpDown()
        Me.NumBookmarkSc = New System.Windows.Forms.NumericUpDown()
        Me.NumBookmarkMn = New System.Windows.Forms.NumericUpDown()
        Me.LblBookmarkPos = New System.Windows.Forms.Label()
        Me.LblBookmarkName = New System.Windows.Forms.Label()
        Me.ChkLimits = New System.Windows.Forms.CheckBox()
        CType(Me.NumBookmarkMs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumBookmarkSc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumBookmarkMn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtBookmarkName
        '
        Me.TxtBookmarkName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBookmarkName.Location = New System.Drawing.Point(3, 25)
        Me.TxtBookmarkName.Name = "TxtBookmarkName"
        Me.TxtBookmarkName.Size = New System.Drawing.Size(300, 23)
        Me.TxtBookmarkName.TabIndex = 1
        '
        'NumBookmarkMs
        '
        Me.NumBookmarkMs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumBookmarkMs.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumBookmarkMs.Location = New System.Drawing.Point(637, 25)
        Me.NumBookmarkMs.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumBookmarkMs.Name = "NumBookmarkMs"
        Me.NumBookmarkMs.Size = New System.Drawing.Size(60, 23)
        Me.NumBookmarkMs.TabIndex = 4
        Me.NumBookmarkMs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumBookmarkSc
        '
        Me.NumBookmarkSc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumBookmarkSc.Location = New System.Drawing.Point(578, 25)
        Me.NumBookmarkSc.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumBookmarkSc.Name = "NumBookmarkSc"
        Me.NumBookmarkSc.Size = New System.Drawing.Size(60, 23)
        Me.NumBookmarkSc.TabIndex = 3
        Me.NumBookmarkSc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumBookmarkMn
        '
        Me.NumBookmarkMn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumBookmarkMn.Location = New System.Drawing.Point(519, 25)
        Me.NumBookmarkMn.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumBookmarkMn.Name = "NumBookmarkMn"
        Me.NumBookmarkMn.Size = New System.Drawing.Size(60, 23)
        Me.NumBookmarkMn.TabIndex = 2
        Me.NumBookmarkMn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LblBookmarkPos
        '
        Me.LblBookmarkPos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblBookmarkPos.Location = New System.Drawing.Point(516, 7)
        Me.LblBookmarkPos.Name = "LblBookmarkPos"
        Me.LblBookmarkPos.Size = New System.Drawing.Size(181, 19)
        Me.LblBookmarkPos.TabIndex = 10
        Me.LblBookmarkPos.Text = "Position (mn:sec.ms) :"
        '
        'LblBookmarkName
        '
        Me.LblBookmarkName.AutoSize = True
        Me.LblBookmarkName.Location = New System.Drawing.Point(3, 7)
        Me.LblBookmarkName.Name = "LblBookmarkName"
        Me.LblBookmarkName.Size = New System.Drawing.Size(93, 15)
        Me.LblBookmarkName.TabIndex = 11
        Me.LblBookmarkName.Text = "Nom du Signet :"
        '
        'ChkLimits
        '
        Me.ChkLimits.AutoSize = True
        Me.ChkLimits.Checked = True
        Me.ChkLimits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkLimits.Location = New System.Drawing.Point(519, 87)
        Me.ChkLimits.Name = "ChkLimits"
        Me.ChkLimits.Size = New System.Drawing.Size(88, 19)
        Me.ChkLimits.TabIndex = 12
        Me.ChkLimits.Text = "Verrouillage"
        Me.ChkLimits.UseVisualStyleBackColor = True
        Me.ChkLimits.Visible = False
        '
        'XTabBookmark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ChkLimits)
        Me.Controls.Add(Me.LblBookmarkName)
        Me.Controls.Add(Me.NumBookmarkMs)
        Me.Controls.Add(Me.NumBookmarkSc)
        Me.Controls.Add(Me.NumBookmarkMn)
        Me.Controls.Add(Me.LblBookmarkPos)
        Me.Controls.Add(Me.TxtBookmarkName)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "XTabBookmark"
        Me.Size = New System.Drawing.Size(710, 122)
        CType(Me.NumBookmarkMs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumBookmarkSc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumBookmarkMn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TxtBookmarkName As TextBox
    Friend WithEvents NumBookmarkMs As NumericUpDown
    Friend WithEvents NumBookmarkSc As NumericUpDown
    Friend WithEvents NumBookmarkMn As NumericUpDown
    Friend WithEvents LblBookmarkPos As Label
    Friend WithEvents LblBookmarkName As Label
    Friend WithEvents ChkLimits As CheckBox
End Class
