<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHtml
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmHtml))
        Me.MnuHtml = New System.Windows.Forms.MenuStrip()
        Me.MnuChar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharUnderline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharBold = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharItalics = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharBof = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCharSup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHeaders = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTitle1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTitle2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTitle3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTitle4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHighlight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHighlight1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHighlight2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHighlight3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHighlight4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHighlight5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabelStandard = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabelDanger = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabelInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabelPrimary = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabelSuccess = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLabelWarning = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTables = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTableDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTableBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTableOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTableRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuTableGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlTop = New System.Windows.Forms.Panel()
        Me.BtnPicture = New System.Windows.Forms.Button()
        Me.BtnVideo = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnFontColor = New System.Windows.Forms.Button()
        Me.BtnBackColor = New System.Windows.Forms.Button()
        Me.BtnJustify = New System.Windows.Forms.Button()
        Me.BtnUnderline = New System.Windows.Forms.Button()
        Me.BtnRight = New System.Windows.Forms.Button()
        Me.BtnCenter = New System.Windows.Forms.Button()
        Me.BtnLeft = New System.Windows.Forms.Button()
        Me.BtnItalics = New System.Windows.Forms.Button()
        Me.BtnBold = New System.Windows.Forms.Button()
        Me.BtnSub = New System.Windows.Forms.Button()
        Me.BtnSup = New System.Windows.Forms.Button()
        Me.BtnGap = New System.Windows.Forms.Button()
        Me.SplHtml = New System.Windows.Forms.SplitContainer()
        Me.TxtEditor = New System.Windows.Forms.RichTextBox()
        Me.WebText = New System.Windows.Forms.WebBrowser()
        Me.MnuHtml.SuspendLayout()
        Me.PnlTop.SuspendLayout()
        CType(Me.SplHtml, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplHtml.Panel1.SuspendLayout()
        Me.SplHtml.Panel2.SuspendLayout()
        Me.SplHtml.SuspendLayout()
        Me.SuspendLayout()
        '
        'MnuHtml
        '
        Me.MnuHtml.BackColor = System.Drawing.Color.Ivory
        Me.MnuHtml.ImageScalingSize = New System.Drawing.Size(18, 18)
        Me.MnuHtml.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuChar, Me.MnuHeaders, Me.MnuHighlight, Me.MnuLabels, Me.MnuTables})
        Me.MnuHtml.Location = New System.Drawing.Point(0, 0)
        Me.MnuHtml.Name = "MnuHtml"
        Me.MnuHtml.Size = New System.Drawing.Size(1016, 24)
        Me.MnuHtml.TabIndex = 0
        '
        'MnuChar
        '
        Me.MnuChar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCharUnderline, Me.mnuCharBold, Me.mnuCharItalics, Me.mnuCharBof, Me.mnuCharSup, Me.mnuCharSub})
        Me.MnuChar.Name = "MnuChar"
        Me.MnuChar.Size = New System.Drawing.Size(75, 20)
        Me.MnuChar.Text = "Characters"
        '
        'mnuCharUnderline
        '
        Me.mnuCharUnderline.Image = CType(resources.GetObject("mnuCharUnderline.Image"), System.Drawing.Image)
        Me.mnuCharUnderline.Name = "mnuCharUnderline"
        Me.mnuCharUnderline.Size = New System.Drawing.Size(134, 24)
        Me.mnuCharUnderline.Text = "Underlined"
        '
        'mnuCharBold
        '
        Me.mnuCharBold.Image = CType(resources.GetObject("mnuCharBold.Image"), System.Drawing.Image)
        Me.mnuCharBold.Name = "mnuCharBold"
        Me.mnuCharBold.Size = New System.Drawing.Size(134, 24)
        Me.mnuCharBold.Text = "Bold"
        '
        'mnuCharItalics
        '
        Me.mnuCharItalics.Image = CType(resources.GetObject("mnuCharItalics.Image"), System.Drawing.Image)
        Me.mnuCharItalics.Name = "mnuCharItalics"
        Me.mnuCharItalics.Size = New System.Drawing.Size(134, 24)
        Me.mnuCharItalics.Text = "Italics"
        '
        'mnuCharBof
        '
        Me.mnuCharBof.Name = "mnuCharBof"
        Me.mnuCharBof.Size = New System.Drawing.Size(131, 6)
        '
        'mnuCharSup
        '
        Me.mnuCharSup.Image = CType(resources.GetObject("mnuCharSup.Image"), System.Drawing.Image)
        Me.mnuCharSup.Name = "mnuCharSup"
        Me.mnuCharSup.Size = New System.Drawing.Size(134, 24)
        Me.mnuCharSup.Text = "Supscript"
        '
        'mnuCharSub
        '
        Me.mnuCharSub.Image = CType(resources.GetObject("mnuCharSub.Image"), System.Drawing.Image)
        Me.mnuCharSub.Name = "mnuCharSub"
        Me.mnuCharSub.Size = New System.Drawing.Size(134, 24)
        Me.mnuCharSub.Text = "Subscript"
        '
        'MnuHeaders
        '
        Me.MnuHeaders.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuTitle1, Me.MnuTitle2, Me.MnuTitle3, Me.MnuTitle4})
        Me.MnuHeaders.Name = "MnuHeaders"
        Me.MnuHeaders.Size = New System.Drawing.Size(62, 20)
        Me.MnuHeaders.Text = "Headers"
        '
        'MnuTitle1
        '
        Me.MnuTitle1.Name = "MnuTitle1"
        Me.MnuTitle1.Size = New System.Drawing.Size(105, 22)
        Me.MnuTitle1.Tag = "1"
        Me.MnuTitle1.Text = "Title 1"
        '
        'MnuTitle2
        '
        Me.MnuTitle2.Name = "MnuTitle2"
        Me.MnuTitle2.Size = New System.Drawing.Size(105, 22)
        Me.MnuTitle2.Tag = "2"
        Me.MnuTitle2.Text = "Title 2"
        '
        'MnuTitle3
        '
        Me.MnuTitle3.Name = "MnuTitle3"
        Me.MnuTitle3.Size = New System.Drawing.Size(105, 22)
        Me.MnuTitle3.Tag = "3"
        Me.MnuTitle3.Text = "Title 3"
        '
        'MnuTitle4
        '
        Me.MnuTitle4.Name = "MnuTitle4"
        Me.MnuTitle4.Size = New System.Drawing.Size(105, 22)
        Me.MnuTitle4.Tag = "4"
        Me.MnuTitle4.Text = "Title4"
        '
        'MnuHighlight
        '
        Me.MnuHighlight.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuHighlight1, Me.MnuHighlight2, Me.MnuHighlight3, Me.MnuHighlight4, Me.MnuHighlight5})
        Me.MnuHighlight.Name = "MnuHighlight"
        Me.MnuHighlight.Size = New System.Drawing.Size(69, 20)
        Me.MnuHighlight.Text = "Highlight"
        '
        'MnuHighlight1
        '
        Me.MnuHighlight1.Name = "MnuHighlight1"
        Me.MnuHighlight1.Size = New System.Drawing.Size(180, 22)
        Me.MnuHighlight1.Tag = "1"
        Me.MnuHighlight1.Text = "Highlight-1"
        '
        'MnuHighlight2
        '
        Me.MnuHighlight2.Name = "MnuHighlight2"
        Me.MnuHighlight2.Size = New System.Drawing.Size(180, 22)
        Me.MnuHighlight2.Tag = "2"
        Me.MnuHighlight2.Text = "Highlight-2"
        '
        'MnuHighlight3
        '
        Me.MnuHighlight3.Name = "MnuHighlight3"
        Me.MnuHighlight3.Size = New System.Drawing.Size(180, 22)
        Me.MnuHighlight3.Tag = "3"
        Me.MnuHighlight3.Text = "Highlight-3"
        '
        'MnuHighlight4
        '
        Me.MnuHighlight4.Name = "MnuHighlight4"
        Me.MnuHighlight4.Size = New System.Drawing.Size(180, 22)
        Me.MnuHighlight4.Tag = "4"
        Me.MnuHighlight4.Text = "Highlight-4"
        '
        'MnuHighlight5
        '
        Me.MnuHighlight5.Name = "MnuHighlight5"
        Me.MnuHighlight5.Size = New System.Drawing.Size(180, 22)
        Me.MnuHighlight5.Tag = "5"
        Me.MnuHighlight5.Text = "Highlight-5"
        '
        'MnuLabels
        '
        Me.MnuLabels.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuLabelStandard, Me.MnuLabelDanger, Me.MnuLabelInfo, Me.MnuLabelPrimary, Me.MnuLabelSuccess, Me.MnuLabelWarning})
        Me.MnuLabels.Name = "MnuLabels"
        Me.MnuLabels.Size = New System.Drawing.Size(52, 20)
        Me.MnuLabels.Text = "Labels"
        '
        'MnuLabelStandard
        '
        Me.MnuLabelStandard.Name = "MnuLabelStandard"
        Me.MnuLabelStandard.Size = New System.Drawing.Size(180, 22)
        Me.MnuLabelStandard.Tag = "0"
        Me.MnuLabelStandard.Text = "Standard"
        '
        'MnuLabelDanger
        '
        Me.MnuLabelDanger.Name = "MnuLabelDanger"
        Me.MnuLabelDanger.Size = New System.Drawing.Size(180, 22)
        Me.MnuLabelDanger.Tag = "1"
        Me.MnuLabelDanger.Text = "Danger"
        '
        'MnuLabelInfo
        '
        Me.MnuLabelInfo.Name = "MnuLabelInfo"
        Me.MnuLabelInfo.Size = New System.Drawing.Size(180, 22)
        Me.MnuLabelInfo.Tag = "2"
        Me.MnuLabelInfo.Text = "Info"
        '
        'MnuLabelPrimary
        '
        Me.MnuLabelPrimary.Name = "MnuLabelPrimary"
        Me.MnuLabelPrimary.Size = New System.Drawing.Size(180, 22)
        Me.MnuLabelPrimary.Tag = "3"
        Me.MnuLabelPrimary.Text = "Primary"
        '
        'MnuLabelSuccess
        '
        Me.MnuLabelSuccess.Name = "MnuLabelSuccess"
        Me.MnuLabelSuccess.Size = New System.Drawing.Size(180, 22)
        Me.MnuLabelSuccess.Tag = "4"
        Me.MnuLabelSuccess.Text = "Success"
        '
        'MnuLabelWarning
        '
        Me.MnuLabelWarning.Name = "MnuLabelWarning"
        Me.MnuLabelWarning.Size = New System.Drawing.Size(180, 22)
        Me.MnuLabelWarning.Tag = "5"
        Me.MnuLabelWarning.Text = "Warning"
        '
        'MnuTables
        '
        Me.MnuTables.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuTableDefault, Me.MnuTableBlue, Me.MnuTableOrange, Me.MnuTableRed, Me.MnuTableGreen})
        Me.MnuTables.Name = "MnuTables"
        Me.MnuTables.Size = New System.Drawing.Size(51, 20)
        Me.MnuTables.Text = "Tables"
        '
        'MnuTableDefault
        '
        Me.MnuTableDefault.Image = CType(resources.GetObject("MnuTableDefault.Image"), System.Drawing.Image)
        Me.MnuTableDefault.Name = "MnuTableDefault"
        Me.MnuTableDefault.Size = New System.Drawing.Size(115, 24)
        Me.MnuTableDefault.Tag = "0"
        Me.MnuTableDefault.Text = "Default"
        '
        'MnuTableBlue
        '
        Me.MnuTableBlue.Image = CType(resources.GetObject("MnuTableBlue.Image"), System.Drawing.Image)
        Me.MnuTableBlue.Name = "MnuTableBlue"
        Me.MnuTableBlue.Size = New System.Drawing.Size(115, 24)
        Me.MnuTableBlue.Tag = "1"
        Me.MnuTableBlue.Text = "Blue"
        '
        'MnuTableOrange
        '
        Me.MnuTableOrange.Image = CType(resources.GetObject("MnuTableOrange.Image"), System.Drawing.Image)
        Me.MnuTableOrange.Name = "MnuTableOrange"
        Me.MnuTableOrange.Size = New System.Drawing.Size(115, 24)
        Me.MnuTableOrange.Tag = "2"
        Me.MnuTableOrange.Text = "Orange"
        '
        'MnuTableRed
        '
        Me.MnuTableRed.Image = CType(resources.GetObject("MnuTableRed.Image"), System.Drawing.Image)
        Me.MnuTableRed.Name = "MnuTableRed"
        Me.MnuTableRed.Size = New System.Drawing.Size(115, 24)
        Me.MnuTableRed.Tag = "3"
        Me.MnuTableRed.Text = "Red"
        '
        'MnuTableGreen
        '
        Me.MnuTableGreen.Image = CType(resources.GetObject("MnuTableGreen.Image"), System.Drawing.Image)
        Me.MnuTableGreen.Name = "MnuTableGreen"
        Me.MnuTableGreen.Size = New System.Drawing.Size(115, 24)
        Me.MnuTableGreen.Tag = "4"
        Me.MnuTableGreen.Text = "Green"
        '
        'PnlTop
        '
        Me.PnlTop.Controls.Add(Me.BtnPicture)
        Me.PnlTop.Controls.Add(Me.BtnVideo)
        Me.PnlTop.Controls.Add(Me.BtnOK)
        Me.PnlTop.Controls.Add(Me.BtnFontColor)
        Me.PnlTop.Controls.Add(Me.BtnBackColor)
        Me.PnlTop.Controls.Add(Me.BtnJustify)
        Me.PnlTop.Controls.Add(Me.BtnUnderline)
        Me.PnlTop.Controls.Add(Me.BtnRight)
        Me.PnlTop.Controls.Add(Me.BtnCenter)
        Me.PnlTop.Controls.Add(Me.BtnLeft)
        Me.PnlTop.Controls.Add(Me.BtnItalics)
        Me.PnlTop.Controls.Add(Me.BtnBold)
        Me.PnlTop.Controls.Add(Me.BtnSub)
        Me.PnlTop.Controls.Add(Me.BtnSup)
        Me.PnlTop.Controls.Add(Me.BtnGap)
        Me.PnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTop.Location = New System.Drawing.Point(0, 24)
        Me.PnlTop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PnlTop.Name = "PnlTop"
        Me.PnlTop.Size = New System.Drawing.Size(1016, 35)
        Me.PnlTop.TabIndex = 1
        '
        'BtnPicture
        '
        Me.BtnPicture.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnPicture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPicture.Image = CType(resources.GetObject("BtnPicture.Image"), System.Drawing.Image)
        Me.BtnPicture.Location = New System.Drawing.Point(303, 3)
        Me.BtnPicture.Name = "BtnPicture"
        Me.BtnPicture.Size = New System.Drawing.Size(28, 28)
        Me.BtnPicture.TabIndex = 13
        Me.BtnPicture.UseVisualStyleBackColor = False
        '
        'BtnVideo
        '
        Me.BtnVideo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnVideo.Image = CType(resources.GetObject("BtnVideo.Image"), System.Drawing.Image)
        Me.BtnVideo.Location = New System.Drawing.Point(334, 3)
        Me.BtnVideo.Name = "BtnVideo"
        Me.BtnVideo.Size = New System.Drawing.Size(28, 28)
        Me.BtnVideo.TabIndex = 1
        Me.BtnVideo.UseVisualStyleBackColor = False
        Me.BtnVideo.Visible = False
        '
        'BtnOK
        '
        Me.BtnOK.BackColor = System.Drawing.Color.LightGreen
        Me.BtnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOK.Location = New System.Drawing.Point(891, 3)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(117, 28)
        Me.BtnOK.TabIndex = 12
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'BtnFontColor
        '
        Me.BtnFontColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnFontColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFontColor.Image = CType(resources.GetObject("BtnFontColor.Image"), System.Drawing.Image)
        Me.BtnFontColor.Location = New System.Drawing.Point(212, 3)
        Me.BtnFontColor.Name = "BtnFontColor"
        Me.BtnFontColor.Size = New System.Drawing.Size(28, 28)
        Me.BtnFontColor.TabIndex = 11
        Me.BtnFontColor.UseVisualStyleBackColor = False
        '
        'BtnBackColor
        '
        Me.BtnBackColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnBackColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBackColor.Image = CType(resources.GetObject("BtnBackColor.Image"), System.Drawing.Image)
        Me.BtnBackColor.Location = New System.Drawing.Point(243, 3)
        Me.BtnBackColor.Name = "BtnBackColor"
        Me.BtnBackColor.Size = New System.Drawing.Size(28, 28)
        Me.BtnBackColor.TabIndex = 10
        Me.BtnBackColor.UseVisualStyleBackColor = False
        '
        'BtnJustify
        '
        Me.BtnJustify.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnJustify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnJustify.Image = CType(resources.GetObject("BtnJustify.Image"), System.Drawing.Image)
        Me.BtnJustify.Location = New System.Drawing.Point(800, 3)
        Me.BtnJustify.Name = "BtnJustify"
        Me.BtnJustify.Size = New System.Drawing.Size(28, 28)
        Me.BtnJustify.TabIndex = 9
        Me.BtnJustify.Tag = "3"
        Me.BtnJustify.UseVisualStyleBackColor = False
        '
        'BtnUnderline
        '
        Me.BtnUnderline.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnUnderline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnUnderline.Image = CType(resources.GetObject("BtnUnderline.Image"), System.Drawing.Image)
        Me.BtnUnderline.Location = New System.Drawing.Point(61, 3)
        Me.BtnUnderline.Name = "BtnUnderline"
        Me.BtnUnderline.Size = New System.Drawing.Size(28, 28)
        Me.BtnUnderline.TabIndex = 8
        Me.BtnUnderline.UseVisualStyleBackColor = False
        '
        'BtnRight
        '
        Me.BtnRight.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRight.Image = CType(resources.GetObject("BtnRight.Image"), System.Drawing.Image)
        Me.BtnRight.Location = New System.Drawing.Point(770, 3)
        Me.BtnRight.Name = "BtnRight"
        Me.BtnRight.Size = New System.Drawing.Size(28, 28)
        Me.BtnRight.TabIndex = 7
        Me.BtnRight.Tag = "2"
        Me.BtnRight.UseVisualStyleBackColor = False
        '
        'BtnCenter
        '
        Me.BtnCenter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnCenter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCenter.Image = CType(resources.GetObject("BtnCenter.Image"), System.Drawing.Image)
        Me.BtnCenter.Location = New System.Drawing.Point(740, 3)
        Me.BtnCenter.Name = "BtnCenter"
        Me.BtnCenter.Size = New System.Drawing.Size(28, 28)
        Me.BtnCenter.TabIndex = 6
        Me.BtnCenter.Tag = "1"
        Me.BtnCenter.UseVisualStyleBackColor = False
        '
        'BtnLeft
        '
        Me.BtnLeft.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnLeft.Image = CType(resources.GetObject("BtnLeft.Image"), System.Drawing.Image)
        Me.BtnLeft.Location = New System.Drawing.Point(709, 3)
        Me.BtnLeft.Name = "BtnLeft"
        Me.BtnLeft.Size = New System.Drawing.Size(28, 28)
        Me.BtnLeft.TabIndex = 5
        Me.BtnLeft.Tag = "0"
        Me.BtnLeft.UseVisualStyleBackColor = False
        '
        'BtnItalics
        '
        Me.BtnItalics.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnItalics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnItalics.Image = CType(resources.GetObject("BtnItalics.Image"), System.Drawing.Image)
        Me.BtnItalics.Location = New System.Drawing.Point(30, 3)
        Me.BtnItalics.Name = "BtnItalics"
        Me.BtnItalics.Size = New System.Drawing.Size(28, 28)
        Me.BtnItalics.TabIndex = 4
        Me.BtnItalics.UseVisualStyleBackColor = False
        '
        'BtnBold
        '
        Me.BtnBold.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnBold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBold.Image = CType(resources.GetObject("BtnBold.Image"), System.Drawing.Image)
        Me.BtnBold.Location = New System.Drawing.Point(0, 3)
        Me.BtnBold.Name = "BtnBold"
        Me.BtnBold.Size = New System.Drawing.Size(28, 28)
        Me.BtnBold.TabIndex = 2
        Me.BtnBold.UseVisualStyleBackColor = False
        '
        'BtnSub
        '
        Me.BtnSub.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSub.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSub.Image = CType(resources.GetObject("BtnSub.Image"), System.Drawing.Image)
        Me.BtnSub.Location = New System.Drawing.Point(152, 3)
        Me.BtnSub.Name = "BtnSub"
        Me.BtnSub.Size = New System.Drawing.Size(28, 28)
        Me.BtnSub.TabIndex = 3
        Me.BtnSub.UseVisualStyleBackColor = False
        '
        'BtnSup
        '
        Me.BtnSup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnSup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSup.Image = CType(resources.GetObject("BtnSup.Image"), System.Drawing.Image)
        Me.BtnSup.Location = New System.Drawing.Point(121, 3)
        Me.BtnSup.Name = "BtnSup"
        Me.BtnSup.Size = New System.Drawing.Size(28, 28)
        Me.BtnSup.TabIndex = 2
        Me.BtnSup.UseVisualStyleBackColor = False
        '
        'BtnGap
        '
        Me.BtnGap.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnGap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGap.Image = CType(resources.GetObject("BtnGap.Image"), System.Drawing.Image)
        Me.BtnGap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnGap.Location = New System.Drawing.Point(398, 3)
        Me.BtnGap.Name = "BtnGap"
        Me.BtnGap.Size = New System.Drawing.Size(175, 28)
        Me.BtnGap.TabIndex = 0
        Me.BtnGap.Text = "Gap"
        Me.BtnGap.UseVisualStyleBackColor = False
        '
        'SplHtml
        '
        Me.SplHtml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplHtml.Location = New System.Drawing.Point(0, 59)
        Me.SplHtml.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplHtml.Name = "SplHtml"
        '
        'SplHtml.Panel1
        '
        Me.SplHtml.Panel1.Controls.Add(Me.TxtEditor)
        '
        'SplHtml.Panel2
        '
        Me.SplHtml.Panel2.Controls.Add(Me.WebText)
        Me.SplHtml.Size = New System.Drawing.Size(1016, 460)
        Me.SplHtml.SplitterDistance = 483
        Me.SplHtml.SplitterWidth = 12
        Me.SplHtml.TabIndex = 2
        '
        'TxtEditor
        '
        Me.TxtEditor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtEditor.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEditor.Location = New System.Drawing.Point(0, 0)
        Me.TxtEditor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TxtEditor.Name = "TxtEditor"
        Me.TxtEditor.ShowSelectionMargin = True
        Me.TxtEditor.Size = New System.Drawing.Size(483, 460)
        Me.TxtEditor.TabIndex = 0
        Me.TxtEditor.Text = ""
        '
        'WebText
        '
        Me.WebText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebText.Location = New System.Drawing.Point(0, 0)
        Me.WebText.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebText.Name = "WebText"
        Me.WebText.ScriptErrorsSuppressed = True
        Me.WebText.Size = New System.Drawing.Size(521, 460)
        Me.WebText.TabIndex = 0
        '
        'FrmHtml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(1016, 519)
        Me.Controls.Add(Me.SplHtml)
        Me.Controls.Add(Me.PnlTop)
        Me.Controls.Add(Me.MnuHtml)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MnuHtml
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "FrmHtml"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmHTML"
        Me.MnuHtml.ResumeLayout(False)
        Me.MnuHtml.PerformLayout()
        Me.PnlTop.ResumeLayout(False)
        Me.SplHtml.Panel1.ResumeLayout(False)
        Me.SplHtml.Panel2.ResumeLayout(False)
        CType(Me.SplHtml, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplHtml.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MnuHtml As System.Windows.Forms.MenuStrip
    Friend WithEvents PnlTop As System.Windows.Forms.Panel
    Friend WithEvents SplHtml As System.Windows.Forms.SplitContainer
    Friend WithEvents TxtEditor As System.Windows.Forms.RichTextBox
    Friend WithEvents MnuChar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHeaders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTables As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharUnderline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharBold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharItalics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharSup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTitle1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTitle2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTitle3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTitle4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabelStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabelDanger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabelInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabelPrimary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabelSuccess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLabelWarning As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTableDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTableBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTableOrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTableRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTableGreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebText As System.Windows.Forms.WebBrowser
    Friend WithEvents BtnGap As System.Windows.Forms.Button
    Friend WithEvents BtnPicture As System.Windows.Forms.Button
    Friend WithEvents BtnVideo As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnFontColor As System.Windows.Forms.Button
    Friend WithEvents BtnBackColor As System.Windows.Forms.Button
    Friend WithEvents BtnJustify As System.Windows.Forms.Button
    Friend WithEvents BtnUnderline As System.Windows.Forms.Button
    Friend WithEvents BtnRight As System.Windows.Forms.Button
    Friend WithEvents BtnCenter As System.Windows.Forms.Button
    Friend WithEvents BtnLeft As System.Windows.Forms.Button
    Friend WithEvents BtnItalics As System.Windows.Forms.Button
    Friend WithEvents BtnBold As System.Windows.Forms.Button
    Friend WithEvents BtnSub As System.Windows.Forms.Button
    Friend WithEvents BtnSup As System.Windows.Forms.Button
    Friend WithEvents mnuCharBof As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuHighlight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHighlight1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHighlight2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHighlight3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHighlight4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuHighlight5 As System.Windows.Forms.ToolStripMenuItem
End Class
