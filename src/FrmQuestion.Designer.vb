<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmQuestion
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmQuestion))
        ChkCorrect = New CheckBox()
        BtnCancel = New Button()
        BtnValidate = New Button()
        LblQuestion = New Label()
        LblAnswer = New Label()
        TxtQuestion = New TextBox()
        TxtAnswer = New TextBox()
        PicActivity = New PictureBox()
        PicQuestions = New PictureBox()
        PicMatches = New PictureBox()
        PicChoices = New PictureBox()
        CType(PicActivity, ComponentModel.ISupportInitialize).BeginInit()
        CType(PicQuestions, ComponentModel.ISupportInitialize).BeginInit()
        CType(PicMatches, ComponentModel.ISupportInitialize).BeginInit()
        CType(PicChoices, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' ChkCorrect
        ' 
        ChkCorrect.Location = New Point(107, 73)
        ChkCorrect.Margin = New Padding(4, 3, 4, 3)
        ChkCorrect.Name = "ChkCorrect"
        ChkCorrect.Size = New Size(639, 27)
        ChkCorrect.TabIndex = 2
        ChkCorrect.Text = "Correct?"
        ChkCorrect.UseVisualStyleBackColor = True
        ' 
        ' BtnCancel
        ' 
        BtnCancel.BackColor = Color.FromArgb(CByte(224), CByte(225), CByte(221))
        BtnCancel.FlatStyle = FlatStyle.Flat
        BtnCancel.Location = New Point(107, 171)
        BtnCancel.Margin = New Padding(4, 3, 4, 3)
        BtnCancel.Name = "BtnCancel"
        BtnCancel.Size = New Size(140, 35)
        BtnCancel.TabIndex = 3
        BtnCancel.Text = "Cancel"
        BtnCancel.UseVisualStyleBackColor = False
        ' 
        ' BtnValidate
        ' 
        BtnValidate.BackColor = Color.FromArgb(CByte(224), CByte(225), CByte(221))
        BtnValidate.FlatStyle = FlatStyle.Flat
        BtnValidate.Location = New Point(254, 171)
        BtnValidate.Margin = New Padding(4, 3, 4, 3)
        BtnValidate.Name = "BtnValidate"
        BtnValidate.Size = New Size(492, 35)
        BtnValidate.TabIndex = 4
        BtnValidate.Text = "OK"
        BtnValidate.UseVisualStyleBackColor = False
        ' 
        ' LblQuestion
        ' 
        LblQuestion.Location = New Point(12, 22)
        LblQuestion.Margin = New Padding(4, 0, 4, 0)
        LblQuestion.Name = "LblQuestion"
        LblQuestion.Size = New Size(93, 15)
        LblQuestion.TabIndex = 3
        LblQuestion.Text = "Question:"
        LblQuestion.TextAlign = ContentAlignment.TopRight
        ' 
        ' LblAnswer
        ' 
        LblAnswer.Location = New Point(12, 77)
        LblAnswer.Margin = New Padding(4, 0, 4, 0)
        LblAnswer.Name = "LblAnswer"
        LblAnswer.Size = New Size(93, 15)
        LblAnswer.TabIndex = 4
        LblAnswer.Text = "Answer:"
        LblAnswer.TextAlign = ContentAlignment.TopRight
        ' 
        ' TxtQuestion
        ' 
        TxtQuestion.Font = New Font("Consolas", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtQuestion.Location = New Point(107, 15)
        TxtQuestion.Margin = New Padding(4, 3, 4, 3)
        TxtQuestion.Multiline = True
        TxtQuestion.Name = "TxtQuestion"
        TxtQuestion.Size = New Size(639, 50)
        TxtQuestion.TabIndex = 0
        ' 
        ' TxtAnswer
        ' 
        TxtAnswer.Font = New Font("Consolas", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TxtAnswer.Location = New Point(107, 70)
        TxtAnswer.Margin = New Padding(4, 3, 4, 3)
        TxtAnswer.Multiline = True
        TxtAnswer.Name = "TxtAnswer"
        TxtAnswer.Size = New Size(639, 50)
        TxtAnswer.TabIndex = 1
        ' 
        ' PicActivity
        ' 
        PicActivity.BackColor = Color.White
        PicActivity.BorderStyle = BorderStyle.FixedSingle
        PicActivity.Location = New Point(12, 120)
        PicActivity.Margin = New Padding(4, 3, 4, 3)
        PicActivity.Name = "PicActivity"
        PicActivity.Size = New Size(74, 74)
        PicActivity.TabIndex = 7
        PicActivity.TabStop = False
        ' 
        ' PicQuestions
        ' 
        PicQuestions.Image = CType(resources.GetObject("PicQuestions.Image"), Image)
        PicQuestions.Location = New Point(362, 128)
        PicQuestions.Margin = New Padding(4, 3, 4, 3)
        PicQuestions.Name = "PicQuestions"
        PicQuestions.Size = New Size(72, 72)
        PicQuestions.SizeMode = PictureBoxSizeMode.AutoSize
        PicQuestions.TabIndex = 8
        PicQuestions.TabStop = False
        PicQuestions.Visible = False
        ' 
        ' PicMatches
        ' 
        PicMatches.Image = CType(resources.GetObject("PicMatches.Image"), Image)
        PicMatches.Location = New Point(271, 128)
        PicMatches.Margin = New Padding(4, 3, 4, 3)
        PicMatches.Name = "PicMatches"
        PicMatches.Size = New Size(72, 72)
        PicMatches.SizeMode = PictureBoxSizeMode.AutoSize
        PicMatches.TabIndex = 9
        PicMatches.TabStop = False
        PicMatches.Visible = False
        ' 
        ' PicChoices
        ' 
        PicChoices.Image = CType(resources.GetObject("PicChoices.Image"), Image)
        PicChoices.Location = New Point(453, 128)
        PicChoices.Margin = New Padding(4, 3, 4, 3)
        PicChoices.Name = "PicChoices"
        PicChoices.Size = New Size(72, 72)
        PicChoices.SizeMode = PictureBoxSizeMode.AutoSize
        PicChoices.TabIndex = 10
        PicChoices.TabStop = False
        PicChoices.Visible = False
        ' 
        ' FrmQuestion
        ' 
        AutoScaleDimensions = New SizeF(7.0F, 15.0F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.Ivory
        ClientSize = New Size(757, 218)
        Controls.Add(BtnValidate)
        Controls.Add(PicChoices)
        Controls.Add(PicMatches)
        Controls.Add(PicQuestions)
        Controls.Add(PicActivity)
        Controls.Add(TxtAnswer)
        Controls.Add(TxtQuestion)
        Controls.Add(LblQuestion)
        Controls.Add(BtnCancel)
        Controls.Add(ChkCorrect)
        Controls.Add(LblAnswer)
        Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(4, 3, 4, 3)
        Name = "FrmQuestion"
        SizeGripStyle = SizeGripStyle.Hide
        StartPosition = FormStartPosition.CenterParent
        Text = "FrmQuestion"
        CType(PicActivity, ComponentModel.ISupportInitialize).EndInit()
        CType(PicQuestions, ComponentModel.ISupportInitialize).EndInit()
        CType(PicMatches, ComponentModel.ISupportInitialize).EndInit()
        CType(PicChoices, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents ChkCorrect As CheckBox
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnValidate As Button
    Friend WithEvents LblQuestion As Label
    Friend WithEvents LblAnswer As Label
    Friend WithEvents TxtQuestion As TextBox
    Friend WithEvents TxtAnswer As TextBox
    Friend WithEvents PicActivity As PictureBox
    Friend WithEvents PicQuestions As PictureBox
    Friend WithEvents PicMatches As PictureBox
    Friend WithEvents PicChoices As PictureBox
End Class
