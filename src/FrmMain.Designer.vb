Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required method for Designer support - do not modify the contents of this method with the code editor.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MnuMain = New System.Windows.Forms.MenuStrip()
        Me.MnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileBuildRENTELIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileBuildZIP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileImportRENTELIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileDummy1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuFileSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuFileDummy2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentFileAudio = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentFileTTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentFileVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentInstructions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentBookmarks = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentSubtitles = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentImages = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContentDummy = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuContentExercise = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettingsDebugMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettingsImportRENTELIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettingsProtectedRENTELIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettingsChangeCopyright = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettingsCompactRENTELIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuSettingsProtectionCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblDebug = New System.Windows.Forms.Label()
        Me.LstLocked = New System.Windows.Forms.ImageList(Me.components)
        Me.SplContainer = New System.Windows.Forms.SplitContainer()
        Me.PnlContentExercise = New System.Windows.Forms.Panel()
        Me.PnlContentExerciseR = New System.Windows.Forms.Panel()
        Me.PnlActivities = New System.Windows.Forms.Panel()
        Me.TabActivities = New System.Windows.Forms.TabControl()
        Me.TabDescription = New System.Windows.Forms.TabPage()
        Me.LblActDescription = New System.Windows.Forms.Label()
        Me.TxtActDescription = New System.Windows.Forms.TextBox()
        Me.BtnActDescHTML = New System.Windows.Forms.Button()
        Me.BtnActDescriptionOK = New System.Windows.Forms.Button()
        Me.TabTextArea = New System.Windows.Forms.TabPage()
        Me.NumActTextArea = New System.Windows.Forms.NumericUpDown()
        Me.LblActTextArea = New System.Windows.Forms.Label()
        Me.BtnActTextAreaOK = New System.Windows.Forms.Button()
        Me.TabGapFill = New System.Windows.Forms.TabPage()
        Me.BtnGapfillImport = New System.Windows.Forms.Button()
        Me.ChkCase = New System.Windows.Forms.CheckBox()
        Me.BtnGapfillHtml = New System.Windows.Forms.Button()
        Me.TxtActGapfill = New System.Windows.Forms.TextBox()
        Me.LblActGapfill = New System.Windows.Forms.Label()
        Me.BtnActGapfillOK = New System.Windows.Forms.Button()
        Me.TabQuestion = New System.Windows.Forms.TabPage()
        Me.GrdActQuestions = New System.Windows.Forms.DataGridView()
        Me.DgvQuestionQuestion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgvQuestionAnswer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnActQuestionClear = New System.Windows.Forms.Button()
        Me.BtnActQuestionEdit = New System.Windows.Forms.Button()
        Me.BtnActQuestionAdd = New System.Windows.Forms.Button()
        Me.BtnActQuestionMoveDown = New System.Windows.Forms.Button()
        Me.BtnActQuestionMoveUp = New System.Windows.Forms.Button()
        Me.LblActQuestions = New System.Windows.Forms.Label()
        Me.BtnActQuestionOK = New System.Windows.Forms.Button()
        Me.TabMatches = New System.Windows.Forms.TabPage()
        Me.GrdActMatches = New System.Windows.Forms.DataGridView()
        Me.dgvMatchMatch1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvMatchMatch2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnActMatchClear = New System.Windows.Forms.Button()
        Me.BtnActMatchEdit = New System.Windows.Forms.Button()
        Me.BtnActMatchAdd = New System.Windows.Forms.Button()
        Me.BtnActMatchesMoveDown = New System.Windows.Forms.Button()
        Me.BtnActMatchesMoveUp = New System.Windows.Forms.Button()
        Me.LblActMatches = New System.Windows.Forms.Label()
        Me.BtnActMatchesOK = New System.Windows.Forms.Button()
        Me.TabChoices = New System.Windows.Forms.TabPage()
        Me.GrdActChoices = New System.Windows.Forms.DataGridView()
        Me.DgvChoiceOption = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgvChoiceTrue = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.BtnActChoiceClear = New System.Windows.Forms.Button()
        Me.BtnActChoiceEdit = New System.Windows.Forms.Button()
        Me.BtnActChoiceAdd = New System.Windows.Forms.Button()
        Me.BtnActChoicesMoveDown = New System.Windows.Forms.Button()
        Me.BtnActChoicesMoveUp = New System.Windows.Forms.Button()
        Me.LblActChoices = New System.Windows.Forms.Label()
        Me.BtnActChoicesOK = New System.Windows.Forms.Button()
        Me.PanExercise = New System.Windows.Forms.Panel()
        Me.CmbExVoiceInsert = New System.Windows.Forms.ComboBox()
        Me.CmbExSubtitles = New System.Windows.Forms.ComboBox()
        Me.CmbExStateBegin = New System.Windows.Forms.ComboBox()
        Me.CmbExStateEnd = New System.Windows.Forms.ComboBox()
        Me.NumExDuration = New System.Windows.Forms.NumericUpDown()
        Me.NumExBkStart = New System.Windows.Forms.NumericUpDown()
        Me.NumExBkEnd = New System.Windows.Forms.NumericUpDown()
        Me.TxtExTitle = New System.Windows.Forms.TextBox()
        Me.TxtExDescription = New System.Windows.Forms.TextBox()
        Me.LblExSeconds = New System.Windows.Forms.Label()
        Me.LblExEnd = New System.Windows.Forms.Label()
        Me.LblExBEgin = New System.Windows.Forms.Label()
        Me.LblExState = New System.Windows.Forms.Label()
        Me.LblExSubtitles = New System.Windows.Forms.Label()
        Me.LblExBookmarks = New System.Windows.Forms.Label()
        Me.LblExVoiceInsert = New System.Windows.Forms.Label()
        Me.LblExDescription = New System.Windows.Forms.Label()
        Me.LblExDuration = New System.Windows.Forms.Label()
        Me.LblExTitle = New System.Windows.Forms.Label()
        Me.BtnExHTML = New System.Windows.Forms.Button()
        Me.BtnExOK = New System.Windows.Forms.Button()
        Me.PnlRoot = New System.Windows.Forms.Panel()
        Me.BtnRootValid = New System.Windows.Forms.Button()
        Me.BtnRootHTML = New System.Windows.Forms.Button()
        Me.TxtRootNotes = New System.Windows.Forms.TextBox()
        Me.TxtRootDescription = New System.Windows.Forms.TextBox()
        Me.TxtRootName = New System.Windows.Forms.TextBox()
        Me.LblRootNotes = New System.Windows.Forms.Label()
        Me.LblRootDescription = New System.Windows.Forms.Label()
        Me.LblRootName = New System.Windows.Forms.Label()
        Me.TreLesson = New System.Windows.Forms.TreeView()
        Me.LstImages = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlContentExerciseL = New System.Windows.Forms.Panel()
        Me.BtnNodeDown = New System.Windows.Forms.Button()
        Me.BtnNodeUp = New System.Windows.Forms.Button()
        Me.BtnPanelContent = New System.Windows.Forms.Button()
        Me.PnlDummy = New System.Windows.Forms.Panel()
        Me.PnlSubtitles = New System.Windows.Forms.Panel()
        Me.PnlSubtitlesR = New System.Windows.Forms.Panel()
        Me.TabSubtitles = New System.Windows.Forms.TabControl()
        Me.PagSubtitleAdd = New System.Windows.Forms.TabPage()
        Me.PnlSubtitlesL = New System.Windows.Forms.Panel()
        Me.BtnSubtitlesExport = New System.Windows.Forms.Button()
        Me.BtnSubtitlesImport = New System.Windows.Forms.Button()
        Me.ChkAutoSubtitle = New System.Windows.Forms.CheckBox()
        Me.BtnPanelSubtitles = New System.Windows.Forms.Button()
        Me.PopPanels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.popPanelHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlImages = New System.Windows.Forms.Panel()
        Me.PnlImagesR = New System.Windows.Forms.Panel()
        Me.TabImages = New System.Windows.Forms.TabControl()
        Me.PagImageAdd = New System.Windows.Forms.TabPage()
        Me.PnlImagesL = New System.Windows.Forms.Panel()
        Me.BtnPanelImages = New System.Windows.Forms.Button()
        Me.PnlBookmarks = New System.Windows.Forms.Panel()
        Me.PnlBookmarksR = New System.Windows.Forms.Panel()
        Me.TabBookmarks = New System.Windows.Forms.TabControl()
        Me.PagBookmarkAdd = New System.Windows.Forms.TabPage()
        Me.PnlBookmarksL = New System.Windows.Forms.Panel()
        Me.BtnImportBks = New System.Windows.Forms.Button()
        Me.BtnPanelBookmarks = New System.Windows.Forms.Button()
        Me.PnlInstructions = New System.Windows.Forms.Panel()
        Me.PnlInstructionsR = New System.Windows.Forms.Panel()
        Me.BtnRtfRedo = New System.Windows.Forms.Button()
        Me.BtnRtfUndo = New System.Windows.Forms.Button()
        Me.BtnRtfUnderlined = New System.Windows.Forms.Button()
        Me.BtnRtfStrike = New System.Windows.Forms.Button()
        Me.BtnRtfItalics = New System.Windows.Forms.Button()
        Me.BtnRtfCentre = New System.Windows.Forms.Button()
        Me.BtnRtfLeft = New System.Windows.Forms.Button()
        Me.BtnRtfFont = New System.Windows.Forms.Button()
        Me.BtnRtfSizePlus = New System.Windows.Forms.Button()
        Me.BtnRtfCopy = New System.Windows.Forms.Button()
        Me.BtnRtfBold = New System.Windows.Forms.Button()
        Me.BtnRtfRight = New System.Windows.Forms.Button()
        Me.BtnRtfBackcolor = New System.Windows.Forms.Button()
        Me.BtnRtfTextColor = New System.Windows.Forms.Button()
        Me.BtnRtfCut = New System.Windows.Forms.Button()
        Me.BtnRtfPaste = New System.Windows.Forms.Button()
        Me.BtnRtfSizeMinus = New System.Windows.Forms.Button()
        Me.RtfInstructions = New System.Windows.Forms.RichTextBox()
        Me.ChkInstClose = New System.Windows.Forms.CheckBox()
        Me.PnlInstructionsL = New System.Windows.Forms.Panel()
        Me.BtnRtfOK = New System.Windows.Forms.Button()
        Me.BtnRtfImport = New System.Windows.Forms.Button()
        Me.BtnRtfSaveAs = New System.Windows.Forms.Button()
        Me.BtnPanelInstructions = New System.Windows.Forms.Button()
        Me.PnlTTS = New System.Windows.Forms.Panel()
        Me.PnlTTSR = New System.Windows.Forms.Panel()
        Me.RtfTTS = New System.Windows.Forms.RichTextBox()
        Me.PicFlag = New System.Windows.Forms.PictureBox()
        Me.LblAgeTTS = New System.Windows.Forms.Label()
        Me.LblCultureTTS = New System.Windows.Forms.Label()
        Me.LblGenderTTS = New System.Windows.Forms.Label()
        Me.LblTTSFast = New System.Windows.Forms.Label()
        Me.LblTTSNormal = New System.Windows.Forms.Label()
        Me.LblTTSSlow = New System.Windows.Forms.Label()
        Me.TrkTTS = New System.Windows.Forms.TrackBar()
        Me.PicGender = New System.Windows.Forms.PictureBox()
        Me.PicMale = New System.Windows.Forms.PictureBox()
        Me.PicFemale = New System.Windows.Forms.PictureBox()
        Me.CmbTTS = New System.Windows.Forms.ComboBox()
        Me.CmbCultures = New System.Windows.Forms.ComboBox()
        Me.PnlTTSL = New System.Windows.Forms.Panel()
        Me.BtnImportTTS = New System.Windows.Forms.Button()
        Me.BtnRecordTTS = New System.Windows.Forms.Button()
        Me.BtnStopTTS = New System.Windows.Forms.Button()
        Me.BtnPlayTTS = New System.Windows.Forms.Button()
        Me.BtnPanelTTS = New System.Windows.Forms.Button()
        Me.PnlVideo = New System.Windows.Forms.Panel()
        Me.PnlVideoR = New System.Windows.Forms.Panel()
        Me.VlcVideo = New LibVLCSharp.WinForms.VideoView()
        Me.PnlVideoL = New System.Windows.Forms.Panel()
        Me.PnlMedia = New System.Windows.Forms.Panel()
        Me.PnlMediaR = New System.Windows.Forms.Panel()
        Me.LblMediaFilename = New System.Windows.Forms.Label()
        Me.TxtMediaFilename = New System.Windows.Forms.Label()
        Me.PicPause = New System.Windows.Forms.PictureBox()
        Me.PicPlay = New System.Windows.Forms.PictureBox()
        Me.PicCursor = New System.Windows.Forms.PictureBox()
        Me.PicSub = New System.Windows.Forms.PictureBox()
        Me.PicImg = New System.Windows.Forms.PictureBox()
        Me.PicBk = New System.Windows.Forms.PictureBox()
        Me.PicGraphe = New System.Windows.Forms.PictureBox()
        Me.PnlMediaL = New System.Windows.Forms.Panel()
        Me.BtnVideoStop = New System.Windows.Forms.Button()
        Me.BtnVideoPlay = New System.Windows.Forms.Button()
        Me.ChkExtraTime = New System.Windows.Forms.CheckBox()
        Me.NumExtraTime = New System.Windows.Forms.NumericUpDown()
        Me.LblMediaDuration = New System.Windows.Forms.Label()
        Me.LblMediaPosition = New System.Windows.Forms.Label()
        Me.LblZoomX4 = New System.Windows.Forms.Label()
        Me.LblZoomX2 = New System.Windows.Forms.Label()
        Me.LblZoom1 = New System.Windows.Forms.Label()
        Me.LblZoomX05 = New System.Windows.Forms.Label()
        Me.LblZoomX025 = New System.Windows.Forms.Label()
        Me.BtnAudioStop = New System.Windows.Forms.Button()
        Me.BtnAudioPlay = New System.Windows.Forms.Button()
        Me.BtnPanelMedia = New System.Windows.Forms.Button()
        Me.TrkZoom = New System.Windows.Forms.TrackBar()
        Me.TmrAudio = New System.Windows.Forms.Timer(Me.components)
        Me.PopRoot = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PopRootExerciseAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExercise = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PopExAddDescription = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExAddTextArea = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExAddGapfill = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExAddQuestion = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExAddMatches = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExAddChoices = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExDummy1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PopExDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopExDummy2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PopExDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopActivity = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PopActivityDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.TmrTTS = New System.Windows.Forms.Timer(Me.components)
        Me.TmrVideo = New System.Windows.Forms.Timer(Me.components)
        Me.MnuMain.SuspendLayout()
        CType(Me.SplContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplContainer.Panel1.SuspendLayout()
        Me.SplContainer.Panel2.SuspendLayout()
        Me.SplContainer.SuspendLayout()
        Me.PnlContentExercise.SuspendLayout()
        Me.PnlContentExerciseR.SuspendLayout()
        Me.PnlActivities.SuspendLayout()
        Me.TabActivities.SuspendLayout()
        Me.TabDescription.SuspendLayout()
        Me.TabTextArea.SuspendLayout()
        CType(Me.NumActTextArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGapFill.SuspendLayout()
        Me.TabQuestion.SuspendLayout()
        CType(Me.GrdActQuestions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMatches.SuspendLayout()
        CType(Me.GrdActMatches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabChoices.SuspendLayout()
        CType(Me.GrdActChoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanExercise.SuspendLayout()
        CType(Me.NumExDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumExBkStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumExBkEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlRoot.SuspendLayout()
        Me.PnlContentExerciseL.SuspendLayout()
        Me.PnlSubtitles.SuspendLayout()
        Me.PnlSubtitlesR.SuspendLayout()
        Me.TabSubtitles.SuspendLayout()
        Me.PnlSubtitlesL.SuspendLayout()
        Me.PopPanels.SuspendLayout()
        Me.PnlImages.SuspendLayout()
        Me.PnlImagesR.SuspendLayout()
        Me.TabImages.SuspendLayout()
        Me.PnlImagesL.SuspendLayout()
        Me.PnlBookmarks.SuspendLayout()
        Me.PnlBookmarksR.SuspendLayout()
        Me.TabBookmarks.SuspendLayout()
        Me.PnlBookmarksL.SuspendLayout()
        Me.PnlInstructions.SuspendLayout()
        Me.PnlInstructionsR.SuspendLayout()
        Me.PnlInstructionsL.SuspendLayout()
        Me.PnlTTS.SuspendLayout()
        Me.PnlTTSR.SuspendLayout()
        CType(Me.PicFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkTTS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicMale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFemale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlTTSL.SuspendLayout()
        Me.PnlVideo.SuspendLayout()
        Me.PnlVideoR.SuspendLayout()
        CType(Me.VlcVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMedia.SuspendLayout()
        Me.PnlMediaR.SuspendLayout()
        CType(Me.PicPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCursor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicImg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicGraphe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMediaL.SuspendLayout()
        CType(Me.NumExtraTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopRoot.SuspendLayout()
        Me.PopExercise.SuspendLayout()
        Me.PopActivity.SuspendLayout()
        Me.SuspendLayout()
        '
        'MnuMain
        '
        Me.MnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFile, Me.MnuContent, Me.MnuLanguage, Me.MnuSettings, Me.MnuAbout})
        Me.MnuMain.Location = New System.Drawing.Point(0, 0)
        Me.MnuMain.Name = "MnuMain"
        Me.MnuMain.Size = New System.Drawing.Size(1141, 32)
        Me.MnuMain.TabIndex = 0
        Me.MnuMain.Text = "MenuStrip1"
        '
        'MnuFile
        '
        Me.MnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuFileNew, Me.MnuFileOpen, Me.MnuFileSave, Me.MnuFileSaveAs, Me.MnuFileBuildRENTELIO, Me.MnuFileBuildZIP, Me.MnuFileImportRENTELIO, Me.MnuFileDummy1, Me.MnuFileSettings, Me.MnuFileDummy2, Me.MnuFileExit})
        Me.MnuFile.Image = CType(resources.GetObject("MnuFile.Image"), System.Drawing.Image)
        Me.MnuFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFile.Name = "MnuFile"
        Me.MnuFile.Size = New System.Drawing.Size(61, 28)
        Me.MnuFile.Text = "File"
        '
        'MnuFileNew
        '
        Me.MnuFileNew.Image = CType(resources.GetObject("MnuFileNew.Image"), System.Drawing.Image)
        Me.MnuFileNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileNew.Name = "MnuFileNew"
        Me.MnuFileNew.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileNew.Text = "New"
        '
        'MnuFileOpen
        '
        Me.MnuFileOpen.Image = CType(resources.GetObject("MnuFileOpen.Image"), System.Drawing.Image)
        Me.MnuFileOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileOpen.Name = "MnuFileOpen"
        Me.MnuFileOpen.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileOpen.Text = "Open a Project..."
        '
        'MnuFileSave
        '
        Me.MnuFileSave.Enabled = False
        Me.MnuFileSave.Image = CType(resources.GetObject("MnuFileSave.Image"), System.Drawing.Image)
        Me.MnuFileSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileSave.Name = "MnuFileSave"
        Me.MnuFileSave.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileSave.Text = "Save the Project"
        '
        'MnuFileSaveAs
        '
        Me.MnuFileSaveAs.Enabled = False
        Me.MnuFileSaveAs.Image = CType(resources.GetObject("MnuFileSaveAs.Image"), System.Drawing.Image)
        Me.MnuFileSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileSaveAs.Name = "MnuFileSaveAs"
        Me.MnuFileSaveAs.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileSaveAs.Text = "Save the Project as..."
        '
        'MnuFileBuildRENTELIO
        '
        Me.MnuFileBuildRENTELIO.Enabled = False
        Me.MnuFileBuildRENTELIO.Image = CType(resources.GetObject("MnuFileBuildRENTELIO.Image"), System.Drawing.Image)
        Me.MnuFileBuildRENTELIO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileBuildRENTELIO.Name = "MnuFileBuildRENTELIO"
        Me.MnuFileBuildRENTELIO.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileBuildRENTELIO.Text = "Create a RENTELIO file"
        '
        'MnuFileBuildZIP
        '
        Me.MnuFileBuildZIP.Enabled = False
        Me.MnuFileBuildZIP.Image = CType(resources.GetObject("MnuFileBuildZIP.Image"), System.Drawing.Image)
        Me.MnuFileBuildZIP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileBuildZIP.Name = "MnuFileBuildZIP"
        Me.MnuFileBuildZIP.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileBuildZIP.Text = "Create a ZIP file"
        '
        'MnuFileImportRENTELIO
        '
        Me.MnuFileImportRENTELIO.Image = CType(resources.GetObject("MnuFileImportRENTELIO.Image"), System.Drawing.Image)
        Me.MnuFileImportRENTELIO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileImportRENTELIO.Name = "MnuFileImportRENTELIO"
        Me.MnuFileImportRENTELIO.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileImportRENTELIO.Text = "Import RENTELIO..."
        Me.MnuFileImportRENTELIO.Visible = False
        '
        'MnuFileDummy1
        '
        Me.MnuFileDummy1.Name = "MnuFileDummy1"
        Me.MnuFileDummy1.Size = New System.Drawing.Size(186, 6)
        '
        'MnuFileSettings
        '
        Me.MnuFileSettings.Image = CType(resources.GetObject("MnuFileSettings.Image"), System.Drawing.Image)
        Me.MnuFileSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileSettings.Name = "MnuFileSettings"
        Me.MnuFileSettings.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileSettings.Text = "Preferences"
        '
        'MnuFileDummy2
        '
        Me.MnuFileDummy2.Name = "MnuFileDummy2"
        Me.MnuFileDummy2.Size = New System.Drawing.Size(186, 6)
        '
        'MnuFileExit
        '
        Me.MnuFileExit.Image = CType(resources.GetObject("MnuFileExit.Image"), System.Drawing.Image)
        Me.MnuFileExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuFileExit.Name = "MnuFileExit"
        Me.MnuFileExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.MnuFileExit.Size = New System.Drawing.Size(189, 30)
        Me.MnuFileExit.Text = "Quit"
        '
        'MnuContent
        '
        Me.MnuContent.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuContentFile, Me.MnuContentInstructions, Me.MnuContentBookmarks, Me.MnuContentSubtitles, Me.MnuContentImages, Me.MnuContentDummy, Me.MnuContentExercise})
        Me.MnuContent.Enabled = False
        Me.MnuContent.Image = CType(resources.GetObject("MnuContent.Image"), System.Drawing.Image)
        Me.MnuContent.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContent.Name = "MnuContent"
        Me.MnuContent.Size = New System.Drawing.Size(86, 28)
        Me.MnuContent.Text = "Content"
        '
        'MnuContentFile
        '
        Me.MnuContentFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuContentFileAudio, Me.MnuContentFileTTS, Me.MnuContentFileVideo})
        Me.MnuContentFile.Image = CType(resources.GetObject("MnuContentFile.Image"), System.Drawing.Image)
        Me.MnuContentFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentFile.Name = "MnuContentFile"
        Me.MnuContentFile.Size = New System.Drawing.Size(177, 30)
        Me.MnuContentFile.Text = "Master Document"
        '
        'MnuContentFileAudio
        '
        Me.MnuContentFileAudio.Image = CType(resources.GetObject("MnuContentFileAudio.Image"), System.Drawing.Image)
        Me.MnuContentFileAudio.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentFileAudio.Name = "MnuContentFileAudio"
        Me.MnuContentFileAudio.Size = New System.Drawing.Size(158, 30)
        Me.MnuContentFileAudio.Text = "Audio"
        '
        'MnuContentFileTTS
        '
        Me.MnuContentFileTTS.Image = CType(resources.GetObject("MnuContentFileTTS.Image"), System.Drawing.Image)
        Me.MnuContentFileTTS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentFileTTS.Name = "MnuContentFileTTS"
        Me.MnuContentFileTTS.Size = New System.Drawing.Size(158, 30)
        Me.MnuContentFileTTS.Text = "Text to Speech"
        '
        'MnuContentFileVideo
        '
        Me.MnuContentFileVideo.Image = CType(resources.GetObject("MnuContentFileVideo.Image"), System.Drawing.Image)
        Me.MnuContentFileVideo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentFileVideo.Name = "MnuContentFileVideo"
        Me.MnuContentFileVideo.Size = New System.Drawing.Size(158, 30)
        Me.MnuContentFileVideo.Text = "Video"
        '
        'MnuContentInstructions
        '
        Me.MnuContentInstructions.Image = CType(resources.GetObject("MnuContentInstructions.Image"), System.Drawing.Image)
        Me.MnuContentInstructions.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentInstructions.Name = "MnuContentInstructions"
        Me.MnuContentInstructions.Size = New System.Drawing.Size(177, 30)
        Me.MnuContentInstructions.Text = "Instructions"
        '
        'MnuContentBookmarks
        '
        Me.MnuContentBookmarks.Enabled = False
        Me.MnuContentBookmarks.Image = CType(resources.GetObject("MnuContentBookmarks.Image"), System.Drawing.Image)
        Me.MnuContentBookmarks.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentBookmarks.Name = "MnuContentBookmarks"
        Me.MnuContentBookmarks.Size = New System.Drawing.Size(177, 30)
        Me.MnuContentBookmarks.Text = "Bookmarks"
        '
        'MnuContentSubtitles
        '
        Me.MnuContentSubtitles.Enabled = False
        Me.MnuContentSubtitles.Image = CType(resources.GetObject("MnuContentSubtitles.Image"), System.Drawing.Image)
        Me.MnuContentSubtitles.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentSubtitles.Name = "MnuContentSubtitles"
        Me.MnuContentSubtitles.Size = New System.Drawing.Size(177, 30)
        Me.MnuContentSubtitles.Text = "Subtitles"
        '
        'MnuContentImages
        '
        Me.MnuContentImages.Enabled = False
        Me.MnuContentImages.Image = CType(resources.GetObject("MnuContentImages.Image"), System.Drawing.Image)
        Me.MnuContentImages.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentImages.Name = "MnuContentImages"
        Me.MnuContentImages.Size = New System.Drawing.Size(177, 30)
        Me.MnuContentImages.Text = "Images"
        '
        'MnuContentDummy
        '
        Me.MnuContentDummy.Name = "MnuContentDummy"
        Me.MnuContentDummy.Size = New System.Drawing.Size(174, 6)
        '
        'MnuContentExercise
        '
        Me.MnuContentExercise.Image = CType(resources.GetObject("MnuContentExercise.Image"), System.Drawing.Image)
        Me.MnuContentExercise.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuContentExercise.Name = "MnuContentExercise"
        Me.MnuContentExercise.Size = New System.Drawing.Size(177, 30)
        Me.MnuContentExercise.Text = "Content Exercise"
        '
        'MnuLanguage
        '
        Me.MnuLanguage.Image = CType(resources.GetObject("MnuLanguage.Image"), System.Drawing.Image)
        Me.MnuLanguage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuLanguage.Name = "MnuLanguage"
        Me.MnuLanguage.Size = New System.Drawing.Size(115, 28)
        Me.MnuLanguage.Text = "User Interface"
        '
        'MnuSettings
        '
        Me.MnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuSettingsDebugMode, Me.MnuSettingsImportRENTELIO, Me.MnuSettingsProtectedRENTELIO, Me.MnuSettingsChangeCopyright, Me.MnuSettingsCompactRENTELIO, Me.MnuSettingsProtectionCode})
        Me.MnuSettings.Image = CType(resources.GetObject("MnuSettings.Image"), System.Drawing.Image)
        Me.MnuSettings.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettings.Name = "MnuSettings"
        Me.MnuSettings.Size = New System.Drawing.Size(85, 28)
        Me.MnuSettings.Text = "Settings"
        '
        'MnuSettingsDebugMode
        '
        Me.MnuSettingsDebugMode.Image = CType(resources.GetObject("MnuSettingsDebugMode.Image"), System.Drawing.Image)
        Me.MnuSettingsDebugMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettingsDebugMode.Name = "MnuSettingsDebugMode"
        Me.MnuSettingsDebugMode.Size = New System.Drawing.Size(192, 30)
        Me.MnuSettingsDebugMode.Text = "Debug Mode"
        '
        'MnuSettingsImportRENTELIO
        '
        Me.MnuSettingsImportRENTELIO.Image = CType(resources.GetObject("MnuSettingsImportRENTELIO.Image"), System.Drawing.Image)
        Me.MnuSettingsImportRENTELIO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettingsImportRENTELIO.Name = "MnuSettingsImportRENTELIO"
        Me.MnuSettingsImportRENTELIO.Size = New System.Drawing.Size(192, 30)
        Me.MnuSettingsImportRENTELIO.Text = "RENTELIO files import"
        '
        'MnuSettingsProtectedRENTELIO
        '
        Me.MnuSettingsProtectedRENTELIO.Image = CType(resources.GetObject("MnuSettingsProtectedRENTELIO.Image"), System.Drawing.Image)
        Me.MnuSettingsProtectedRENTELIO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettingsProtectedRENTELIO.Name = "MnuSettingsProtectedRENTELIO"
        Me.MnuSettingsProtectedRENTELIO.Size = New System.Drawing.Size(192, 30)
        Me.MnuSettingsProtectedRENTELIO.Text = "Allow protected RENTELIO"
        '
        'MnuSettingsChangeCopyright
        '
        Me.MnuSettingsChangeCopyright.Image = CType(resources.GetObject("MnuSettingsChangeCopyright.Image"), System.Drawing.Image)
        Me.MnuSettingsChangeCopyright.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettingsChangeCopyright.Name = "MnuSettingsChangeCopyright"
        Me.MnuSettingsChangeCopyright.Size = New System.Drawing.Size(192, 30)
        Me.MnuSettingsChangeCopyright.Text = "Update Copyright"
        '
        'MnuSettingsCompactRENTELIO
        '
        Me.MnuSettingsCompactRENTELIO.Image = CType(resources.GetObject("MnuSettingsCompactRENTELIO.Image"), System.Drawing.Image)
        Me.MnuSettingsCompactRENTELIO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettingsCompactRENTELIO.Name = "MnuSettingsCompactRENTELIO"
        Me.MnuSettingsCompactRENTELIO.Size = New System.Drawing.Size(192, 30)
        Me.MnuSettingsCompactRENTELIO.Text = "Compact RENTELIO file"
        '
        'MnuSettingsProtectionCode
        '
        Me.MnuSettingsProtectionCode.Image = CType(resources.GetObject("MnuSettingsProtectionCode.Image"), System.Drawing.Image)
        Me.MnuSettingsProtectionCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuSettingsProtectionCode.Name = "MnuSettingsProtectionCode"
        Me.MnuSettingsProtectionCode.Size = New System.Drawing.Size(192, 30)
        Me.MnuSettingsProtectionCode.Text = "Protection code"
        '
        'MnuAbout
        '
        Me.MnuAbout.Image = CType(resources.GetObject("MnuAbout.Image"), System.Drawing.Image)
        Me.MnuAbout.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MnuAbout.Name = "MnuAbout"
        Me.MnuAbout.Size = New System.Drawing.Size(76, 28)
        Me.MnuAbout.Text = "About"
        '
        'LblDebug
        '
        Me.LblDebug.AutoSize = True
        Me.LblDebug.BackColor = System.Drawing.Color.LightYellow
        Me.LblDebug.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblDebug.Location = New System.Drawing.Point(514, 2)
        Me.LblDebug.Name = "LblDebug"
        Me.LblDebug.Size = New System.Drawing.Size(18, 15)
        Me.LblDebug.TabIndex = 1
        Me.LblDebug.Text = "..."
        Me.LblDebug.Visible = False
        '
        'LstLocked
        '
        Me.LstLocked.ImageStream = CType(resources.GetObject("LstLocked.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LstLocked.TransparentColor = System.Drawing.Color.Transparent
        Me.LstLocked.Images.SetKeyName(0, "mLock.png")
        Me.LstLocked.Images.SetKeyName(1, "mUnlock.png")
        '
        'SplContainer
        '
        Me.SplContainer.BackColor = System.Drawing.Color.FromArgb(3, 170, 109)
        Me.SplContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplContainer.Location = New System.Drawing.Point(0, 32)
        Me.SplContainer.Name = "SplContainer"
        Me.SplContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplContainer.Panel1
        '
        Me.SplContainer.Panel1.BackColor = System.Drawing.Color.Ivory
        Me.SplContainer.Panel1.Controls.Add(Me.PnlContentExercise)
        Me.SplContainer.Panel1MinSize = 32
        '
        'SplContainer.Panel2
        '
        Me.SplContainer.Panel2.AutoScroll = True
        Me.SplContainer.Panel2.BackColor = System.Drawing.Color.Ivory
        Me.SplContainer.Panel2.Controls.Add(Me.PnlDummy)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlSubtitles)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlImages)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlBookmarks)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlInstructions)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlTTS)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlVideo)
        Me.SplContainer.Panel2.Controls.Add(Me.PnlMedia)
        Me.SplContainer.Panel2MinSize = 32
        Me.SplContainer.Size = New System.Drawing.Size(1141, 665)
        Me.SplContainer.SplitterDistance = 33
        Me.SplContainer.TabIndex = 2
        '
        'PnlContentExercise
        '
        Me.PnlContentExercise.Controls.Add(Me.PnlContentExerciseR)
        Me.PnlContentExercise.Controls.Add(Me.PnlContentExerciseL)
        Me.PnlContentExercise.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlContentExercise.Location = New System.Drawing.Point(0, 0)
        Me.PnlContentExercise.Name = "PnlContentExercise"
        Me.PnlContentExercise.Size = New System.Drawing.Size(1141, 33)
        Me.PnlContentExercise.TabIndex = 0
        '
        'PnlContentExerciseR
        '
        Me.PnlContentExerciseR.Controls.Add(Me.PnlActivities)
        Me.PnlContentExerciseR.Controls.Add(Me.PanExercise)
        Me.PnlContentExerciseR.Controls.Add(Me.PnlRoot)
        Me.PnlContentExerciseR.Controls.Add(Me.TreLesson)
        Me.PnlContentExerciseR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlContentExerciseR.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlContentExerciseR.Location = New System.Drawing.Point(120, 0)
        Me.PnlContentExerciseR.Name = "PnlContentExerciseR"
        Me.PnlContentExerciseR.Size = New System.Drawing.Size(1021, 33)
        Me.PnlContentExerciseR.TabIndex = 0
        '
        'PnlActivities
        '
        Me.PnlActivities.Controls.Add(Me.TabActivities)
        Me.PnlActivities.Location = New System.Drawing.Point(278, 4)
        Me.PnlActivities.Name = "PnlActivities"
        Me.PnlActivities.Size = New System.Drawing.Size(626, 554)
        Me.PnlActivities.TabIndex = 2
        '
        'TabActivities
        '
        Me.TabActivities.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabActivities.Controls.Add(Me.TabDescription)
        Me.TabActivities.Controls.Add(Me.TabTextArea)
        Me.TabActivities.Controls.Add(Me.TabGapFill)
        Me.TabActivities.Controls.Add(Me.TabQuestion)
        Me.TabActivities.Controls.Add(Me.TabMatches)
        Me.TabActivities.Controls.Add(Me.TabChoices)
        Me.TabActivities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabActivities.ItemSize = New System.Drawing.Size(0, 1)
        Me.TabActivities.Location = New System.Drawing.Point(0, 0)
        Me.TabActivities.Name = "TabActivities"
        Me.TabActivities.SelectedIndex = 0
        Me.TabActivities.Size = New System.Drawing.Size(626, 554)
        Me.TabActivities.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabActivities.TabIndex = 0
        '
        'TabDescription
        '
        Me.TabDescription.BackColor = System.Drawing.Color.Ivory
        Me.TabDescription.Controls.Add(Me.LblActDescription)
        Me.TabDescription.Controls.Add(Me.TxtActDescription)
        Me.TabDescription.Controls.Add(Me.BtnActDescHTML)
        Me.TabDescription.Controls.Add(Me.BtnActDescriptionOK)
        Me.TabDescription.Location = New System.Drawing.Point(4, 5)
        Me.TabDescription.Name = "TabDescription"
        Me.TabDescription.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDescription.Size = New System.Drawing.Size(618, 545)
        Me.TabDescription.TabIndex = 0
        Me.TabDescription.Text = "Description"
        '
        'LblActDescription
        '
        Me.LblActDescription.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActDescription.Location = New System.Drawing.Point(4, 18)
        Me.LblActDescription.Name = "LblActDescription"
        Me.LblActDescription.Size = New System.Drawing.Size(160, 18)
        Me.LblActDescription.TabIndex = 3
        Me.LblActDescription.Text = "Description:"
        Me.LblActDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtActDescription
        '
        Me.TxtActDescription.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtActDescription.Location = New System.Drawing.Point(169, 18)
        Me.TxtActDescription.Multiline = True
        Me.TxtActDescription.Name = "TxtActDescription"
        Me.TxtActDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtActDescription.Size = New System.Drawing.Size(440, 461)
        Me.TxtActDescription.TabIndex = 2
        '
        'BtnActDescHTML
        '
        Me.BtnActDescHTML.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActDescHTML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActDescHTML.Image = CType(resources.GetObject("BtnActDescHTML.Image"), System.Drawing.Image)
        Me.BtnActDescHTML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActDescHTML.Location = New System.Drawing.Point(38, 208)
        Me.BtnActDescHTML.Name = "BtnActDescHTML"
        Me.BtnActDescHTML.Size = New System.Drawing.Size(125, 30)
        Me.BtnActDescHTML.TabIndex = 1
        Me.BtnActDescHTML.Text = "HTML Editor"
        Me.BtnActDescHTML.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActDescHTML.UseVisualStyleBackColor = False
        '
        'BtnActDescriptionOK
        '
        Me.BtnActDescriptionOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActDescriptionOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActDescriptionOK.Image = CType(resources.GetObject("BtnActDescriptionOK.Image"), System.Drawing.Image)
        Me.BtnActDescriptionOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActDescriptionOK.Location = New System.Drawing.Point(169, 512)
        Me.BtnActDescriptionOK.Name = "BtnActDescriptionOK"
        Me.BtnActDescriptionOK.Size = New System.Drawing.Size(440, 30)
        Me.BtnActDescriptionOK.TabIndex = 0
        Me.BtnActDescriptionOK.Text = "OK"
        Me.BtnActDescriptionOK.UseVisualStyleBackColor = False
        '
        'TabTextArea
        '
        Me.TabTextArea.BackColor = System.Drawing.Color.Ivory
        Me.TabTextArea.Controls.Add(Me.NumActTextArea)
        Me.TabTextArea.Controls.Add(Me.LblActTextArea)
        Me.TabTextArea.Controls.Add(Me.BtnActTextAreaOK)
        Me.TabTextArea.Location = New System.Drawing.Point(4, 5)
        Me.TabTextArea.Name = "TabTextArea"
        Me.TabTextArea.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTextArea.Size = New System.Drawing.Size(618, 545)
        Me.TabTextArea.TabIndex = 1
        Me.TabTextArea.Text = "TextArea"
        '
        'NumActTextArea
        '
        Me.NumActTextArea.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumActTextArea.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumActTextArea.Location = New System.Drawing.Point(169, 18)
        Me.NumActTextArea.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.NumActTextArea.Name = "NumActTextArea"
        Me.NumActTextArea.Size = New System.Drawing.Size(120, 23)
        Me.NumActTextArea.TabIndex = 5
        Me.NumActTextArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumActTextArea.ThousandsSeparator = True
        '
        'LblActTextArea
        '
        Me.LblActTextArea.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActTextArea.Location = New System.Drawing.Point(4, 18)
        Me.LblActTextArea.Name = "LblActTextArea"
        Me.LblActTextArea.Size = New System.Drawing.Size(160, 18)
        Me.LblActTextArea.TabIndex = 4
        Me.LblActTextArea.Text = "Maximum words:"
        Me.LblActTextArea.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnActTextAreaOK
        '
        Me.BtnActTextAreaOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActTextAreaOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActTextAreaOK.Image = CType(resources.GetObject("BtnActTextAreaOK.Image"), System.Drawing.Image)
        Me.BtnActTextAreaOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActTextAreaOK.Location = New System.Drawing.Point(169, 512)
        Me.BtnActTextAreaOK.Name = "BtnActTextAreaOK"
        Me.BtnActTextAreaOK.Size = New System.Drawing.Size(440, 30)
        Me.BtnActTextAreaOK.TabIndex = 1
        Me.BtnActTextAreaOK.Text = "OK"
        Me.BtnActTextAreaOK.UseVisualStyleBackColor = False
        '
        'TabGapFill
        '
        Me.TabGapFill.BackColor = System.Drawing.Color.Ivory
        Me.TabGapFill.Controls.Add(Me.BtnGapfillImport)
        Me.TabGapFill.Controls.Add(Me.ChkCase)
        Me.TabGapFill.Controls.Add(Me.BtnGapfillHtml)
        Me.TabGapFill.Controls.Add(Me.TxtActGapfill)
        Me.TabGapFill.Controls.Add(Me.LblActGapfill)
        Me.TabGapFill.Controls.Add(Me.BtnActGapfillOK)
        Me.TabGapFill.Location = New System.Drawing.Point(4, 5)
        Me.TabGapFill.Name = "TabGapFill"
        Me.TabGapFill.Size = New System.Drawing.Size(618, 545)
        Me.TabGapFill.TabIndex = 2
        Me.TabGapFill.Text = "GapFill"
        '
        'BtnGapfillImport
        '
        Me.BtnGapfillImport.BackColor = System.Drawing.Color.LightGreen
        Me.BtnGapfillImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGapfillImport.Image = CType(resources.GetObject("BtnGapfillImport.Image"), System.Drawing.Image)
        Me.BtnGapfillImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnGapfillImport.Location = New System.Drawing.Point(38, 512)
        Me.BtnGapfillImport.Name = "BtnGapfillImport"
        Me.BtnGapfillImport.Size = New System.Drawing.Size(125, 30)
        Me.BtnGapfillImport.TabIndex = 16
        Me.BtnGapfillImport.Text = "Import"
        Me.BtnGapfillImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnGapfillImport.UseVisualStyleBackColor = False
        '
        'ChkCase
        '
        Me.ChkCase.AutoSize = True
        Me.ChkCase.Location = New System.Drawing.Point(169, 482)
        Me.ChkCase.Name = "ChkCase"
        Me.ChkCase.Size = New System.Drawing.Size(171, 19)
        Me.ChkCase.TabIndex = 9
        Me.ChkCase.Text = "Consider Lower/Upper case"
        Me.ChkCase.UseVisualStyleBackColor = True
        '
        'BtnGapfillHtml
        '
        Me.BtnGapfillHtml.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnGapfillHtml.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnGapfillHtml.Image = CType(resources.GetObject("BtnGapfillHtml.Image"), System.Drawing.Image)
        Me.BtnGapfillHtml.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnGapfillHtml.Location = New System.Drawing.Point(38, 208)
        Me.BtnGapfillHtml.Name = "BtnGapfillHtml"
        Me.BtnGapfillHtml.Size = New System.Drawing.Size(125, 30)
        Me.BtnGapfillHtml.TabIndex = 8
        Me.BtnGapfillHtml.Text = "HTML Editor"
        Me.BtnGapfillHtml.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnGapfillHtml.UseVisualStyleBackColor = False
        '
        'TxtActGapfill
        '
        Me.TxtActGapfill.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtActGapfill.Location = New System.Drawing.Point(169, 18)
        Me.TxtActGapfill.Multiline = True
        Me.TxtActGapfill.Name = "TxtActGapfill"
        Me.TxtActGapfill.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtActGapfill.Size = New System.Drawing.Size(440, 461)
        Me.TxtActGapfill.TabIndex = 7
        '
        'LblActGapfill
        '
        Me.LblActGapfill.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActGapfill.Location = New System.Drawing.Point(4, 18)
        Me.LblActGapfill.Name = "LblActGapfill"
        Me.LblActGapfill.Size = New System.Drawing.Size(160, 18)
        Me.LblActGapfill.TabIndex = 6
        Me.LblActGapfill.Text = "Gapfill:"
        Me.LblActGapfill.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnActGapfillOK
        '
        Me.BtnActGapfillOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActGapfillOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActGapfillOK.Image = CType(resources.GetObject("BtnActGapfillOK.Image"), System.Drawing.Image)
        Me.BtnActGapfillOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActGapfillOK.Location = New System.Drawing.Point(169, 512)
        Me.BtnActGapfillOK.Name = "BtnActGapfillOK"
        Me.BtnActGapfillOK.Size = New System.Drawing.Size(440, 30)
        Me.BtnActGapfillOK.TabIndex = 5
        Me.BtnActGapfillOK.Text = "OK"
        Me.BtnActGapfillOK.UseVisualStyleBackColor = False
        '
        'TabQuestion
        '
        Me.TabQuestion.BackColor = System.Drawing.Color.Ivory
        Me.TabQuestion.Controls.Add(Me.GrdActQuestions)
        Me.TabQuestion.Controls.Add(Me.BtnActQuestionClear)
        Me.TabQuestion.Controls.Add(Me.BtnActQuestionEdit)
        Me.TabQuestion.Controls.Add(Me.BtnActQuestionAdd)
        Me.TabQuestion.Controls.Add(Me.BtnActQuestionMoveDown)
        Me.TabQuestion.Controls.Add(Me.BtnActQuestionMoveUp)
        Me.TabQuestion.Controls.Add(Me.LblActQuestions)
        Me.TabQuestion.Controls.Add(Me.BtnActQuestionOK)
        Me.TabQuestion.Location = New System.Drawing.Point(4, 5)
        Me.TabQuestion.Name = "TabQuestion"
        Me.TabQuestion.Size = New System.Drawing.Size(618, 545)
        Me.TabQuestion.TabIndex = 3
        Me.TabQuestion.Text = "Question"
        '
        'GrdActQuestions
        '
        Me.GrdActQuestions.AllowUserToAddRows = False
        Me.GrdActQuestions.AllowUserToDeleteRows = False
        Me.GrdActQuestions.AllowUserToResizeColumns = False
        Me.GrdActQuestions.AllowUserToResizeRows = False
        Me.GrdActQuestions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GrdActQuestions.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdActQuestions.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.SeaGreen
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.SeaGreen
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdActQuestions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GrdActQuestions.ColumnHeadersHeight = 28
        Me.GrdActQuestions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GrdActQuestions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgvQuestionQuestion, Me.DgvQuestionAnswer})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdActQuestions.DefaultCellStyle = DataGridViewCellStyle2
        Me.GrdActQuestions.EnableHeadersVisualStyles = False
        Me.GrdActQuestions.Location = New System.Drawing.Point(169, 15)
        Me.GrdActQuestions.MultiSelect = False
        Me.GrdActQuestions.Name = "GrdActQuestions"
        Me.GrdActQuestions.ReadOnly = True
        Me.GrdActQuestions.RowHeadersVisible = False
        Me.GrdActQuestions.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdActQuestions.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdActQuestions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdActQuestions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrdActQuestions.Size = New System.Drawing.Size(440, 486)
        Me.GrdActQuestions.TabIndex = 17
        '
        'DgvQuestionQuestion
        '
        Me.DgvQuestionQuestion.HeaderText = "Question"
        Me.DgvQuestionQuestion.Name = "DgvQuestionQuestion"
        Me.DgvQuestionQuestion.ReadOnly = True
        Me.DgvQuestionQuestion.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DgvQuestionAnswer
        '
        Me.DgvQuestionAnswer.HeaderText = "Answer"
        Me.DgvQuestionAnswer.Name = "DgvQuestionAnswer"
        Me.DgvQuestionAnswer.ReadOnly = True
        Me.DgvQuestionAnswer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BtnActQuestionClear
        '
        Me.BtnActQuestionClear.BackColor = System.Drawing.Color.Orchid
        Me.BtnActQuestionClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActQuestionClear.Image = CType(resources.GetObject("BtnActQuestionClear.Image"), System.Drawing.Image)
        Me.BtnActQuestionClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActQuestionClear.Location = New System.Drawing.Point(31, 471)
        Me.BtnActQuestionClear.Name = "BtnActQuestionClear"
        Me.BtnActQuestionClear.Size = New System.Drawing.Size(105, 30)
        Me.BtnActQuestionClear.TabIndex = 16
        Me.BtnActQuestionClear.Text = "Delete"
        Me.BtnActQuestionClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActQuestionClear.UseVisualStyleBackColor = False
        '
        'BtnActQuestionEdit
        '
        Me.BtnActQuestionEdit.BackColor = System.Drawing.Color.LightBlue
        Me.BtnActQuestionEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActQuestionEdit.Image = CType(resources.GetObject("BtnActQuestionEdit.Image"), System.Drawing.Image)
        Me.BtnActQuestionEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActQuestionEdit.Location = New System.Drawing.Point(31, 512)
        Me.BtnActQuestionEdit.Name = "BtnActQuestionEdit"
        Me.BtnActQuestionEdit.Size = New System.Drawing.Size(105, 30)
        Me.BtnActQuestionEdit.TabIndex = 15
        Me.BtnActQuestionEdit.Text = "Edit"
        Me.BtnActQuestionEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActQuestionEdit.UseVisualStyleBackColor = False
        '
        'BtnActQuestionAdd
        '
        Me.BtnActQuestionAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActQuestionAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActQuestionAdd.Image = CType(resources.GetObject("BtnActQuestionAdd.Image"), System.Drawing.Image)
        Me.BtnActQuestionAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActQuestionAdd.Location = New System.Drawing.Point(169, 512)
        Me.BtnActQuestionAdd.Name = "BtnActQuestionAdd"
        Me.BtnActQuestionAdd.Size = New System.Drawing.Size(210, 30)
        Me.BtnActQuestionAdd.TabIndex = 14
        Me.BtnActQuestionAdd.Text = "Add Question / Answer"
        Me.BtnActQuestionAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActQuestionAdd.UseVisualStyleBackColor = False
        '
        'BtnActQuestionMoveDown
        '
        Me.BtnActQuestionMoveDown.BackColor = System.Drawing.Color.White
        Me.BtnActQuestionMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActQuestionMoveDown.Image = CType(resources.GetObject("BtnActQuestionMoveDown.Image"), System.Drawing.Image)
        Me.BtnActQuestionMoveDown.Location = New System.Drawing.Point(94, 117)
        Me.BtnActQuestionMoveDown.Name = "BtnActQuestionMoveDown"
        Me.BtnActQuestionMoveDown.Size = New System.Drawing.Size(36, 36)
        Me.BtnActQuestionMoveDown.TabIndex = 13
        Me.BtnActQuestionMoveDown.UseVisualStyleBackColor = False
        Me.BtnActQuestionMoveDown.Visible = False
        '
        'BtnActQuestionMoveUp
        '
        Me.BtnActQuestionMoveUp.BackColor = System.Drawing.Color.White
        Me.BtnActQuestionMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActQuestionMoveUp.Image = CType(resources.GetObject("BtnActQuestionMoveUp.Image"), System.Drawing.Image)
        Me.BtnActQuestionMoveUp.Location = New System.Drawing.Point(94, 65)
        Me.BtnActQuestionMoveUp.Name = "BtnActQuestionMoveUp"
        Me.BtnActQuestionMoveUp.Size = New System.Drawing.Size(36, 36)
        Me.BtnActQuestionMoveUp.TabIndex = 12
        Me.BtnActQuestionMoveUp.UseVisualStyleBackColor = False
        Me.BtnActQuestionMoveUp.Visible = False
        '
        'LblActQuestions
        '
        Me.LblActQuestions.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActQuestions.Location = New System.Drawing.Point(4, 18)
        Me.LblActQuestions.Name = "LblActQuestions"
        Me.LblActQuestions.Size = New System.Drawing.Size(160, 18)
        Me.LblActQuestions.TabIndex = 7
        Me.LblActQuestions.Text = "Questions / Answers:"
        Me.LblActQuestions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnActQuestionOK
        '
        Me.BtnActQuestionOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActQuestionOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActQuestionOK.Image = CType(resources.GetObject("BtnActQuestionOK.Image"), System.Drawing.Image)
        Me.BtnActQuestionOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActQuestionOK.Location = New System.Drawing.Point(399, 512)
        Me.BtnActQuestionOK.Name = "BtnActQuestionOK"
        Me.BtnActQuestionOK.Size = New System.Drawing.Size(210, 30)
        Me.BtnActQuestionOK.TabIndex = 6
        Me.BtnActQuestionOK.Text = "OK"
        Me.BtnActQuestionOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActQuestionOK.UseVisualStyleBackColor = False
        '
        'TabMatches
        '
        Me.TabMatches.BackColor = System.Drawing.Color.Ivory
        Me.TabMatches.Controls.Add(Me.GrdActMatches)
        Me.TabMatches.Controls.Add(Me.BtnActMatchClear)
        Me.TabMatches.Controls.Add(Me.BtnActMatchEdit)
        Me.TabMatches.Controls.Add(Me.BtnActMatchAdd)
        Me.TabMatches.Controls.Add(Me.BtnActMatchesMoveDown)
        Me.TabMatches.Controls.Add(Me.BtnActMatchesMoveUp)
        Me.TabMatches.Controls.Add(Me.LblActMatches)
        Me.TabMatches.Controls.Add(Me.BtnActMatchesOK)
        Me.TabMatches.Location = New System.Drawing.Point(4, 5)
        Me.TabMatches.Name = "TabMatches"
        Me.TabMatches.Size = New System.Drawing.Size(618, 545)
        Me.TabMatches.TabIndex = 4
        Me.TabMatches.Text = "Matches"
        '
        'GrdActMatches
        '
        Me.GrdActMatches.AllowUserToAddRows = False
        Me.GrdActMatches.AllowUserToDeleteRows = False
        Me.GrdActMatches.AllowUserToResizeColumns = False
        Me.GrdActMatches.AllowUserToResizeRows = False
        Me.GrdActMatches.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GrdActMatches.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdActMatches.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.SeaGreen
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.SeaGreen
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdActMatches.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GrdActMatches.ColumnHeadersHeight = 28
        Me.GrdActMatches.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GrdActMatches.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvMatchMatch1, Me.dgvMatchMatch2})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdActMatches.DefaultCellStyle = DataGridViewCellStyle4
        Me.GrdActMatches.EnableHeadersVisualStyles = False
        Me.GrdActMatches.Location = New System.Drawing.Point(169, 15)
        Me.GrdActMatches.MultiSelect = False
        Me.GrdActMatches.Name = "GrdActMatches"
        Me.GrdActMatches.ReadOnly = True
        Me.GrdActMatches.RowHeadersVisible = False
        Me.GrdActMatches.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdActMatches.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdActMatches.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdActMatches.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrdActMatches.Size = New System.Drawing.Size(440, 486)
        Me.GrdActMatches.TabIndex = 22
        '
        'dgvMatchMatch1
        '
        Me.dgvMatchMatch1.HeaderText = "Element 1"
        Me.dgvMatchMatch1.Name = "dgvMatchMatch1"
        Me.dgvMatchMatch1.ReadOnly = True
        Me.dgvMatchMatch1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvMatchMatch2
        '
        Me.dgvMatchMatch2.HeaderText = "Element 2"
        Me.dgvMatchMatch2.Name = "dgvMatchMatch2"
        Me.dgvMatchMatch2.ReadOnly = True
        Me.dgvMatchMatch2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BtnActMatchClear
        '
        Me.BtnActMatchClear.BackColor = System.Drawing.Color.Orchid
        Me.BtnActMatchClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActMatchClear.Image = CType(resources.GetObject("BtnActMatchClear.Image"), System.Drawing.Image)
        Me.BtnActMatchClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActMatchClear.Location = New System.Drawing.Point(31, 471)
        Me.BtnActMatchClear.Name = "BtnActMatchClear"
        Me.BtnActMatchClear.Size = New System.Drawing.Size(105, 30)
        Me.BtnActMatchClear.TabIndex = 21
        Me.BtnActMatchClear.Text = "Delete"
        Me.BtnActMatchClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActMatchClear.UseVisualStyleBackColor = False
        '
        'BtnActMatchEdit
        '
        Me.BtnActMatchEdit.BackColor = System.Drawing.Color.LightBlue
        Me.BtnActMatchEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActMatchEdit.Image = CType(resources.GetObject("BtnActMatchEdit.Image"), System.Drawing.Image)
        Me.BtnActMatchEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActMatchEdit.Location = New System.Drawing.Point(31, 512)
        Me.BtnActMatchEdit.Name = "BtnActMatchEdit"
        Me.BtnActMatchEdit.Size = New System.Drawing.Size(105, 30)
        Me.BtnActMatchEdit.TabIndex = 20
        Me.BtnActMatchEdit.Text = "Edit"
        Me.BtnActMatchEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActMatchEdit.UseVisualStyleBackColor = False
        '
        'BtnActMatchAdd
        '
        Me.BtnActMatchAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActMatchAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActMatchAdd.Image = CType(resources.GetObject("BtnActMatchAdd.Image"), System.Drawing.Image)
        Me.BtnActMatchAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActMatchAdd.Location = New System.Drawing.Point(169, 512)
        Me.BtnActMatchAdd.Name = "BtnActMatchAdd"
        Me.BtnActMatchAdd.Size = New System.Drawing.Size(210, 30)
        Me.BtnActMatchAdd.TabIndex = 19
        Me.BtnActMatchAdd.Text = "Add Match"
        Me.BtnActMatchAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActMatchAdd.UseVisualStyleBackColor = False
        '
        'BtnActMatchesMoveDown
        '
        Me.BtnActMatchesMoveDown.BackColor = System.Drawing.Color.White
        Me.BtnActMatchesMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActMatchesMoveDown.Image = CType(resources.GetObject("BtnActMatchesMoveDown.Image"), System.Drawing.Image)
        Me.BtnActMatchesMoveDown.Location = New System.Drawing.Point(94, 117)
        Me.BtnActMatchesMoveDown.Name = "BtnActMatchesMoveDown"
        Me.BtnActMatchesMoveDown.Size = New System.Drawing.Size(36, 36)
        Me.BtnActMatchesMoveDown.TabIndex = 18
        Me.BtnActMatchesMoveDown.UseVisualStyleBackColor = False
        '
        'BtnActMatchesMoveUp
        '
        Me.BtnActMatchesMoveUp.BackColor = System.Drawing.Color.White
        Me.BtnActMatchesMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActMatchesMoveUp.Image = CType(resources.GetObject("BtnActMatchesMoveUp.Image"), System.Drawing.Image)
        Me.BtnActMatchesMoveUp.Location = New System.Drawing.Point(94, 65)
        Me.BtnActMatchesMoveUp.Name = "BtnActMatchesMoveUp"
        Me.BtnActMatchesMoveUp.Size = New System.Drawing.Size(36, 36)
        Me.BtnActMatchesMoveUp.TabIndex = 17
        Me.BtnActMatchesMoveUp.UseVisualStyleBackColor = False
        '
        'LblActMatches
        '
        Me.LblActMatches.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActMatches.Location = New System.Drawing.Point(4, 18)
        Me.LblActMatches.Name = "LblActMatches"
        Me.LblActMatches.Size = New System.Drawing.Size(160, 18)
        Me.LblActMatches.TabIndex = 7
        Me.LblActMatches.Text = "Matches:"
        Me.LblActMatches.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnActMatchesOK
        '
        Me.BtnActMatchesOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActMatchesOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActMatchesOK.Image = CType(resources.GetObject("BtnActMatchesOK.Image"), System.Drawing.Image)
        Me.BtnActMatchesOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActMatchesOK.Location = New System.Drawing.Point(399, 512)
        Me.BtnActMatchesOK.Name = "BtnActMatchesOK"
        Me.BtnActMatchesOK.Size = New System.Drawing.Size(210, 30)
        Me.BtnActMatchesOK.TabIndex = 6
        Me.BtnActMatchesOK.Text = "OK"
        Me.BtnActMatchesOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActMatchesOK.UseVisualStyleBackColor = False
        '
        'TabChoices
        '
        Me.TabChoices.BackColor = System.Drawing.Color.Ivory
        Me.TabChoices.Controls.Add(Me.GrdActChoices)
        Me.TabChoices.Controls.Add(Me.BtnActChoiceClear)
        Me.TabChoices.Controls.Add(Me.BtnActChoiceEdit)
        Me.TabChoices.Controls.Add(Me.BtnActChoiceAdd)
        Me.TabChoices.Controls.Add(Me.BtnActChoicesMoveDown)
        Me.TabChoices.Controls.Add(Me.BtnActChoicesMoveUp)
        Me.TabChoices.Controls.Add(Me.LblActChoices)
        Me.TabChoices.Controls.Add(Me.BtnActChoicesOK)
        Me.TabChoices.Location = New System.Drawing.Point(4, 5)
        Me.TabChoices.Name = "TabChoices"
        Me.TabChoices.Size = New System.Drawing.Size(618, 545)
        Me.TabChoices.TabIndex = 5
        Me.TabChoices.Text = "Choices"
        '
        'GrdActChoices
        '
        Me.GrdActChoices.AllowUserToAddRows = False
        Me.GrdActChoices.AllowUserToDeleteRows = False
        Me.GrdActChoices.AllowUserToResizeColumns = False
        Me.GrdActChoices.AllowUserToResizeRows = False
        Me.GrdActChoices.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GrdActChoices.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdActChoices.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.SeaGreen
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.SeaGreen
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdActChoices.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.GrdActChoices.ColumnHeadersHeight = 28
        Me.GrdActChoices.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GrdActChoices.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DgvChoiceOption, Me.DgvChoiceTrue})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.LightBlue
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrdActChoices.DefaultCellStyle = DataGridViewCellStyle6
        Me.GrdActChoices.EnableHeadersVisualStyles = False
        Me.GrdActChoices.Location = New System.Drawing.Point(169, 15)
        Me.GrdActChoices.MultiSelect = False
        Me.GrdActChoices.Name = "GrdActChoices"
        Me.GrdActChoices.ReadOnly = True
        Me.GrdActChoices.RowHeadersVisible = False
        Me.GrdActChoices.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.GrdActChoices.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrdActChoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdActChoices.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrdActChoices.Size = New System.Drawing.Size(440, 486)
        Me.GrdActChoices.TabIndex = 22
        '
        'DgvChoiceOption
        '
        Me.DgvChoiceOption.FillWeight = 150.0!
        Me.DgvChoiceOption.HeaderText = "Option"
        Me.DgvChoiceOption.Name = "DgvChoiceOption"
        Me.DgvChoiceOption.ReadOnly = True
        Me.DgvChoiceOption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DgvChoiceTrue
        '
        Me.DgvChoiceTrue.FillWeight = 50.0!
        Me.DgvChoiceTrue.HeaderText = "Correct?"
        Me.DgvChoiceTrue.Name = "DgvChoiceTrue"
        Me.DgvChoiceTrue.ReadOnly = True
        Me.DgvChoiceTrue.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'BtnActChoiceClear
        '
        Me.BtnActChoiceClear.BackColor = System.Drawing.Color.Orchid
        Me.BtnActChoiceClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActChoiceClear.Image = CType(resources.GetObject("BtnActChoiceClear.Image"), System.Drawing.Image)
        Me.BtnActChoiceClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActChoiceClear.Location = New System.Drawing.Point(31, 471)
        Me.BtnActChoiceClear.Name = "BtnActChoiceClear"
        Me.BtnActChoiceClear.Size = New System.Drawing.Size(105, 30)
        Me.BtnActChoiceClear.TabIndex = 21
        Me.BtnActChoiceClear.Text = "Delete"
        Me.BtnActChoiceClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActChoiceClear.UseVisualStyleBackColor = False
        '
        'BtnActChoiceEdit
        '
        Me.BtnActChoiceEdit.BackColor = System.Drawing.Color.LightBlue
        Me.BtnActChoiceEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActChoiceEdit.Image = CType(resources.GetObject("BtnActChoiceEdit.Image"), System.Drawing.Image)
        Me.BtnActChoiceEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActChoiceEdit.Location = New System.Drawing.Point(31, 512)
        Me.BtnActChoiceEdit.Name = "BtnActChoiceEdit"
        Me.BtnActChoiceEdit.Size = New System.Drawing.Size(105, 30)
        Me.BtnActChoiceEdit.TabIndex = 20
        Me.BtnActChoiceEdit.Text = "Edit"
        Me.BtnActChoiceEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActChoiceEdit.UseVisualStyleBackColor = False
        '
        'BtnActChoiceAdd
        '
        Me.BtnActChoiceAdd.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActChoiceAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActChoiceAdd.Image = CType(resources.GetObject("BtnActChoiceAdd.Image"), System.Drawing.Image)
        Me.BtnActChoiceAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActChoiceAdd.Location = New System.Drawing.Point(169, 512)
        Me.BtnActChoiceAdd.Name = "BtnActChoiceAdd"
        Me.BtnActChoiceAdd.Size = New System.Drawing.Size(210, 30)
        Me.BtnActChoiceAdd.TabIndex = 19
        Me.BtnActChoiceAdd.Text = "Add a Choice"
        Me.BtnActChoiceAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActChoiceAdd.UseVisualStyleBackColor = False
        '
        'BtnActChoicesMoveDown
        '
        Me.BtnActChoicesMoveDown.BackColor = System.Drawing.Color.White
        Me.BtnActChoicesMoveDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActChoicesMoveDown.Image = CType(resources.GetObject("BtnActChoicesMoveDown.Image"), System.Drawing.Image)
        Me.BtnActChoicesMoveDown.Location = New System.Drawing.Point(94, 117)
        Me.BtnActChoicesMoveDown.Name = "BtnActChoicesMoveDown"
        Me.BtnActChoicesMoveDown.Size = New System.Drawing.Size(36, 36)
        Me.BtnActChoicesMoveDown.TabIndex = 18
        Me.BtnActChoicesMoveDown.UseVisualStyleBackColor = False
        '
        'BtnActChoicesMoveUp
        '
        Me.BtnActChoicesMoveUp.BackColor = System.Drawing.Color.White
        Me.BtnActChoicesMoveUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActChoicesMoveUp.Image = CType(resources.GetObject("BtnActChoicesMoveUp.Image"), System.Drawing.Image)
        Me.BtnActChoicesMoveUp.Location = New System.Drawing.Point(94, 65)
        Me.BtnActChoicesMoveUp.Name = "BtnActChoicesMoveUp"
        Me.BtnActChoicesMoveUp.Size = New System.Drawing.Size(36, 36)
        Me.BtnActChoicesMoveUp.TabIndex = 17
        Me.BtnActChoicesMoveUp.UseVisualStyleBackColor = False
        '
        'LblActChoices
        '
        Me.LblActChoices.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActChoices.Location = New System.Drawing.Point(4, 18)
        Me.LblActChoices.Name = "LblActChoices"
        Me.LblActChoices.Size = New System.Drawing.Size(160, 18)
        Me.LblActChoices.TabIndex = 8
        Me.LblActChoices.Text = "Choices:"
        Me.LblActChoices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnActChoicesOK
        '
        Me.BtnActChoicesOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnActChoicesOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnActChoicesOK.Image = CType(resources.GetObject("BtnActChoicesOK.Image"), System.Drawing.Image)
        Me.BtnActChoicesOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnActChoicesOK.Location = New System.Drawing.Point(399, 512)
        Me.BtnActChoicesOK.Name = "BtnActChoicesOK"
        Me.BtnActChoicesOK.Size = New System.Drawing.Size(210, 30)
        Me.BtnActChoicesOK.TabIndex = 7
        Me.BtnActChoicesOK.Text = "OK"
        Me.BtnActChoicesOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnActChoicesOK.UseVisualStyleBackColor = False
        '
        'PanExercise
        '
        Me.PanExercise.Controls.Add(Me.CmbExVoiceInsert)
        Me.PanExercise.Controls.Add(Me.CmbExSubtitles)
        Me.PanExercise.Controls.Add(Me.CmbExStateBegin)
        Me.PanExercise.Controls.Add(Me.CmbExStateEnd)
        Me.PanExercise.Controls.Add(Me.NumExDuration)
        Me.PanExercise.Controls.Add(Me.NumExBkStart)
        Me.PanExercise.Controls.Add(Me.NumExBkEnd)
        Me.PanExercise.Controls.Add(Me.TxtExTitle)
        Me.PanExercise.Controls.Add(Me.TxtExDescription)
        Me.PanExercise.Controls.Add(Me.LblExSeconds)
        Me.PanExercise.Controls.Add(Me.LblExEnd)
        Me.PanExercise.Controls.Add(Me.LblExBEgin)
        Me.PanExercise.Controls.Add(Me.LblExState)
        Me.PanExercise.Controls.Add(Me.LblExSubtitles)
        Me.PanExercise.Controls.Add(Me.LblExBookmarks)
        Me.PanExercise.Controls.Add(Me.LblExVoiceInsert)
        Me.PanExercise.Controls.Add(Me.LblExDescription)
        Me.PanExercise.Controls.Add(Me.LblExDuration)
        Me.PanExercise.Controls.Add(Me.LblExTitle)
        Me.PanExercise.Controls.Add(Me.BtnExHTML)
        Me.PanExercise.Controls.Add(Me.BtnExOK)
        Me.PanExercise.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PanExercise.Location = New System.Drawing.Point(834, 42)
        Me.PanExercise.Name = "PanExercise"
        Me.PanExercise.Size = New System.Drawing.Size(158, 114)
        Me.PanExercise.TabIndex = 1
        '
        'CmbExVoiceInsert
        '
        Me.CmbExVoiceInsert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbExVoiceInsert.FormattingEnabled = True
        Me.CmbExVoiceInsert.Items.AddRange(New Object() {"0 - Disabled", "1 - Enabled", "2 - Not set"})
        Me.CmbExVoiceInsert.Location = New System.Drawing.Point(169, 295)
        Me.CmbExVoiceInsert.Name = "CmbExVoiceInsert"
        Me.CmbExVoiceInsert.Size = New System.Drawing.Size(121, 23)
        Me.CmbExVoiceInsert.TabIndex = 20
        '
        'CmbExSubtitles
        '
        Me.CmbExSubtitles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbExSubtitles.FormattingEnabled = True
        Me.CmbExSubtitles.Items.AddRange(New Object() {"0 - Allowed", "1 - Not allowed", "2 - Not defined"})
        Me.CmbExSubtitles.Location = New System.Drawing.Point(169, 335)
        Me.CmbExSubtitles.Name = "CmbExSubtitles"
        Me.CmbExSubtitles.Size = New System.Drawing.Size(121, 23)
        Me.CmbExSubtitles.TabIndex = 19
        '
        'CmbExStateBegin
        '
        Me.CmbExStateBegin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbExStateBegin.FormattingEnabled = True
        Me.CmbExStateBegin.Items.AddRange(New Object() {"0 - No action", "1 - Play", "2 - Record", "3 - Stop", "4 - Pause"})
        Me.CmbExStateBegin.Location = New System.Drawing.Point(170, 455)
        Me.CmbExStateBegin.Name = "CmbExStateBegin"
        Me.CmbExStateBegin.Size = New System.Drawing.Size(121, 23)
        Me.CmbExStateBegin.TabIndex = 18
        '
        'CmbExStateEnd
        '
        Me.CmbExStateEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbExStateEnd.FormattingEnabled = True
        Me.CmbExStateEnd.Items.AddRange(New Object() {"0 - No action", "1 - Play", "2 - Record", "3 - Stop", "4 - Pause"})
        Me.CmbExStateEnd.Location = New System.Drawing.Point(405, 455)
        Me.CmbExStateEnd.Name = "CmbExStateEnd"
        Me.CmbExStateEnd.Size = New System.Drawing.Size(121, 23)
        Me.CmbExStateEnd.TabIndex = 17
        '
        'NumExDuration
        '
        Me.NumExDuration.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumExDuration.Location = New System.Drawing.Point(169, 253)
        Me.NumExDuration.Maximum = New Decimal(New Integer() {3599, 0, 0, 0})
        Me.NumExDuration.Name = "NumExDuration"
        Me.NumExDuration.Size = New System.Drawing.Size(120, 23)
        Me.NumExDuration.TabIndex = 16
        Me.NumExDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumExBkStart
        '
        Me.NumExBkStart.Location = New System.Drawing.Point(170, 415)
        Me.NumExBkStart.Name = "NumExBkStart"
        Me.NumExBkStart.Size = New System.Drawing.Size(120, 23)
        Me.NumExBkStart.TabIndex = 15
        Me.NumExBkStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumExBkEnd
        '
        Me.NumExBkEnd.Location = New System.Drawing.Point(406, 415)
        Me.NumExBkEnd.Name = "NumExBkEnd"
        Me.NumExBkEnd.Size = New System.Drawing.Size(120, 23)
        Me.NumExBkEnd.TabIndex = 14
        Me.NumExBkEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtExTitle
        '
        Me.TxtExTitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtExTitle.Location = New System.Drawing.Point(169, 14)
        Me.TxtExTitle.Name = "TxtExTitle"
        Me.TxtExTitle.Size = New System.Drawing.Size(440, 27)
        Me.TxtExTitle.TabIndex = 13
        '
        'TxtExDescription
        '
        Me.TxtExDescription.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtExDescription.Location = New System.Drawing.Point(169, 47)
        Me.TxtExDescription.Multiline = True
        Me.TxtExDescription.Name = "TxtExDescription"
        Me.TxtExDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtExDescription.Size = New System.Drawing.Size(440, 191)
        Me.TxtExDescription.TabIndex = 12
        '
        'LblExSeconds
        '
        Me.LblExSeconds.AutoSize = True
        Me.LblExSeconds.Location = New System.Drawing.Point(295, 258)
        Me.LblExSeconds.Name = "LblExSeconds"
        Me.LblExSeconds.Size = New System.Drawing.Size(77, 15)
        Me.LblExSeconds.TabIndex = 11
        Me.LblExSeconds.Text = "No time limit"
        '
        'LblExEnd
        '
        Me.LblExEnd.AutoSize = True
        Me.LblExEnd.Location = New System.Drawing.Point(406, 395)
        Me.LblExEnd.Name = "LblExEnd"
        Me.LblExEnd.Size = New System.Drawing.Size(30, 15)
        Me.LblExEnd.TabIndex = 10
        Me.LblExEnd.Text = "End:"
        '
        'LblExBEgin
        '
        Me.LblExBEgin.AutoSize = True
        Me.LblExBEgin.Location = New System.Drawing.Point(166, 395)
        Me.LblExBEgin.Name = "LblExBEgin"
        Me.LblExBEgin.Size = New System.Drawing.Size(34, 15)
        Me.LblExBEgin.TabIndex = 9
        Me.LblExBEgin.Text = "Start:"
        '
        'LblExState
        '
        Me.LblExState.Location = New System.Drawing.Point(4, 456)
        Me.LblExState.Name = "LblExState"
        Me.LblExState.Size = New System.Drawing.Size(160, 18)
        Me.LblExState.TabIndex = 8
        Me.LblExState.Text = "Recorder status:"
        Me.LblExState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExSubtitles
        '
        Me.LblExSubtitles.Location = New System.Drawing.Point(4, 336)
        Me.LblExSubtitles.Name = "LblExSubtitles"
        Me.LblExSubtitles.Size = New System.Drawing.Size(160, 18)
        Me.LblExSubtitles.TabIndex = 7
        Me.LblExSubtitles.Text = "Subtitles:"
        Me.LblExSubtitles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExBookmarks
        '
        Me.LblExBookmarks.Location = New System.Drawing.Point(4, 415)
        Me.LblExBookmarks.Name = "LblExBookmarks"
        Me.LblExBookmarks.Size = New System.Drawing.Size(160, 18)
        Me.LblExBookmarks.TabIndex = 6
        Me.LblExBookmarks.Text = "Bookmarks:"
        Me.LblExBookmarks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExVoiceInsert
        '
        Me.LblExVoiceInsert.Location = New System.Drawing.Point(4, 297)
        Me.LblExVoiceInsert.Name = "LblExVoiceInsert"
        Me.LblExVoiceInsert.Size = New System.Drawing.Size(160, 18)
        Me.LblExVoiceInsert.TabIndex = 5
        Me.LblExVoiceInsert.Text = "Voice Insert:"
        Me.LblExVoiceInsert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExDescription
        '
        Me.LblExDescription.Location = New System.Drawing.Point(4, 46)
        Me.LblExDescription.Name = "LblExDescription"
        Me.LblExDescription.Size = New System.Drawing.Size(160, 18)
        Me.LblExDescription.TabIndex = 4
        Me.LblExDescription.Text = "Description:"
        Me.LblExDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExDuration
        '
        Me.LblExDuration.Location = New System.Drawing.Point(4, 256)
        Me.LblExDuration.Name = "LblExDuration"
        Me.LblExDuration.Size = New System.Drawing.Size(160, 18)
        Me.LblExDuration.TabIndex = 3
        Me.LblExDuration.Text = "Exercise duration:"
        Me.LblExDuration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblExTitle
        '
        Me.LblExTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblExTitle.Location = New System.Drawing.Point(4, 18)
        Me.LblExTitle.Name = "LblExTitle"
        Me.LblExTitle.Size = New System.Drawing.Size(160, 18)
        Me.LblExTitle.TabIndex = 2
        Me.LblExTitle.Text = "Title:"
        Me.LblExTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnExHTML
        '
        Me.BtnExHTML.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExHTML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExHTML.Image = CType(resources.GetObject("BtnExHTML.Image"), System.Drawing.Image)
        Me.BtnExHTML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnExHTML.Location = New System.Drawing.Point(38, 208)
        Me.BtnExHTML.Name = "BtnExHTML"
        Me.BtnExHTML.Size = New System.Drawing.Size(125, 30)
        Me.BtnExHTML.TabIndex = 1
        Me.BtnExHTML.Text = "HTML Editor"
        Me.BtnExHTML.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnExHTML.UseVisualStyleBackColor = False
        '
        'BtnExOK
        '
        Me.BtnExOK.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnExOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExOK.Image = CType(resources.GetObject("BtnExOK.Image"), System.Drawing.Image)
        Me.BtnExOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnExOK.Location = New System.Drawing.Point(169, 512)
        Me.BtnExOK.Name = "BtnExOK"
        Me.BtnExOK.Size = New System.Drawing.Size(440, 30)
        Me.BtnExOK.TabIndex = 0
        Me.BtnExOK.Text = "OK"
        Me.BtnExOK.UseVisualStyleBackColor = False
        '
        'PnlRoot
        '
        Me.PnlRoot.Controls.Add(Me.BtnRootValid)
        Me.PnlRoot.Controls.Add(Me.BtnRootHTML)
        Me.PnlRoot.Controls.Add(Me.TxtRootNotes)
        Me.PnlRoot.Controls.Add(Me.TxtRootDescription)
        Me.PnlRoot.Controls.Add(Me.TxtRootName)
        Me.PnlRoot.Controls.Add(Me.LblRootNotes)
        Me.PnlRoot.Controls.Add(Me.LblRootDescription)
        Me.PnlRoot.Controls.Add(Me.LblRootName)
        Me.PnlRoot.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlRoot.Location = New System.Drawing.Point(687, 3)
        Me.PnlRoot.Name = "PnlRoot"
        Me.PnlRoot.Size = New System.Drawing.Size(237, 100)
        Me.PnlRoot.TabIndex = 3
        '
        'BtnRootValid
        '
        Me.BtnRootValid.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnRootValid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRootValid.Image = CType(resources.GetObject("BtnRootValid.Image"), System.Drawing.Image)
        Me.BtnRootValid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRootValid.Location = New System.Drawing.Point(169, 512)
        Me.BtnRootValid.Name = "BtnRootValid"
        Me.BtnRootValid.Size = New System.Drawing.Size(440, 30)
        Me.BtnRootValid.TabIndex = 5
        Me.BtnRootValid.Text = "OK"
        Me.BtnRootValid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRootValid.UseVisualStyleBackColor = False
        '
        'BtnRootHTML
        '
        Me.BtnRootHTML.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnRootHTML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRootHTML.Image = CType(resources.GetObject("BtnRootHTML.Image"), System.Drawing.Image)
        Me.BtnRootHTML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRootHTML.Location = New System.Drawing.Point(38, 208)
        Me.BtnRootHTML.Name = "BtnRootHTML"
        Me.BtnRootHTML.Size = New System.Drawing.Size(125, 30)
        Me.BtnRootHTML.TabIndex = 2
        Me.BtnRootHTML.Text = "HTML Editor"
        Me.BtnRootHTML.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRootHTML.UseVisualStyleBackColor = False
        '
        'TxtRootNotes
        '
        Me.TxtRootNotes.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRootNotes.Location = New System.Drawing.Point(169, 245)
        Me.TxtRootNotes.Multiline = True
        Me.TxtRootNotes.Name = "TxtRootNotes"
        Me.TxtRootNotes.Size = New System.Drawing.Size(440, 261)
        Me.TxtRootNotes.TabIndex = 4
        '
        'TxtRootDescription
        '
        Me.TxtRootDescription.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRootDescription.Location = New System.Drawing.Point(169, 47)
        Me.TxtRootDescription.Multiline = True
        Me.TxtRootDescription.Name = "TxtRootDescription"
        Me.TxtRootDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtRootDescription.Size = New System.Drawing.Size(440, 191)
        Me.TxtRootDescription.TabIndex = 3
        '
        'TxtRootName
        '
        Me.TxtRootName.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRootName.Location = New System.Drawing.Point(169, 14)
        Me.TxtRootName.Name = "TxtRootName"
        Me.TxtRootName.Size = New System.Drawing.Size(440, 27)
        Me.TxtRootName.TabIndex = 1
        '
        'LblRootNotes
        '
        Me.LblRootNotes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRootNotes.Location = New System.Drawing.Point(4, 243)
        Me.LblRootNotes.Name = "LblRootNotes"
        Me.LblRootNotes.Size = New System.Drawing.Size(160, 18)
        Me.LblRootNotes.TabIndex = 2
        Me.LblRootNotes.Text = "Notes:"
        Me.LblRootNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblRootDescription
        '
        Me.LblRootDescription.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRootDescription.Location = New System.Drawing.Point(4, 46)
        Me.LblRootDescription.Name = "LblRootDescription"
        Me.LblRootDescription.Size = New System.Drawing.Size(160, 18)
        Me.LblRootDescription.TabIndex = 1
        Me.LblRootDescription.Text = "Description:"
        Me.LblRootDescription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblRootName
        '
        Me.LblRootName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRootName.Location = New System.Drawing.Point(4, 18)
        Me.LblRootName.Name = "LblRootName"
        Me.LblRootName.Size = New System.Drawing.Size(160, 18)
        Me.LblRootName.TabIndex = 0
        Me.LblRootName.Text = "Lesson name:"
        Me.LblRootName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TreLesson
        '
        Me.TreLesson.ImageIndex = 0
        Me.TreLesson.ImageList = Me.LstImages
        Me.TreLesson.LineColor = System.Drawing.Color.Green
        Me.TreLesson.Location = New System.Drawing.Point(2, 2)
        Me.TreLesson.Name = "TreLesson"
        Me.TreLesson.SelectedImageIndex = 0
        Me.TreLesson.Size = New System.Drawing.Size(270, 541)
        Me.TreLesson.TabIndex = 0
        Me.TreLesson.TabStop = False
        '
        'LstImages
        '
        Me.LstImages.ImageStream = CType(resources.GetObject("LstImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LstImages.TransparentColor = System.Drawing.Color.Transparent
        Me.LstImages.Images.SetKeyName(0, "xLesson.png")
        Me.LstImages.Images.SetKeyName(1, "xExercise.png")
        Me.LstImages.Images.SetKeyName(2, "xDescription.png")
        Me.LstImages.Images.SetKeyName(3, "xTextarea.png")
        Me.LstImages.Images.SetKeyName(4, "xGapfill.png")
        Me.LstImages.Images.SetKeyName(5, "xQuestions.png")
        Me.LstImages.Images.SetKeyName(6, "xMatches.png")
        Me.LstImages.Images.SetKeyName(7, "xChoices.png")
        Me.LstImages.Images.SetKeyName(8, "xDelete.png")
        '
        'PnlContentExerciseL
        '
        Me.PnlContentExerciseL.BackColor = System.Drawing.Color.DimGray
        Me.PnlContentExerciseL.Controls.Add(Me.BtnNodeDown)
        Me.PnlContentExerciseL.Controls.Add(Me.BtnNodeUp)
        Me.PnlContentExerciseL.Controls.Add(Me.BtnPanelContent)
        Me.PnlContentExerciseL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlContentExerciseL.Location = New System.Drawing.Point(0, 0)
        Me.PnlContentExerciseL.Name = "PnlContentExerciseL"
        Me.PnlContentExerciseL.Size = New System.Drawing.Size(120, 33)
        Me.PnlContentExerciseL.TabIndex = 1
        '
        'BtnNodeDown
        '
        Me.BtnNodeDown.BackColor = System.Drawing.Color.White
        Me.BtnNodeDown.Enabled = False
        Me.BtnNodeDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNodeDown.Image = CType(resources.GetObject("BtnNodeDown.Image"), System.Drawing.Image)
        Me.BtnNodeDown.Location = New System.Drawing.Point(37, 147)
        Me.BtnNodeDown.Name = "BtnNodeDown"
        Me.BtnNodeDown.Size = New System.Drawing.Size(46, 46)
        Me.BtnNodeDown.TabIndex = 11
        Me.BtnNodeDown.TabStop = False
        Me.BtnNodeDown.UseVisualStyleBackColor = False
        '
        'BtnNodeUp
        '
        Me.BtnNodeUp.BackColor = System.Drawing.Color.White
        Me.BtnNodeUp.Enabled = False
        Me.BtnNodeUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNodeUp.Image = CType(resources.GetObject("BtnNodeUp.Image"), System.Drawing.Image)
        Me.BtnNodeUp.Location = New System.Drawing.Point(37, 95)
        Me.BtnNodeUp.Name = "BtnNodeUp"
        Me.BtnNodeUp.Size = New System.Drawing.Size(46, 46)
        Me.BtnNodeUp.TabIndex = 0
        Me.BtnNodeUp.TabStop = False
        Me.BtnNodeUp.UseVisualStyleBackColor = False
        '
        'BtnPanelContent
        '
        Me.BtnPanelContent.BackColor = System.Drawing.Color.White
        Me.BtnPanelContent.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelContent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelContent.Image = CType(resources.GetObject("BtnPanelContent.Image"), System.Drawing.Image)
        Me.BtnPanelContent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelContent.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelContent.Name = "BtnPanelContent"
        Me.BtnPanelContent.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelContent.TabIndex = 10
        Me.BtnPanelContent.TabStop = False
        Me.BtnPanelContent.Tag = "7"
        Me.BtnPanelContent.Text = "Content"
        Me.BtnPanelContent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelContent.UseVisualStyleBackColor = False
        '
        'PnlDummy
        '
        Me.PnlDummy.BackColor = System.Drawing.Color.DimGray
        Me.PnlDummy.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlDummy.Location = New System.Drawing.Point(0, 630)
        Me.PnlDummy.Name = "PnlDummy"
        Me.PnlDummy.Size = New System.Drawing.Size(120, 0)
        Me.PnlDummy.TabIndex = 0
        '
        'PnlSubtitles
        '
        Me.PnlSubtitles.Controls.Add(Me.PnlSubtitlesR)
        Me.PnlSubtitles.Controls.Add(Me.PnlSubtitlesL)
        Me.PnlSubtitles.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlSubtitles.Location = New System.Drawing.Point(0, 598)
        Me.PnlSubtitles.Name = "PnlSubtitles"
        Me.PnlSubtitles.Size = New System.Drawing.Size(1124, 32)
        Me.PnlSubtitles.TabIndex = 3
        '
        'PnlSubtitlesR
        '
        Me.PnlSubtitlesR.Controls.Add(Me.TabSubtitles)
        Me.PnlSubtitlesR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlSubtitlesR.Location = New System.Drawing.Point(120, 0)
        Me.PnlSubtitlesR.Name = "PnlSubtitlesR"
        Me.PnlSubtitlesR.Size = New System.Drawing.Size(1004, 32)
        Me.PnlSubtitlesR.TabIndex = 1
        '
        'TabSubtitles
        '
        Me.TabSubtitles.Controls.Add(Me.PagSubtitleAdd)
        Me.TabSubtitles.ItemSize = New System.Drawing.Size(30, 18)
        Me.TabSubtitles.Location = New System.Drawing.Point(0, 2)
        Me.TabSubtitles.Name = "TabSubtitles"
        Me.TabSubtitles.SelectedIndex = 0
        Me.TabSubtitles.Size = New System.Drawing.Size(878, 148)
        Me.TabSubtitles.TabIndex = 0
        '
        'PagSubtitleAdd
        '
        Me.PagSubtitleAdd.Location = New System.Drawing.Point(4, 22)
        Me.PagSubtitleAdd.Name = "PagSubtitleAdd"
        Me.PagSubtitleAdd.Padding = New System.Windows.Forms.Padding(3)
        Me.PagSubtitleAdd.Size = New System.Drawing.Size(870, 122)
        Me.PagSubtitleAdd.TabIndex = 1
        Me.PagSubtitleAdd.Text = "+ Add"
        Me.PagSubtitleAdd.UseVisualStyleBackColor = True
        '
        'PnlSubtitlesL
        '
        Me.PnlSubtitlesL.BackColor = System.Drawing.Color.DimGray
        Me.PnlSubtitlesL.Controls.Add(Me.BtnSubtitlesExport)
        Me.PnlSubtitlesL.Controls.Add(Me.BtnSubtitlesImport)
        Me.PnlSubtitlesL.Controls.Add(Me.ChkAutoSubtitle)
        Me.PnlSubtitlesL.Controls.Add(Me.BtnPanelSubtitles)
        Me.PnlSubtitlesL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlSubtitlesL.Location = New System.Drawing.Point(0, 0)
        Me.PnlSubtitlesL.Name = "PnlSubtitlesL"
        Me.PnlSubtitlesL.Size = New System.Drawing.Size(120, 32)
        Me.PnlSubtitlesL.TabIndex = 0
        '
        'BtnSubtitlesExport
        '
        Me.BtnSubtitlesExport.BackColor = System.Drawing.Color.LightBlue
        Me.BtnSubtitlesExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSubtitlesExport.Image = CType(resources.GetObject("BtnSubtitlesExport.Image"), System.Drawing.Image)
        Me.BtnSubtitlesExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSubtitlesExport.Location = New System.Drawing.Point(2, 84)
        Me.BtnSubtitlesExport.Name = "BtnSubtitlesExport"
        Me.BtnSubtitlesExport.Size = New System.Drawing.Size(115, 30)
        Me.BtnSubtitlesExport.TabIndex = 17
        Me.BtnSubtitlesExport.Text = "Export"
        Me.BtnSubtitlesExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSubtitlesExport.UseVisualStyleBackColor = False
        '
        'BtnSubtitlesImport
        '
        Me.BtnSubtitlesImport.BackColor = System.Drawing.Color.LightBlue
        Me.BtnSubtitlesImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSubtitlesImport.Image = CType(resources.GetObject("BtnSubtitlesImport.Image"), System.Drawing.Image)
        Me.BtnSubtitlesImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSubtitlesImport.Location = New System.Drawing.Point(2, 119)
        Me.BtnSubtitlesImport.Name = "BtnSubtitlesImport"
        Me.BtnSubtitlesImport.Size = New System.Drawing.Size(115, 30)
        Me.BtnSubtitlesImport.TabIndex = 16
        Me.BtnSubtitlesImport.Text = "Import"
        Me.BtnSubtitlesImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSubtitlesImport.UseVisualStyleBackColor = False
        '
        'ChkAutoSubtitle
        '
        Me.ChkAutoSubtitle.AutoSize = True
        Me.ChkAutoSubtitle.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoSubtitle.ForeColor = System.Drawing.Color.White
        Me.ChkAutoSubtitle.Location = New System.Drawing.Point(2, 50)
        Me.ChkAutoSubtitle.Name = "ChkAutoSubtitle"
        Me.ChkAutoSubtitle.Size = New System.Drawing.Size(91, 17)
        Me.ChkAutoSubtitle.TabIndex = 0
        Me.ChkAutoSubtitle.Text = "Auto ending"
        Me.ChkAutoSubtitle.UseVisualStyleBackColor = True
        '
        'BtnPanelSubtitles
        '
        Me.BtnPanelSubtitles.BackColor = System.Drawing.Color.White
        Me.BtnPanelSubtitles.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelSubtitles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelSubtitles.Image = CType(resources.GetObject("BtnPanelSubtitles.Image"), System.Drawing.Image)
        Me.BtnPanelSubtitles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelSubtitles.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelSubtitles.Name = "BtnPanelSubtitles"
        Me.BtnPanelSubtitles.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelSubtitles.TabIndex = 11
        Me.BtnPanelSubtitles.TabStop = False
        Me.BtnPanelSubtitles.Tag = "3"
        Me.BtnPanelSubtitles.Text = "Subtitles"
        Me.BtnPanelSubtitles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelSubtitles.UseVisualStyleBackColor = False
        '
        'PopPanels
        '
        Me.PopPanels.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.popPanelHide})
        Me.PopPanels.Name = "PopPanelHide"
        Me.PopPanels.Size = New System.Drawing.Size(108, 34)
        Me.PopPanels.Text = "Hide"
        '
        'popPanelHide
        '
        Me.popPanelHide.Image = CType(resources.GetObject("popPanelHide.Image"), System.Drawing.Image)
        Me.popPanelHide.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.popPanelHide.Name = "popPanelHide"
        Me.popPanelHide.Size = New System.Drawing.Size(107, 30)
        Me.popPanelHide.Text = "Hide"
        '
        'PnlImages
        '
        Me.PnlImages.Controls.Add(Me.PnlImagesR)
        Me.PnlImages.Controls.Add(Me.PnlImagesL)
        Me.PnlImages.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlImages.Location = New System.Drawing.Point(0, 448)
        Me.PnlImages.Name = "PnlImages"
        Me.PnlImages.Size = New System.Drawing.Size(1124, 150)
        Me.PnlImages.TabIndex = 2
        '
        'PnlImagesR
        '
        Me.PnlImagesR.Controls.Add(Me.TabImages)
        Me.PnlImagesR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlImagesR.Location = New System.Drawing.Point(120, 0)
        Me.PnlImagesR.Name = "PnlImagesR"
        Me.PnlImagesR.Size = New System.Drawing.Size(1004, 150)
        Me.PnlImagesR.TabIndex = 1
        '
        'TabImages
        '
        Me.TabImages.Controls.Add(Me.PagImageAdd)
        Me.TabImages.ItemSize = New System.Drawing.Size(30, 18)
        Me.TabImages.Location = New System.Drawing.Point(0, 2)
        Me.TabImages.Name = "TabImages"
        Me.TabImages.SelectedIndex = 0
        Me.TabImages.Size = New System.Drawing.Size(878, 148)
        Me.TabImages.TabIndex = 0
        '
        'PagImageAdd
        '
        Me.PagImageAdd.Location = New System.Drawing.Point(4, 22)
        Me.PagImageAdd.Name = "PagImageAdd"
        Me.PagImageAdd.Padding = New System.Windows.Forms.Padding(3)
        Me.PagImageAdd.Size = New System.Drawing.Size(870, 122)
        Me.PagImageAdd.TabIndex = 0
        Me.PagImageAdd.Text = "+ Add"
        Me.PagImageAdd.UseVisualStyleBackColor = True
        '
        'PnlImagesL
        '
        Me.PnlImagesL.BackColor = System.Drawing.Color.DimGray
        Me.PnlImagesL.Controls.Add(Me.BtnPanelImages)
        Me.PnlImagesL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlImagesL.Location = New System.Drawing.Point(0, 0)
        Me.PnlImagesL.Name = "PnlImagesL"
        Me.PnlImagesL.Size = New System.Drawing.Size(120, 150)
        Me.PnlImagesL.TabIndex = 0
        '
        'BtnPanelImages
        '
        Me.BtnPanelImages.BackColor = System.Drawing.Color.White
        Me.BtnPanelImages.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelImages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelImages.Image = CType(resources.GetObject("BtnPanelImages.Image"), System.Drawing.Image)
        Me.BtnPanelImages.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelImages.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelImages.Name = "BtnPanelImages"
        Me.BtnPanelImages.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelImages.TabIndex = 10
        Me.BtnPanelImages.TabStop = False
        Me.BtnPanelImages.Tag = "2"
        Me.BtnPanelImages.Text = "Images"
        Me.BtnPanelImages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelImages.UseVisualStyleBackColor = False
        '
        'PnlBookmarks
        '
        Me.PnlBookmarks.Controls.Add(Me.PnlBookmarksR)
        Me.PnlBookmarks.Controls.Add(Me.PnlBookmarksL)
        Me.PnlBookmarks.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlBookmarks.Location = New System.Drawing.Point(0, 416)
        Me.PnlBookmarks.Name = "PnlBookmarks"
        Me.PnlBookmarks.Size = New System.Drawing.Size(1124, 32)
        Me.PnlBookmarks.TabIndex = 4
        '
        'PnlBookmarksR
        '
        Me.PnlBookmarksR.Controls.Add(Me.TabBookmarks)
        Me.PnlBookmarksR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBookmarksR.Location = New System.Drawing.Point(120, 0)
        Me.PnlBookmarksR.Name = "PnlBookmarksR"
        Me.PnlBookmarksR.Size = New System.Drawing.Size(1004, 32)
        Me.PnlBookmarksR.TabIndex = 1
        '
        'TabBookmarks
        '
        Me.TabBookmarks.Controls.Add(Me.PagBookmarkAdd)
        Me.TabBookmarks.ItemSize = New System.Drawing.Size(30, 18)
        Me.TabBookmarks.Location = New System.Drawing.Point(0, 2)
        Me.TabBookmarks.Name = "TabBookmarks"
        Me.TabBookmarks.SelectedIndex = 0
        Me.TabBookmarks.Size = New System.Drawing.Size(878, 148)
        Me.TabBookmarks.TabIndex = 0
        '
        'PagBookmarkAdd
        '
        Me.PagBookmarkAdd.Location = New System.Drawing.Point(4, 22)
        Me.PagBookmarkAdd.Name = "PagBookmarkAdd"
        Me.PagBookmarkAdd.Padding = New System.Windows.Forms.Padding(3)
        Me.PagBookmarkAdd.Size = New System.Drawing.Size(870, 122)
        Me.PagBookmarkAdd.TabIndex = 0
        Me.PagBookmarkAdd.Text = "+ Add"
        Me.PagBookmarkAdd.UseVisualStyleBackColor = True
        '
        'PnlBookmarksL
        '
        Me.PnlBookmarksL.BackColor = System.Drawing.Color.DimGray
        Me.PnlBookmarksL.Controls.Add(Me.BtnImportBks)
        Me.PnlBookmarksL.Controls.Add(Me.BtnPanelBookmarks)
        Me.PnlBookmarksL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlBookmarksL.Location = New System.Drawing.Point(0, 0)
        Me.PnlBookmarksL.Name = "PnlBookmarksL"
        Me.PnlBookmarksL.Size = New System.Drawing.Size(120, 32)
        Me.PnlBookmarksL.TabIndex = 0
        '
        'BtnImportBks
        '
        Me.BtnImportBks.BackColor = System.Drawing.Color.LightBlue
        Me.BtnImportBks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImportBks.Image = CType(resources.GetObject("BtnImportBks.Image"), System.Drawing.Image)
        Me.BtnImportBks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnImportBks.Location = New System.Drawing.Point(2, 119)
        Me.BtnImportBks.Name = "BtnImportBks"
        Me.BtnImportBks.Size = New System.Drawing.Size(115, 30)
        Me.BtnImportBks.TabIndex = 12
        Me.BtnImportBks.Text = "Audacity"
        Me.BtnImportBks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnImportBks.UseVisualStyleBackColor = False
        '
        'BtnPanelBookmarks
        '
        Me.BtnPanelBookmarks.BackColor = System.Drawing.Color.White
        Me.BtnPanelBookmarks.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelBookmarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelBookmarks.Image = CType(resources.GetObject("BtnPanelBookmarks.Image"), System.Drawing.Image)
        Me.BtnPanelBookmarks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelBookmarks.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelBookmarks.Name = "BtnPanelBookmarks"
        Me.BtnPanelBookmarks.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelBookmarks.TabIndex = 11
        Me.BtnPanelBookmarks.TabStop = False
        Me.BtnPanelBookmarks.Tag = "4"
        Me.BtnPanelBookmarks.Text = "Bookmarks"
        Me.BtnPanelBookmarks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelBookmarks.UseVisualStyleBackColor = False
        '
        'PnlInstructions
        '
        Me.PnlInstructions.Controls.Add(Me.PnlInstructionsR)
        Me.PnlInstructions.Controls.Add(Me.PnlInstructionsL)
        Me.PnlInstructions.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlInstructions.Location = New System.Drawing.Point(0, 384)
        Me.PnlInstructions.Name = "PnlInstructions"
        Me.PnlInstructions.Size = New System.Drawing.Size(1124, 32)
        Me.PnlInstructions.TabIndex = 1
        '
        'PnlInstructionsR
        '
        Me.PnlInstructionsR.BackColor = System.Drawing.Color.Ivory
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfRedo)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfUndo)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfUnderlined)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfStrike)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfItalics)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfCentre)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfLeft)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfFont)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfSizePlus)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfCopy)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfBold)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfRight)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfBackcolor)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfTextColor)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfCut)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfPaste)
        Me.PnlInstructionsR.Controls.Add(Me.BtnRtfSizeMinus)
        Me.PnlInstructionsR.Controls.Add(Me.RtfInstructions)
        Me.PnlInstructionsR.Controls.Add(Me.ChkInstClose)
        Me.PnlInstructionsR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlInstructionsR.Location = New System.Drawing.Point(120, 0)
        Me.PnlInstructionsR.Name = "PnlInstructionsR"
        Me.PnlInstructionsR.Size = New System.Drawing.Size(1004, 32)
        Me.PnlInstructionsR.TabIndex = 1
        '
        'BtnRtfRedo
        '
        Me.BtnRtfRedo.BackColor = System.Drawing.Color.White
        Me.BtnRtfRedo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfRedo.Image = CType(resources.GetObject("BtnRtfRedo.Image"), System.Drawing.Image)
        Me.BtnRtfRedo.Location = New System.Drawing.Point(35, 2)
        Me.BtnRtfRedo.Name = "BtnRtfRedo"
        Me.BtnRtfRedo.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfRedo.TabIndex = 18
        Me.BtnRtfRedo.Tag = "1"
        Me.BtnRtfRedo.Text = " "
        Me.BtnRtfRedo.UseVisualStyleBackColor = False
        '
        'BtnRtfUndo
        '
        Me.BtnRtfUndo.BackColor = System.Drawing.Color.White
        Me.BtnRtfUndo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfUndo.Image = CType(resources.GetObject("BtnRtfUndo.Image"), System.Drawing.Image)
        Me.BtnRtfUndo.Location = New System.Drawing.Point(2, 2)
        Me.BtnRtfUndo.Name = "BtnRtfUndo"
        Me.BtnRtfUndo.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfUndo.TabIndex = 17
        Me.BtnRtfUndo.Tag = "0"
        Me.BtnRtfUndo.Text = " "
        Me.BtnRtfUndo.UseVisualStyleBackColor = False
        '
        'BtnRtfUnderlined
        '
        Me.BtnRtfUnderlined.BackColor = System.Drawing.Color.White
        Me.BtnRtfUnderlined.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfUnderlined.Image = CType(resources.GetObject("BtnRtfUnderlined.Image"), System.Drawing.Image)
        Me.BtnRtfUnderlined.Location = New System.Drawing.Point(149, 2)
        Me.BtnRtfUnderlined.Name = "BtnRtfUnderlined"
        Me.BtnRtfUnderlined.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfUnderlined.TabIndex = 16
        Me.BtnRtfUnderlined.Text = " "
        Me.BtnRtfUnderlined.UseVisualStyleBackColor = False
        '
        'BtnRtfStrike
        '
        Me.BtnRtfStrike.BackColor = System.Drawing.Color.White
        Me.BtnRtfStrike.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfStrike.Image = CType(resources.GetObject("BtnRtfStrike.Image"), System.Drawing.Image)
        Me.BtnRtfStrike.Location = New System.Drawing.Point(182, 2)
        Me.BtnRtfStrike.Name = "BtnRtfStrike"
        Me.BtnRtfStrike.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfStrike.TabIndex = 15
        Me.BtnRtfStrike.Text = " "
        Me.BtnRtfStrike.UseVisualStyleBackColor = False
        '
        'BtnRtfItalics
        '
        Me.BtnRtfItalics.BackColor = System.Drawing.Color.White
        Me.BtnRtfItalics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfItalics.Image = CType(resources.GetObject("BtnRtfItalics.Image"), System.Drawing.Image)
        Me.BtnRtfItalics.Location = New System.Drawing.Point(116, 2)
        Me.BtnRtfItalics.Name = "BtnRtfItalics"
        Me.BtnRtfItalics.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfItalics.TabIndex = 14
        Me.BtnRtfItalics.Text = " "
        Me.BtnRtfItalics.UseVisualStyleBackColor = False
        '
        'BtnRtfCentre
        '
        Me.BtnRtfCentre.BackColor = System.Drawing.Color.White
        Me.BtnRtfCentre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfCentre.Image = CType(resources.GetObject("BtnRtfCentre.Image"), System.Drawing.Image)
        Me.BtnRtfCentre.Location = New System.Drawing.Point(262, 2)
        Me.BtnRtfCentre.Name = "BtnRtfCentre"
        Me.BtnRtfCentre.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfCentre.TabIndex = 13
        Me.BtnRtfCentre.Tag = "1"
        Me.BtnRtfCentre.Text = " "
        Me.BtnRtfCentre.UseVisualStyleBackColor = False
        '
        'BtnRtfLeft
        '
        Me.BtnRtfLeft.BackColor = System.Drawing.Color.White
        Me.BtnRtfLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfLeft.Image = CType(resources.GetObject("BtnRtfLeft.Image"), System.Drawing.Image)
        Me.BtnRtfLeft.Location = New System.Drawing.Point(230, 2)
        Me.BtnRtfLeft.Name = "BtnRtfLeft"
        Me.BtnRtfLeft.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfLeft.TabIndex = 12
        Me.BtnRtfLeft.Tag = "0"
        Me.BtnRtfLeft.Text = " "
        Me.BtnRtfLeft.UseVisualStyleBackColor = False
        '
        'BtnRtfFont
        '
        Me.BtnRtfFont.BackColor = System.Drawing.Color.White
        Me.BtnRtfFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfFont.Image = CType(resources.GetObject("BtnRtfFont.Image"), System.Drawing.Image)
        Me.BtnRtfFont.Location = New System.Drawing.Point(425, 2)
        Me.BtnRtfFont.Name = "BtnRtfFont"
        Me.BtnRtfFont.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfFont.TabIndex = 11
        Me.BtnRtfFont.Text = " "
        Me.BtnRtfFont.UseVisualStyleBackColor = False
        '
        'BtnRtfSizePlus
        '
        Me.BtnRtfSizePlus.BackColor = System.Drawing.Color.White
        Me.BtnRtfSizePlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfSizePlus.Image = CType(resources.GetObject("BtnRtfSizePlus.Image"), System.Drawing.Image)
        Me.BtnRtfSizePlus.Location = New System.Drawing.Point(472, 2)
        Me.BtnRtfSizePlus.Name = "BtnRtfSizePlus"
        Me.BtnRtfSizePlus.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfSizePlus.TabIndex = 10
        Me.BtnRtfSizePlus.Tag = "0"
        Me.BtnRtfSizePlus.Text = " "
        Me.BtnRtfSizePlus.UseVisualStyleBackColor = False
        '
        'BtnRtfCopy
        '
        Me.BtnRtfCopy.BackColor = System.Drawing.Color.White
        Me.BtnRtfCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfCopy.Image = CType(resources.GetObject("BtnRtfCopy.Image"), System.Drawing.Image)
        Me.BtnRtfCopy.Location = New System.Drawing.Point(554, 2)
        Me.BtnRtfCopy.Name = "BtnRtfCopy"
        Me.BtnRtfCopy.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfCopy.TabIndex = 9
        Me.BtnRtfCopy.Tag = "0"
        Me.BtnRtfCopy.Text = " "
        Me.BtnRtfCopy.UseVisualStyleBackColor = False
        '
        'BtnRtfBold
        '
        Me.BtnRtfBold.BackColor = System.Drawing.Color.White
        Me.BtnRtfBold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfBold.Image = CType(resources.GetObject("BtnRtfBold.Image"), System.Drawing.Image)
        Me.BtnRtfBold.Location = New System.Drawing.Point(83, 2)
        Me.BtnRtfBold.Name = "BtnRtfBold"
        Me.BtnRtfBold.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfBold.TabIndex = 8
        Me.BtnRtfBold.Text = " "
        Me.BtnRtfBold.UseVisualStyleBackColor = False
        '
        'BtnRtfRight
        '
        Me.BtnRtfRight.BackColor = System.Drawing.Color.White
        Me.BtnRtfRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfRight.Image = CType(resources.GetObject("BtnRtfRight.Image"), System.Drawing.Image)
        Me.BtnRtfRight.Location = New System.Drawing.Point(296, 2)
        Me.BtnRtfRight.Name = "BtnRtfRight"
        Me.BtnRtfRight.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfRight.TabIndex = 7
        Me.BtnRtfRight.Tag = "2"
        Me.BtnRtfRight.Text = " "
        Me.BtnRtfRight.UseVisualStyleBackColor = False
        '
        'BtnRtfBackcolor
        '
        Me.BtnRtfBackcolor.BackColor = System.Drawing.Color.White
        Me.BtnRtfBackcolor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfBackcolor.Image = CType(resources.GetObject("BtnRtfBackcolor.Image"), System.Drawing.Image)
        Me.BtnRtfBackcolor.Location = New System.Drawing.Point(377, 2)
        Me.BtnRtfBackcolor.Name = "BtnRtfBackcolor"
        Me.BtnRtfBackcolor.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfBackcolor.TabIndex = 6
        Me.BtnRtfBackcolor.Tag = "1"
        Me.BtnRtfBackcolor.Text = " "
        Me.BtnRtfBackcolor.UseVisualStyleBackColor = False
        '
        'BtnRtfTextColor
        '
        Me.BtnRtfTextColor.BackColor = System.Drawing.Color.White
        Me.BtnRtfTextColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfTextColor.Image = CType(resources.GetObject("BtnRtfTextColor.Image"), System.Drawing.Image)
        Me.BtnRtfTextColor.Location = New System.Drawing.Point(344, 2)
        Me.BtnRtfTextColor.Name = "BtnRtfTextColor"
        Me.BtnRtfTextColor.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfTextColor.TabIndex = 5
        Me.BtnRtfTextColor.Tag = "0"
        Me.BtnRtfTextColor.Text = " "
        Me.BtnRtfTextColor.UseVisualStyleBackColor = False
        '
        'BtnRtfCut
        '
        Me.BtnRtfCut.BackColor = System.Drawing.Color.White
        Me.BtnRtfCut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfCut.Image = CType(resources.GetObject("BtnRtfCut.Image"), System.Drawing.Image)
        Me.BtnRtfCut.Location = New System.Drawing.Point(587, 2)
        Me.BtnRtfCut.Name = "BtnRtfCut"
        Me.BtnRtfCut.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfCut.TabIndex = 4
        Me.BtnRtfCut.Tag = "1"
        Me.BtnRtfCut.Text = " "
        Me.BtnRtfCut.UseVisualStyleBackColor = False
        '
        'BtnRtfPaste
        '
        Me.BtnRtfPaste.BackColor = System.Drawing.Color.White
        Me.BtnRtfPaste.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfPaste.Image = CType(resources.GetObject("BtnRtfPaste.Image"), System.Drawing.Image)
        Me.BtnRtfPaste.Location = New System.Drawing.Point(620, 2)
        Me.BtnRtfPaste.Name = "BtnRtfPaste"
        Me.BtnRtfPaste.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfPaste.TabIndex = 3
        Me.BtnRtfPaste.Tag = "2"
        Me.BtnRtfPaste.Text = " "
        Me.BtnRtfPaste.UseVisualStyleBackColor = False
        '
        'BtnRtfSizeMinus
        '
        Me.BtnRtfSizeMinus.BackColor = System.Drawing.Color.White
        Me.BtnRtfSizeMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfSizeMinus.Image = CType(resources.GetObject("BtnRtfSizeMinus.Image"), System.Drawing.Image)
        Me.BtnRtfSizeMinus.Location = New System.Drawing.Point(506, 2)
        Me.BtnRtfSizeMinus.Name = "BtnRtfSizeMinus"
        Me.BtnRtfSizeMinus.Size = New System.Drawing.Size(28, 28)
        Me.BtnRtfSizeMinus.TabIndex = 2
        Me.BtnRtfSizeMinus.Tag = "1"
        Me.BtnRtfSizeMinus.Text = " "
        Me.BtnRtfSizeMinus.UseVisualStyleBackColor = False
        '
        'RtfInstructions
        '
        Me.RtfInstructions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RtfInstructions.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RtfInstructions.Location = New System.Drawing.Point(2, 35)
        Me.RtfInstructions.Name = "RtfInstructions"
        Me.RtfInstructions.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RtfInstructions.Size = New System.Drawing.Size(876, 222)
        Me.RtfInstructions.TabIndex = 1
        Me.RtfInstructions.Text = ""
        '
        'ChkInstClose
        '
        Me.ChkInstClose.AutoSize = True
        Me.ChkInstClose.Location = New System.Drawing.Point(656, 8)
        Me.ChkInstClose.Name = "ChkInstClose"
        Me.ChkInstClose.Size = New System.Drawing.Size(186, 17)
        Me.ChkInstClose.TabIndex = 0
        Me.ChkInstClose.Text = "Allow the window to be closed"
        Me.ChkInstClose.UseVisualStyleBackColor = True
        '
        'PnlInstructionsL
        '
        Me.PnlInstructionsL.BackColor = System.Drawing.Color.DimGray
        Me.PnlInstructionsL.Controls.Add(Me.BtnRtfOK)
        Me.PnlInstructionsL.Controls.Add(Me.BtnRtfImport)
        Me.PnlInstructionsL.Controls.Add(Me.BtnRtfSaveAs)
        Me.PnlInstructionsL.Controls.Add(Me.BtnPanelInstructions)
        Me.PnlInstructionsL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlInstructionsL.Location = New System.Drawing.Point(0, 0)
        Me.PnlInstructionsL.Name = "PnlInstructionsL"
        Me.PnlInstructionsL.Size = New System.Drawing.Size(120, 32)
        Me.PnlInstructionsL.TabIndex = 0
        '
        'BtnRtfOK
        '
        Me.BtnRtfOK.BackColor = System.Drawing.Color.White
        Me.BtnRtfOK.ContextMenuStrip = Me.PopPanels
        Me.BtnRtfOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfOK.Image = CType(resources.GetObject("BtnRtfOK.Image"), System.Drawing.Image)
        Me.BtnRtfOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRtfOK.Location = New System.Drawing.Point(2, 229)
        Me.BtnRtfOK.Name = "BtnRtfOK"
        Me.BtnRtfOK.Size = New System.Drawing.Size(115, 30)
        Me.BtnRtfOK.TabIndex = 16
        Me.BtnRtfOK.TabStop = False
        Me.BtnRtfOK.Tag = "1"
        Me.BtnRtfOK.Text = "OK"
        Me.BtnRtfOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRtfOK.UseVisualStyleBackColor = False
        '
        'BtnRtfImport
        '
        Me.BtnRtfImport.BackColor = System.Drawing.Color.LightGreen
        Me.BtnRtfImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfImport.Image = CType(resources.GetObject("BtnRtfImport.Image"), System.Drawing.Image)
        Me.BtnRtfImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRtfImport.Location = New System.Drawing.Point(2, 35)
        Me.BtnRtfImport.Name = "BtnRtfImport"
        Me.BtnRtfImport.Size = New System.Drawing.Size(115, 30)
        Me.BtnRtfImport.TabIndex = 15
        Me.BtnRtfImport.Text = "Import"
        Me.BtnRtfImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRtfImport.UseVisualStyleBackColor = False
        '
        'BtnRtfSaveAs
        '
        Me.BtnRtfSaveAs.BackColor = System.Drawing.Color.LightCoral
        Me.BtnRtfSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRtfSaveAs.Image = CType(resources.GetObject("BtnRtfSaveAs.Image"), System.Drawing.Image)
        Me.BtnRtfSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRtfSaveAs.Location = New System.Drawing.Point(2, 70)
        Me.BtnRtfSaveAs.Name = "BtnRtfSaveAs"
        Me.BtnRtfSaveAs.Size = New System.Drawing.Size(115, 30)
        Me.BtnRtfSaveAs.TabIndex = 14
        Me.BtnRtfSaveAs.Text = "Save"
        Me.BtnRtfSaveAs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRtfSaveAs.UseVisualStyleBackColor = False
        Me.BtnRtfSaveAs.Visible = False
        '
        'BtnPanelInstructions
        '
        Me.BtnPanelInstructions.BackColor = System.Drawing.Color.White
        Me.BtnPanelInstructions.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelInstructions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelInstructions.Image = CType(resources.GetObject("BtnPanelInstructions.Image"), System.Drawing.Image)
        Me.BtnPanelInstructions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelInstructions.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelInstructions.Name = "BtnPanelInstructions"
        Me.BtnPanelInstructions.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelInstructions.TabIndex = 12
        Me.BtnPanelInstructions.TabStop = False
        Me.BtnPanelInstructions.Tag = "1"
        Me.BtnPanelInstructions.Text = "Instructions"
        Me.BtnPanelInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelInstructions.UseVisualStyleBackColor = False
        '
        'PnlTTS
        '
        Me.PnlTTS.Controls.Add(Me.PnlTTSR)
        Me.PnlTTS.Controls.Add(Me.PnlTTSL)
        Me.PnlTTS.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlTTS.Location = New System.Drawing.Point(0, 352)
        Me.PnlTTS.Name = "PnlTTS"
        Me.PnlTTS.Size = New System.Drawing.Size(1124, 32)
        Me.PnlTTS.TabIndex = 5
        '
        'PnlTTSR
        '
        Me.PnlTTSR.Controls.Add(Me.RtfTTS)
        Me.PnlTTSR.Controls.Add(Me.PicFlag)
        Me.PnlTTSR.Controls.Add(Me.LblAgeTTS)
        Me.PnlTTSR.Controls.Add(Me.LblCultureTTS)
        Me.PnlTTSR.Controls.Add(Me.LblGenderTTS)
        Me.PnlTTSR.Controls.Add(Me.LblTTSFast)
        Me.PnlTTSR.Controls.Add(Me.LblTTSNormal)
        Me.PnlTTSR.Controls.Add(Me.LblTTSSlow)
        Me.PnlTTSR.Controls.Add(Me.TrkTTS)
        Me.PnlTTSR.Controls.Add(Me.PicGender)
        Me.PnlTTSR.Controls.Add(Me.PicMale)
        Me.PnlTTSR.Controls.Add(Me.PicFemale)
        Me.PnlTTSR.Controls.Add(Me.CmbTTS)
        Me.PnlTTSR.Controls.Add(Me.CmbCultures)
        Me.PnlTTSR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTTSR.Location = New System.Drawing.Point(120, 0)
        Me.PnlTTSR.Name = "PnlTTSR"
        Me.PnlTTSR.Size = New System.Drawing.Size(1004, 32)
        Me.PnlTTSR.TabIndex = 1
        '
        'RtfTTS
        '
        Me.RtfTTS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RtfTTS.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RtfTTS.Location = New System.Drawing.Point(2, 2)
        Me.RtfTTS.Name = "RtfTTS"
        Me.RtfTTS.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RtfTTS.Size = New System.Drawing.Size(608, 182)
        Me.RtfTTS.TabIndex = 14
        Me.RtfTTS.Text = ""
        '
        'PicFlag
        '
        Me.PicFlag.Location = New System.Drawing.Point(702, 68)
        Me.PicFlag.Name = "PicFlag"
        Me.PicFlag.Size = New System.Drawing.Size(40, 26)
        Me.PicFlag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFlag.TabIndex = 0
        Me.PicFlag.TabStop = False
        '
        'LblAgeTTS
        '
        Me.LblAgeTTS.Location = New System.Drawing.Point(703, 100)
        Me.LblAgeTTS.Name = "LblAgeTTS"
        Me.LblAgeTTS.Size = New System.Drawing.Size(175, 18)
        Me.LblAgeTTS.TabIndex = 12
        Me.LblAgeTTS.Text = "Age"
        Me.LblAgeTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCultureTTS
        '
        Me.LblCultureTTS.Location = New System.Drawing.Point(703, 64)
        Me.LblCultureTTS.Name = "LblCultureTTS"
        Me.LblCultureTTS.Size = New System.Drawing.Size(175, 18)
        Me.LblCultureTTS.TabIndex = 11
        Me.LblCultureTTS.Text = "Culture"
        Me.LblCultureTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblGenderTTS
        '
        Me.LblGenderTTS.Location = New System.Drawing.Point(703, 82)
        Me.LblGenderTTS.Name = "LblGenderTTS"
        Me.LblGenderTTS.Size = New System.Drawing.Size(175, 18)
        Me.LblGenderTTS.TabIndex = 10
        Me.LblGenderTTS.Text = "Gender"
        Me.LblGenderTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTTSFast
        '
        Me.LblTTSFast.AutoSize = True
        Me.LblTTSFast.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTTSFast.Location = New System.Drawing.Point(645, 8)
        Me.LblTTSFast.Name = "LblTTSFast"
        Me.LblTTSFast.Size = New System.Drawing.Size(27, 12)
        Me.LblTTSFast.TabIndex = 9
        Me.LblTTSFast.Text = "- Fast"
        Me.LblTTSFast.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTTSNormal
        '
        Me.LblTTSNormal.AutoSize = True
        Me.LblTTSNormal.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTTSNormal.Location = New System.Drawing.Point(645, 86)
        Me.LblTTSNormal.Name = "LblTTSNormal"
        Me.LblTTSNormal.Size = New System.Drawing.Size(41, 12)
        Me.LblTTSNormal.TabIndex = 8
        Me.LblTTSNormal.Text = "- Normal"
        Me.LblTTSNormal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTTSSlow
        '
        Me.LblTTSSlow.AutoSize = True
        Me.LblTTSSlow.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTTSSlow.Location = New System.Drawing.Point(645, 163)
        Me.LblTTSSlow.Name = "LblTTSSlow"
        Me.LblTTSSlow.Size = New System.Drawing.Size(30, 12)
        Me.LblTTSSlow.TabIndex = 7
        Me.LblTTSSlow.Text = "- Slow"
        Me.LblTTSSlow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TrkTTS
        '
        Me.TrkTTS.Location = New System.Drawing.Point(625, 2)
        Me.TrkTTS.Minimum = -10
        Me.TrkTTS.Name = "TrkTTS"
        Me.TrkTTS.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrkTTS.Size = New System.Drawing.Size(45, 182)
        Me.TrkTTS.TabIndex = 6
        '
        'PicGender
        '
        Me.PicGender.Location = New System.Drawing.Point(850, 119)
        Me.PicGender.Name = "PicGender"
        Me.PicGender.Size = New System.Drawing.Size(24, 24)
        Me.PicGender.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicGender.TabIndex = 5
        Me.PicGender.TabStop = False
        '
        'PicMale
        '
        Me.PicMale.Image = CType(resources.GetObject("PicMale.Image"), System.Drawing.Image)
        Me.PicMale.Location = New System.Drawing.Point(722, 125)
        Me.PicMale.Name = "PicMale"
        Me.PicMale.Size = New System.Drawing.Size(24, 24)
        Me.PicMale.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicMale.TabIndex = 4
        Me.PicMale.TabStop = False
        Me.PicMale.Visible = False
        '
        'PicFemale
        '
        Me.PicFemale.Image = CType(resources.GetObject("PicFemale.Image"), System.Drawing.Image)
        Me.PicFemale.Location = New System.Drawing.Point(752, 125)
        Me.PicFemale.Name = "PicFemale"
        Me.PicFemale.Size = New System.Drawing.Size(24, 24)
        Me.PicFemale.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicFemale.TabIndex = 3
        Me.PicFemale.TabStop = False
        Me.PicFemale.Visible = False
        '
        'CmbTTS
        '
        Me.CmbTTS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTTS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTTS.FormattingEnabled = True
        Me.CmbTTS.Location = New System.Drawing.Point(702, 36)
        Me.CmbTTS.Name = "CmbTTS"
        Me.CmbTTS.Size = New System.Drawing.Size(176, 23)
        Me.CmbTTS.TabIndex = 2
        '
        'CmbCultures
        '
        Me.CmbCultures.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCultures.DropDownWidth = 180
        Me.CmbCultures.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCultures.FormattingEnabled = True
        Me.CmbCultures.Location = New System.Drawing.Point(702, 6)
        Me.CmbCultures.Name = "CmbCultures"
        Me.CmbCultures.Size = New System.Drawing.Size(176, 23)
        Me.CmbCultures.TabIndex = 1
        '
        'PnlTTSL
        '
        Me.PnlTTSL.BackColor = System.Drawing.Color.DimGray
        Me.PnlTTSL.Controls.Add(Me.BtnImportTTS)
        Me.PnlTTSL.Controls.Add(Me.BtnRecordTTS)
        Me.PnlTTSL.Controls.Add(Me.BtnStopTTS)
        Me.PnlTTSL.Controls.Add(Me.BtnPlayTTS)
        Me.PnlTTSL.Controls.Add(Me.BtnPanelTTS)
        Me.PnlTTSL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlTTSL.Location = New System.Drawing.Point(0, 0)
        Me.PnlTTSL.Name = "PnlTTSL"
        Me.PnlTTSL.Size = New System.Drawing.Size(120, 32)
        Me.PnlTTSL.TabIndex = 0
        '
        'BtnImportTTS
        '
        Me.BtnImportTTS.BackColor = System.Drawing.Color.LightGreen
        Me.BtnImportTTS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImportTTS.Image = CType(resources.GetObject("BtnImportTTS.Image"), System.Drawing.Image)
        Me.BtnImportTTS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnImportTTS.Location = New System.Drawing.Point(3, 37)
        Me.BtnImportTTS.Name = "BtnImportTTS"
        Me.BtnImportTTS.Size = New System.Drawing.Size(115, 30)
        Me.BtnImportTTS.TabIndex = 16
        Me.BtnImportTTS.Text = "Import"
        Me.BtnImportTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnImportTTS.UseVisualStyleBackColor = False
        '
        'BtnRecordTTS
        '
        Me.BtnRecordTTS.BackColor = System.Drawing.Color.LightCoral
        Me.BtnRecordTTS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnRecordTTS.Image = CType(resources.GetObject("BtnRecordTTS.Image"), System.Drawing.Image)
        Me.BtnRecordTTS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnRecordTTS.Location = New System.Drawing.Point(2, 154)
        Me.BtnRecordTTS.Name = "BtnRecordTTS"
        Me.BtnRecordTTS.Size = New System.Drawing.Size(115, 30)
        Me.BtnRecordTTS.TabIndex = 13
        Me.BtnRecordTTS.Text = "Save"
        Me.BtnRecordTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnRecordTTS.UseVisualStyleBackColor = False
        '
        'BtnStopTTS
        '
        Me.BtnStopTTS.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BtnStopTTS.Enabled = False
        Me.BtnStopTTS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnStopTTS.Image = CType(resources.GetObject("BtnStopTTS.Image"), System.Drawing.Image)
        Me.BtnStopTTS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnStopTTS.Location = New System.Drawing.Point(2, 119)
        Me.BtnStopTTS.Name = "BtnStopTTS"
        Me.BtnStopTTS.Size = New System.Drawing.Size(115, 30)
        Me.BtnStopTTS.TabIndex = 12
        Me.BtnStopTTS.Text = "Stop"
        Me.BtnStopTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnStopTTS.UseVisualStyleBackColor = False
        '
        'BtnPlayTTS
        '
        Me.BtnPlayTTS.BackColor = System.Drawing.Color.LightGreen
        Me.BtnPlayTTS.Enabled = False
        Me.BtnPlayTTS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPlayTTS.Image = CType(resources.GetObject("BtnPlayTTS.Image"), System.Drawing.Image)
        Me.BtnPlayTTS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPlayTTS.Location = New System.Drawing.Point(2, 84)
        Me.BtnPlayTTS.Name = "BtnPlayTTS"
        Me.BtnPlayTTS.Size = New System.Drawing.Size(115, 30)
        Me.BtnPlayTTS.TabIndex = 11
        Me.BtnPlayTTS.Text = "Play"
        Me.BtnPlayTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPlayTTS.UseVisualStyleBackColor = False
        '
        'BtnPanelTTS
        '
        Me.BtnPanelTTS.BackColor = System.Drawing.Color.White
        Me.BtnPanelTTS.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelTTS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelTTS.Image = CType(resources.GetObject("BtnPanelTTS.Image"), System.Drawing.Image)
        Me.BtnPanelTTS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelTTS.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelTTS.Name = "BtnPanelTTS"
        Me.BtnPanelTTS.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelTTS.TabIndex = 10
        Me.BtnPanelTTS.TabStop = False
        Me.BtnPanelTTS.Tag = "5"
        Me.BtnPanelTTS.Text = "TTS"
        Me.BtnPanelTTS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelTTS.UseVisualStyleBackColor = False
        '
        'PnlVideo
        '
        Me.PnlVideo.Controls.Add(Me.PnlVideoR)
        Me.PnlVideo.Controls.Add(Me.PnlVideoL)
        Me.PnlVideo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlVideo.Location = New System.Drawing.Point(0, 320)
        Me.PnlVideo.Name = "PnlVideo"
        Me.PnlVideo.Size = New System.Drawing.Size(1124, 32)
        Me.PnlVideo.TabIndex = 7
        Me.PnlVideo.Visible = False
        '
        'PnlVideoR
        '
        Me.PnlVideoR.Controls.Add(Me.VlcVideo)
        Me.PnlVideoR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlVideoR.Location = New System.Drawing.Point(120, 0)
        Me.PnlVideoR.Name = "PnlVideoR"
        Me.PnlVideoR.Size = New System.Drawing.Size(1004, 32)
        Me.PnlVideoR.TabIndex = 1
        '
        'VlcVideo
        '
        Me.VlcVideo.BackColor = System.Drawing.Color.Black
        Me.VlcVideo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VlcVideo.Location = New System.Drawing.Point(0, 0)
        Me.VlcVideo.MediaPlayer = Nothing
        Me.VlcVideo.Name = "VlcVideo"
        Me.VlcVideo.Size = New System.Drawing.Size(1004, 32)
        Me.VlcVideo.TabIndex = 0
        Me.VlcVideo.Text = "VideoView1"
        '
        'PnlVideoL
        '
        Me.PnlVideoL.BackColor = System.Drawing.Color.DimGray
        Me.PnlVideoL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlVideoL.Location = New System.Drawing.Point(0, 0)
        Me.PnlVideoL.Name = "PnlVideoL"
        Me.PnlVideoL.Size = New System.Drawing.Size(120, 32)
        Me.PnlVideoL.TabIndex = 0
        '
        'PnlMedia
        '
        Me.PnlMedia.Controls.Add(Me.PnlMediaR)
        Me.PnlMedia.Controls.Add(Me.PnlMediaL)
        Me.PnlMedia.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMedia.Location = New System.Drawing.Point(0, 0)
        Me.PnlMedia.Name = "PnlMedia"
        Me.PnlMedia.Size = New System.Drawing.Size(1124, 320)
        Me.PnlMedia.TabIndex = 6
        '
        'PnlMediaR
        '
        Me.PnlMediaR.AutoScroll = True
        Me.PnlMediaR.Controls.Add(Me.LblMediaFilename)
        Me.PnlMediaR.Controls.Add(Me.TxtMediaFilename)
        Me.PnlMediaR.Controls.Add(Me.PicPause)
        Me.PnlMediaR.Controls.Add(Me.PicPlay)
        Me.PnlMediaR.Controls.Add(Me.PicCursor)
        Me.PnlMediaR.Controls.Add(Me.PicSub)
        Me.PnlMediaR.Controls.Add(Me.PicImg)
        Me.PnlMediaR.Controls.Add(Me.PicBk)
        Me.PnlMediaR.Controls.Add(Me.PicGraphe)
        Me.PnlMediaR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMediaR.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PnlMediaR.Location = New System.Drawing.Point(120, 0)
        Me.PnlMediaR.Name = "PnlMediaR"
        Me.PnlMediaR.Size = New System.Drawing.Size(1004, 320)
        Me.PnlMediaR.TabIndex = 1
        '
        'LblMediaFilename
        '
        Me.LblMediaFilename.AutoSize = True
        Me.LblMediaFilename.Location = New System.Drawing.Point(5, 8)
        Me.LblMediaFilename.Name = "LblMediaFilename"
        Me.LblMediaFilename.Size = New System.Drawing.Size(28, 15)
        Me.LblMediaFilename.TabIndex = 0
        Me.LblMediaFilename.Text = "File:"
        '
        'TxtMediaFilename
        '
        Me.TxtMediaFilename.AutoSize = True
        Me.TxtMediaFilename.Location = New System.Drawing.Point(70, 8)
        Me.TxtMediaFilename.Name = "TxtMediaFilename"
        Me.TxtMediaFilename.Size = New System.Drawing.Size(12, 15)
        Me.TxtMediaFilename.TabIndex = 8
        Me.TxtMediaFilename.Text = "-"
        '
        'PicPause
        '
        Me.PicPause.Image = CType(resources.GetObject("PicPause.Image"), System.Drawing.Image)
        Me.PicPause.Location = New System.Drawing.Point(355, 8)
        Me.PicPause.Name = "PicPause"
        Me.PicPause.Size = New System.Drawing.Size(24, 24)
        Me.PicPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicPause.TabIndex = 10
        Me.PicPause.TabStop = False
        Me.PicPause.Visible = False
        '
        'PicPlay
        '
        Me.PicPlay.Image = CType(resources.GetObject("PicPlay.Image"), System.Drawing.Image)
        Me.PicPlay.Location = New System.Drawing.Point(385, 8)
        Me.PicPlay.Name = "PicPlay"
        Me.PicPlay.Size = New System.Drawing.Size(24, 24)
        Me.PicPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicPlay.TabIndex = 9
        Me.PicPlay.TabStop = False
        Me.PicPlay.Visible = False
        '
        'PicCursor
        '
        Me.PicCursor.Image = CType(resources.GetObject("PicCursor.Image"), System.Drawing.Image)
        Me.PicCursor.Location = New System.Drawing.Point(335, 8)
        Me.PicCursor.Name = "PicCursor"
        Me.PicCursor.Size = New System.Drawing.Size(14, 10)
        Me.PicCursor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicCursor.TabIndex = 7
        Me.PicCursor.TabStop = False
        Me.PicCursor.Visible = False
        '
        'PicSub
        '
        Me.PicSub.Image = CType(resources.GetObject("PicSub.Image"), System.Drawing.Image)
        Me.PicSub.Location = New System.Drawing.Point(284, 8)
        Me.PicSub.Name = "PicSub"
        Me.PicSub.Size = New System.Drawing.Size(20, 16)
        Me.PicSub.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicSub.TabIndex = 6
        Me.PicSub.TabStop = False
        Me.PicSub.Visible = False
        '
        'PicImg
        '
        Me.PicImg.Image = CType(resources.GetObject("PicImg.Image"), System.Drawing.Image)
        Me.PicImg.Location = New System.Drawing.Point(309, 8)
        Me.PicImg.Name = "PicImg"
        Me.PicImg.Size = New System.Drawing.Size(20, 16)
        Me.PicImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicImg.TabIndex = 5
        Me.PicImg.TabStop = False
        Me.PicImg.Visible = False
        '
        'PicBk
        '
        Me.PicBk.Image = CType(resources.GetObject("PicBk.Image"), System.Drawing.Image)
        Me.PicBk.Location = New System.Drawing.Point(259, 8)
        Me.PicBk.Name = "PicBk"
        Me.PicBk.Size = New System.Drawing.Size(18, 20)
        Me.PicBk.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBk.TabIndex = 3
        Me.PicBk.TabStop = False
        Me.PicBk.Visible = False
        '
        'PicGraphe
        '
        Me.PicGraphe.Location = New System.Drawing.Point(0, 0)
        Me.PicGraphe.Name = "PicGraphe"
        Me.PicGraphe.Size = New System.Drawing.Size(49, 232)
        Me.PicGraphe.TabIndex = 2
        Me.PicGraphe.TabStop = False
        '
        'PnlMediaL
        '
        Me.PnlMediaL.BackColor = System.Drawing.Color.DimGray
        Me.PnlMediaL.Controls.Add(Me.BtnVideoStop)
        Me.PnlMediaL.Controls.Add(Me.BtnVideoPlay)
        Me.PnlMediaL.Controls.Add(Me.ChkExtraTime)
        Me.PnlMediaL.Controls.Add(Me.NumExtraTime)
        Me.PnlMediaL.Controls.Add(Me.LblMediaDuration)
        Me.PnlMediaL.Controls.Add(Me.LblMediaPosition)
        Me.PnlMediaL.Controls.Add(Me.LblZoomX4)
        Me.PnlMediaL.Controls.Add(Me.LblZoomX2)
        Me.PnlMediaL.Controls.Add(Me.LblZoom1)
        Me.PnlMediaL.Controls.Add(Me.LblZoomX05)
        Me.PnlMediaL.Controls.Add(Me.LblZoomX025)
        Me.PnlMediaL.Controls.Add(Me.BtnAudioStop)
        Me.PnlMediaL.Controls.Add(Me.BtnAudioPlay)
        Me.PnlMediaL.Controls.Add(Me.BtnPanelMedia)
        Me.PnlMediaL.Controls.Add(Me.TrkZoom)
        Me.PnlMediaL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlMediaL.Location = New System.Drawing.Point(0, 0)
        Me.PnlMediaL.Name = "PnlMediaL"
        Me.PnlMediaL.Size = New System.Drawing.Size(120, 320)
        Me.PnlMediaL.TabIndex = 0
        '
        'BtnVideoStop
        '
        Me.BtnVideoStop.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BtnVideoStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnVideoStop.Image = CType(resources.GetObject("BtnVideoStop.Image"), System.Drawing.Image)
        Me.BtnVideoStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnVideoStop.Location = New System.Drawing.Point(2, 115)
        Me.BtnVideoStop.Name = "BtnVideoStop"
        Me.BtnVideoStop.Size = New System.Drawing.Size(115, 30)
        Me.BtnVideoStop.TabIndex = 17
        Me.BtnVideoStop.Text = "Stop"
        Me.BtnVideoStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnVideoStop.UseVisualStyleBackColor = False
        Me.BtnVideoStop.Visible = False
        '
        'BtnVideoPlay
        '
        Me.BtnVideoPlay.BackColor = System.Drawing.Color.LightGreen
        Me.BtnVideoPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnVideoPlay.Image = CType(resources.GetObject("BtnVideoPlay.Image"), System.Drawing.Image)
        Me.BtnVideoPlay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnVideoPlay.Location = New System.Drawing.Point(2, 80)
        Me.BtnVideoPlay.Name = "BtnVideoPlay"
        Me.BtnVideoPlay.Size = New System.Drawing.Size(115, 30)
        Me.BtnVideoPlay.TabIndex = 16
        Me.BtnVideoPlay.Text = "Play"
        Me.BtnVideoPlay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnVideoPlay.UseVisualStyleBackColor = False
        Me.BtnVideoPlay.Visible = False
        '
        'ChkExtraTime
        '
        Me.ChkExtraTime.AutoSize = True
        Me.ChkExtraTime.ForeColor = System.Drawing.Color.White
        Me.ChkExtraTime.Location = New System.Drawing.Point(2, 210)
        Me.ChkExtraTime.Name = "ChkExtraTime"
        Me.ChkExtraTime.Size = New System.Drawing.Size(76, 17)
        Me.ChkExtraTime.TabIndex = 9
        Me.ChkExtraTime.Text = "Extra time"
        Me.ChkExtraTime.UseVisualStyleBackColor = True
        '
        'NumExtraTime
        '
        Me.NumExtraTime.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumExtraTime.Location = New System.Drawing.Point(2, 230)
        Me.NumExtraTime.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NumExtraTime.Name = "NumExtraTime"
        Me.NumExtraTime.Size = New System.Drawing.Size(115, 22)
        Me.NumExtraTime.TabIndex = 9
        Me.NumExtraTime.Visible = False
        '
        'LblMediaDuration
        '
        Me.LblMediaDuration.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblMediaDuration.Location = New System.Drawing.Point(2, 45)
        Me.LblMediaDuration.Name = "LblMediaDuration"
        Me.LblMediaDuration.Size = New System.Drawing.Size(115, 13)
        Me.LblMediaDuration.TabIndex = 9
        Me.LblMediaDuration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblMediaPosition
        '
        Me.LblMediaPosition.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblMediaPosition.Location = New System.Drawing.Point(2, 31)
        Me.LblMediaPosition.Name = "LblMediaPosition"
        Me.LblMediaPosition.Size = New System.Drawing.Size(115, 13)
        Me.LblMediaPosition.TabIndex = 9
        Me.LblMediaPosition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblZoomX4
        '
        Me.LblZoomX4.AutoSize = True
        Me.LblZoomX4.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblZoomX4.ForeColor = System.Drawing.Color.White
        Me.LblZoomX4.Location = New System.Drawing.Point(96, 181)
        Me.LblZoomX4.Name = "LblZoomX4"
        Me.LblZoomX4.Size = New System.Drawing.Size(10, 12)
        Me.LblZoomX4.TabIndex = 15
        Me.LblZoomX4.Text = "4"
        '
        'LblZoomX2
        '
        Me.LblZoomX2.AutoSize = True
        Me.LblZoomX2.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblZoomX2.ForeColor = System.Drawing.Color.White
        Me.LblZoomX2.Location = New System.Drawing.Point(74, 181)
        Me.LblZoomX2.Name = "LblZoomX2"
        Me.LblZoomX2.Size = New System.Drawing.Size(14, 12)
        Me.LblZoomX2.TabIndex = 14
        Me.LblZoomX2.Text = "x2"
        '
        'LblZoom1
        '
        Me.LblZoom1.AutoSize = True
        Me.LblZoom1.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblZoom1.ForeColor = System.Drawing.Color.White
        Me.LblZoom1.Location = New System.Drawing.Point(56, 181)
        Me.LblZoom1.Name = "LblZoom1"
        Me.LblZoom1.Size = New System.Drawing.Size(10, 12)
        Me.LblZoom1.TabIndex = 13
        Me.LblZoom1.Text = "1"
        '
        'LblZoomX05
        '
        Me.LblZoomX05.AutoSize = True
        Me.LblZoomX05.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblZoomX05.ForeColor = System.Drawing.Color.White
        Me.LblZoomX05.Location = New System.Drawing.Point(27, 181)
        Me.LblZoomX05.Name = "LblZoomX05"
        Me.LblZoomX05.Size = New System.Drawing.Size(16, 12)
        Me.LblZoomX05.TabIndex = 12
        Me.LblZoomX05.Text = "÷2"
        '
        'LblZoomX025
        '
        Me.LblZoomX025.AutoSize = True
        Me.LblZoomX025.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblZoomX025.ForeColor = System.Drawing.Color.White
        Me.LblZoomX025.Location = New System.Drawing.Point(5, 181)
        Me.LblZoomX025.Name = "LblZoomX025"
        Me.LblZoomX025.Size = New System.Drawing.Size(16, 12)
        Me.LblZoomX025.TabIndex = 9
        Me.LblZoomX025.Text = "÷4"
        '
        'BtnAudioStop
        '
        Me.BtnAudioStop.BackColor = System.Drawing.Color.CornflowerBlue
        Me.BtnAudioStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAudioStop.Image = CType(resources.GetObject("BtnAudioStop.Image"), System.Drawing.Image)
        Me.BtnAudioStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAudioStop.Location = New System.Drawing.Point(2, 115)
        Me.BtnAudioStop.Name = "BtnAudioStop"
        Me.BtnAudioStop.Size = New System.Drawing.Size(115, 30)
        Me.BtnAudioStop.TabIndex = 11
        Me.BtnAudioStop.Text = "Stop"
        Me.BtnAudioStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnAudioStop.UseVisualStyleBackColor = False
        '
        'BtnAudioPlay
        '
        Me.BtnAudioPlay.BackColor = System.Drawing.Color.LightGreen
        Me.BtnAudioPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAudioPlay.Image = CType(resources.GetObject("BtnAudioPlay.Image"), System.Drawing.Image)
        Me.BtnAudioPlay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAudioPlay.Location = New System.Drawing.Point(2, 80)
        Me.BtnAudioPlay.Name = "BtnAudioPlay"
        Me.BtnAudioPlay.Size = New System.Drawing.Size(115, 30)
        Me.BtnAudioPlay.TabIndex = 10
        Me.BtnAudioPlay.Text = "Play"
        Me.BtnAudioPlay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnAudioPlay.UseVisualStyleBackColor = False
        '
        'BtnPanelMedia
        '
        Me.BtnPanelMedia.BackColor = System.Drawing.Color.White
        Me.BtnPanelMedia.ContextMenuStrip = Me.PopPanels
        Me.BtnPanelMedia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPanelMedia.Image = CType(resources.GetObject("BtnPanelMedia.Image"), System.Drawing.Image)
        Me.BtnPanelMedia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPanelMedia.Location = New System.Drawing.Point(2, 2)
        Me.BtnPanelMedia.Name = "BtnPanelMedia"
        Me.BtnPanelMedia.Size = New System.Drawing.Size(115, 30)
        Me.BtnPanelMedia.TabIndex = 9
        Me.BtnPanelMedia.TabStop = False
        Me.BtnPanelMedia.Tag = "6"
        Me.BtnPanelMedia.Text = "Audio"
        Me.BtnPanelMedia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnPanelMedia.UseVisualStyleBackColor = False
        '
        'TrkZoom
        '
        Me.TrkZoom.LargeChange = 1
        Me.TrkZoom.Location = New System.Drawing.Point(2, 156)
        Me.TrkZoom.Maximum = 2
        Me.TrkZoom.Minimum = -2
        Me.TrkZoom.Name = "TrkZoom"
        Me.TrkZoom.Size = New System.Drawing.Size(115, 45)
        Me.TrkZoom.TabIndex = 9
        '
        'TmrAudio
        '
        Me.TmrAudio.Interval = 150
        '
        'PopRoot
        '
        Me.PopRoot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PopRootExerciseAdd})
        Me.PopRoot.Name = "PopRoot"
        Me.PopRoot.Size = New System.Drawing.Size(150, 34)
        '
        'PopRootExerciseAdd
        '
        Me.PopRootExerciseAdd.Image = CType(resources.GetObject("PopRootExerciseAdd.Image"), System.Drawing.Image)
        Me.PopRootExerciseAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopRootExerciseAdd.Name = "PopRootExerciseAdd"
        Me.PopRootExerciseAdd.Size = New System.Drawing.Size(149, 30)
        Me.PopRootExerciseAdd.Text = "Add Exercise"
        '
        'PopExercise
        '
        Me.PopExercise.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PopExAddDescription, Me.PopExAddTextArea, Me.PopExAddGapfill, Me.PopExAddQuestion, Me.PopExAddMatches, Me.PopExAddChoices, Me.PopExDummy1, Me.PopExDuplicate, Me.PopExDummy2, Me.PopExDelete})
        Me.PopExercise.Name = "PopExercise"
        Me.PopExercise.Size = New System.Drawing.Size(213, 256)
        '
        'PopExAddDescription
        '
        Me.PopExAddDescription.Image = CType(resources.GetObject("PopExAddDescription.Image"), System.Drawing.Image)
        Me.PopExAddDescription.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExAddDescription.Name = "PopExAddDescription"
        Me.PopExAddDescription.Size = New System.Drawing.Size(212, 30)
        Me.PopExAddDescription.Tag = "1"
        Me.PopExAddDescription.Text = "Add Description field"
        '
        'PopExAddTextArea
        '
        Me.PopExAddTextArea.Image = CType(resources.GetObject("PopExAddTextArea.Image"), System.Drawing.Image)
        Me.PopExAddTextArea.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExAddTextArea.Name = "PopExAddTextArea"
        Me.PopExAddTextArea.Size = New System.Drawing.Size(212, 30)
        Me.PopExAddTextArea.Tag = "2"
        Me.PopExAddTextArea.Text = "Add Writing Assignment"
        '
        'PopExAddGapfill
        '
        Me.PopExAddGapfill.Image = CType(resources.GetObject("PopExAddGapfill.Image"), System.Drawing.Image)
        Me.PopExAddGapfill.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExAddGapfill.Name = "PopExAddGapfill"
        Me.PopExAddGapfill.Size = New System.Drawing.Size(212, 30)
        Me.PopExAddGapfill.Tag = "3"
        Me.PopExAddGapfill.Text = "Add Gapfill"
        '
        'PopExAddQuestion
        '
        Me.PopExAddQuestion.Image = CType(resources.GetObject("PopExAddQuestion.Image"), System.Drawing.Image)
        Me.PopExAddQuestion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExAddQuestion.Name = "PopExAddQuestion"
        Me.PopExAddQuestion.Size = New System.Drawing.Size(212, 30)
        Me.PopExAddQuestion.Tag = "4"
        Me.PopExAddQuestion.Text = "Add Question"
        '
        'PopExAddMatches
        '
        Me.PopExAddMatches.Image = CType(resources.GetObject("PopExAddMatches.Image"), System.Drawing.Image)
        Me.PopExAddMatches.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExAddMatches.Name = "PopExAddMatches"
        Me.PopExAddMatches.Size = New System.Drawing.Size(212, 30)
        Me.PopExAddMatches.Tag = "5"
        Me.PopExAddMatches.Text = "Add Match"
        '
        'PopExAddChoices
        '
        Me.PopExAddChoices.Image = CType(resources.GetObject("PopExAddChoices.Image"), System.Drawing.Image)
        Me.PopExAddChoices.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExAddChoices.Name = "PopExAddChoices"
        Me.PopExAddChoices.Size = New System.Drawing.Size(212, 30)
        Me.PopExAddChoices.Tag = "6"
        Me.PopExAddChoices.Text = "Add Choice"
        '
        'PopExDummy1
        '
        Me.PopExDummy1.Name = "PopExDummy1"
        Me.PopExDummy1.Size = New System.Drawing.Size(209, 6)
        '
        'PopExDuplicate
        '
        Me.PopExDuplicate.Image = CType(resources.GetObject("PopExDuplicate.Image"), System.Drawing.Image)
        Me.PopExDuplicate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExDuplicate.Name = "PopExDuplicate"
        Me.PopExDuplicate.Size = New System.Drawing.Size(212, 30)
        Me.PopExDuplicate.Text = "Duplicate Exercise"
        '
        'PopExDummy2
        '
        Me.PopExDummy2.Name = "PopExDummy2"
        Me.PopExDummy2.Size = New System.Drawing.Size(209, 6)
        '
        'PopExDelete
        '
        Me.PopExDelete.Image = CType(resources.GetObject("PopExDelete.Image"), System.Drawing.Image)
        Me.PopExDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopExDelete.Name = "PopExDelete"
        Me.PopExDelete.Size = New System.Drawing.Size(212, 30)
        Me.PopExDelete.Text = "Delete"
        '
        'PopActivity
        '
        Me.PopActivity.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PopActivityDelete})
        Me.PopActivity.Name = "PopActivity"
        Me.PopActivity.Size = New System.Drawing.Size(116, 34)
        '
        'PopActivityDelete
        '
        Me.PopActivityDelete.Image = CType(resources.GetObject("PopActivityDelete.Image"), System.Drawing.Image)
        Me.PopActivityDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PopActivityDelete.Name = "PopActivityDelete"
        Me.PopActivityDelete.Size = New System.Drawing.Size(115, 30)
        Me.PopActivityDelete.Text = "Delete"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1141, 697)
        Me.Controls.Add(Me.SplContainer)
        Me.Controls.Add(Me.LblDebug)
        Me.Controls.Add(Me.MnuMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MnuMain
        Me.MinimumSize = New System.Drawing.Size(1024, 655)
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = csAppName
        Me.MnuMain.ResumeLayout(False)
        Me.MnuMain.PerformLayout()
        Me.SplContainer.Panel1.ResumeLayout(False)
        Me.SplContainer.Panel2.ResumeLayout(False)
        CType(Me.SplContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplContainer.ResumeLayout(False)
        Me.PnlContentExercise.ResumeLayout(False)
        Me.PnlContentExerciseR.ResumeLayout(False)
        Me.PnlActivities.ResumeLayout(False)
        Me.TabActivities.ResumeLayout(False)
        Me.TabDescription.ResumeLayout(False)
        Me.TabDescription.PerformLayout()
        Me.TabTextArea.ResumeLayout(False)
        CType(Me.NumActTextArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGapFill.ResumeLayout(False)
        Me.TabGapFill.PerformLayout()
        Me.TabQuestion.ResumeLayout(False)
        CType(Me.GrdActQuestions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMatches.ResumeLayout(False)
        CType(Me.GrdActMatches, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabChoices.ResumeLayout(False)
        CType(Me.GrdActChoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanExercise.ResumeLayout(False)
        Me.PanExercise.PerformLayout()
        CType(Me.NumExDuration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumExBkStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumExBkEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlRoot.ResumeLayout(False)
        Me.PnlRoot.PerformLayout()
        Me.PnlContentExerciseL.ResumeLayout(False)
        Me.PnlSubtitles.ResumeLayout(False)
        Me.PnlSubtitlesR.ResumeLayout(False)
        Me.TabSubtitles.ResumeLayout(False)
        Me.PnlSubtitlesL.ResumeLayout(False)
        Me.PnlSubtitlesL.PerformLayout()
        Me.PopPanels.ResumeLayout(False)
        Me.PnlImages.ResumeLayout(False)
        Me.PnlImagesR.ResumeLayout(False)
        Me.TabImages.ResumeLayout(False)
        Me.PnlImagesL.ResumeLayout(False)
        Me.PnlBookmarks.ResumeLayout(False)
        Me.PnlBookmarksR.ResumeLayout(False)
        Me.TabBookmarks.ResumeLayout(False)
        Me.PnlBookmarksL.ResumeLayout(False)
        Me.PnlInstructions.ResumeLayout(False)
        Me.PnlInstructionsR.ResumeLayout(False)
        Me.PnlInstructionsR.PerformLayout()
        Me.PnlInstructionsL.ResumeLayout(False)
        Me.PnlTTS.ResumeLayout(False)
        Me.PnlTTSR.ResumeLayout(False)
        Me.PnlTTSR.PerformLayout()
        CType(Me.PicFlag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkTTS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicMale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFemale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlTTSL.ResumeLayout(False)
        Me.PnlVideo.ResumeLayout(False)
        Me.PnlVideoR.ResumeLayout(False)
        CType(Me.VlcVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMedia.ResumeLayout(False)
        Me.PnlMediaR.ResumeLayout(False)
        Me.PnlMediaR.PerformLayout()
        CType(Me.PicPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCursor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicImg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicGraphe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMediaL.ResumeLayout(False)
        Me.PnlMediaL.PerformLayout()
        CType(Me.NumExtraTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopRoot.ResumeLayout(False)
        Me.PopExercise.ResumeLayout(False)
        Me.PopActivity.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
