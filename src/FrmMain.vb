' Declares the main editor form's state, with no logic of its own. It holds layout and time-format
' constants, the lesson content held in annotation, bookmark, subtitle, image and activity
' collections, document and project strings, and the LibVLCSharp and NAudio playback objects. It
' also holds the designer-created controls for the text-to-speech, exercise and activity panels.
' Every field starts at its language default: Nothing for arrays, lists and objects, False for
' booleans, Color.Empty for colours and TimeSpan.Zero for times. Code that reads a field must
' expect that value until something assigns it.
Imports System.Drawing.Text
Imports HtmlAgilityPack
Imports LibVLCSharp.Shared
Imports NAudio.Wave
Imports NAudio.WaveFormRenderer
Imports System.Security.AccessControl
Imports System.Threading
Imports NAudio.Wave.SampleProviders
Imports System.Management
Imports System.Speech.Synthesis
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits Form

#Region "Constants"

    Private Const ciBmkYPos As Integer = 40
    Private Const ciCursorYPos As Integer = 140
    Private Const ciImgYPos As Integer = 205
    Private Const ciMargin As Integer = 40
    Public Const csAppName As String = "Study RENTELIO Editor"
    ''' <summary>
    ''' Holds eight lowercase extensions, each with its leading dot, in one string separated by
    ''' single spaces.
    ''' </summary>
    Public Const csExtOK As String = ".wav .wma .mp3 .wmv .avi .mp4 .mpg .mov"
    Public Const csResourceName As String = "StudyRENTELIOEditor"
    ''' <summary>
    ''' Registry path under HKEY_CURRENT_USER that ends in a backslash, so a subkey or value name
    ''' can be appended directly.
    ''' </summary>
    Public Const csRoot As String = "HKEY_CURRENT_USER\Software\zallevel\Study RENTELIO Editor\"

    Private Const ciPanelMin As Integer = 32
    Private Const ciPanelStd As Integer = 150
    Private Const ciPanelMed As Integer = 185
    Private Const ciPanelLge As Integer = 260
    Private Const ciPixPerSec As Integer = 10
    Private Const ciSplitterMin As Integer = 32
    Private Const ciSplitterMax As Integer = 546
    Private Const ciSubYPos As Integer = 170
    ''' <summary>
    ''' Together with the three constants that follow, this gives a rectangle at x 272 and y 0 that
    ''' is 607 wide and 544 high. Its right edge is at 879 and its bottom at 544.
    ''' </summary>
    Private Const hContentPanels As Integer = 544
    Private Const wContentPanels As Integer = 607
    Private Const xContentPanels As Integer = 272
    Private Const yContentPanels As Integer = 0

    Private Const ciDeltaResize As Integer = 596

    ''' <summary>
    ''' These are fields, not constants, so they stay Color.Empty, with alpha 0, until code assigns
    ''' them.
    ''' </summary>
    Public cGraySanako As Color
    Public cGreenSanako As Color

    ''' <summary>
    ''' TimeSpan custom format, in which the colon and dot must be escaped. A span of 83.5 seconds
    ''' gives "01:23.500". Hours are not shown, so 1h 02m 03s gives "02:03.000".
    ''' </summary>
    Private Const csTime As String = "mm\:ss\.fff"
    Private Const csTimeLong As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' DateTime format in which the T is copied as a literal. Unlike csTimeLong, a dot rather than
    ''' a colon separates minutes from seconds, so the two formats produce different strings for the
    ''' same moment.
    ''' </summary>
    Private Const csTimeRENTELIO As String = "yyyy-MM-ddTHH:mm.ss"
    ''' <summary>
    ''' Same escaping as csTime without the fraction, so 83.5 seconds gives "01:23".
    ''' </summary>
    Private Const csTimeShort As String = "mm\:ss"
    Private Const ciMaxActivities As Integer = 99

    Private Const ciMaxExercises As Integer = 15


#End Region

#Region "Lists and collections"

    ''' <summary>
    ''' Stays Nothing until a List is created, so adding to it before that throws.
    ''' </summary>
    Private aAnnotations As List(Of annotation)

    ''' <summary>
    ''' These arrays are declared without bounds, so each is Nothing until it is sized or assigned.
    ''' Their Length cannot be read before that.
    ''' </summary>
    Private aBookmark() As mffbookmark
    Private aSubtitle() As mffsubtitle

    Private aImage() As mffimage
    Private iImagesToInclude As Integer
    Private aIncludedImages() As String

    Private roLesson As exerciseobject
    Private aActivities() As mffset


#End Region

    ' RENTELIO Content

    Private eRoot As TreeNodeMouseClickEventArgs
    ''' <summary>
    ''' Holds the whole click event arguments rather than just the node, which keeps the mouse
    ''' button and location along with the node.
    ''' </summary>
    Private eCurrentNode As TreeNodeMouseClickEventArgs
    Public tnCurrentNode As TreeNode

#Region "Variables"

    ' Numbers

    Public iMainSecondsToDisplay As Integer
    Public iFullSecondsToDisplay As Integer

    ' Globals

    Public tMediaDuration As TimeSpan

    Public sCreationDateTime As String
    Public sDocumentFilename As String
    Public sRentelioFolder As String
    Public sMyRentelioFolder As String
    Public sProjectFullName As String
    Public sProjectShortName As String

    Public sSelectedTTSVoice As String

    ' Options

    Public sLicenseParameters As String

    ' NAudio

    Public auReader As AudioFileReader

    ' Booleans

    Public bDemoMode As Boolean
    Public bDocumentModified As Boolean
    Public bLocalization As Boolean
    Public bOpening As Boolean

    Public bDebugMode As Boolean

#End Region

    Friend cBackColour As Color
    Friend cForeColour As Color

#Region "Mediaplayer system"

    ' Resource manager object

    Public _resourceManager As Resources.ResourceManager

#Region "VLC Elements"

    ''' <summary>
    ''' Both LibVLCSharp objects wrap native resources and are IDisposable, so one being replaced
    ''' should be disposed by whoever created it.
    ''' </summary>
    Public mPlayer As MediaPlayer
    Public mVideo As Media

#End Region

    ''' <summary>
    ''' Defaults to TimeSpan.Zero, which cannot be told apart from a click at the very start of the
    ''' media.
    ''' </summary>
    Public tLastPositionClicked As TimeSpan
#End Region

    ''' <summary>
    ''' Defaults to TimeSpan.Zero until assigned.
    ''' </summary>
    Public tMaxPlayTime As TimeSpan
    Public TypeOfMedia As MediaType
    Public xLastBookmark As XTabBookmark
    Public xLastImage As XTabImage
    Public xLastSubtitle As XTabSubtitle
    Public xLastSubText As TextBox
    ''' <summary>
    ''' Image is IDisposable, so replacing this bitmap without disposing the old one keeps its
    ''' memory until finalization.
    ''' </summary>
    Private imgWaveForm As Image

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to this control's events.
    ''' </summary>
    Private NativeTabControl1 As NativeTabControl
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new instance to one of
    ''' these fields moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents PicFemale As PictureBox
    Friend WithEvents BtnStopTTS As Button
    Friend WithEvents BtnPlayTTS As Button
    Friend WithEvents BtnPanelTTS As Button
    Friend WithEvents BtnRecordTTS As Button
    Friend WithEvents BtnImportTTS As Button
    Friend WithEvents RtfTTS As RichTextBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly but blocks the form while it runs.
    ''' </summary>
    Friend WithEvents TmrTTS As System.Windows.Forms.Timer
    Friend WithEvents LblExSeconds As Label
    Friend WithEvents LblExEnd As Label
    Friend WithEvents LblExBEgin As Label
    Friend WithEvents LblExState As Label
    Friend WithEvents LblExSubtitles As Label
    Friend WithEvents LblExBookmarks As Label
    Friend WithEvents LblExVoiceInsert As Label
    Friend WithEvents LblExDescription As Label
    Friend WithEvents LblExDuration As Label
    Friend WithEvents LblExTitle As Label
    Friend WithEvents BtnExHTML As Button
    Friend WithEvents BtnExOK As Button
    Friend WithEvents NumExDuration As NumericUpDown
    Friend WithEvents NumExBkStart As NumericUpDown
    Friend WithEvents NumExBkEnd As NumericUpDown
    Friend WithEvents TxtExTitle As TextBox
    Friend WithEvents TxtExDescription As TextBox
    Friend WithEvents CmbExVoiceInsert As ComboBox
    Friend WithEvents CmbExSubtitles As ComboBox
    Friend WithEvents CmbExStateBegin As ComboBox
    Friend WithEvents CmbExStateEnd As ComboBox
    Friend WithEvents TabActivities As TabControl
    Friend WithEvents TabDescription As TabPage
    Friend WithEvents TabTextArea As TabPage
    Friend WithEvents TabGapFill As TabPage
    Friend WithEvents TabQuestion As TabPage
    Friend WithEvents TabMatches As TabPage
    Friend WithEvents TabChoices As TabPage
    Friend WithEvents LblActDescription As Label
    Friend WithEvents TxtActDescription As TextBox
    Friend WithEvents BtnActDescHTML As Button
    Friend WithEvents BtnActDescriptionOK As Button
    Friend WithEvents NumActTextArea As NumericUpDown
    Friend WithEvents LblActTextArea As Label
    Friend WithEvents BtnActTextAreaOK As Button
    Friend WithEvents LblActGapfill As Label
    Friend WithEvents BtnActGapfillOK As Button
    Friend WithEvents ChkCase As CheckBox
    Friend WithEvents BtnGapfillHtml As Button
    Friend WithEvents TxtActGapfill As TextBox
    Friend WithEvents BtnActQuestionOK As Button
    Friend WithEvents BtnActMatchesOK As Button
    Friend WithEvents BtnActChoicesOK As Button
    Friend WithEvents LblActQuestions As Label
    Friend WithEvents LblActMatches As Label
    Friend WithEvents LblActChoices As Label
    Friend WithEvents BtnActQuestionClear As Button
    Friend WithEvents BtnActQuestionEdit As Button
    Friend WithEvents BtnActQuestionAdd As Button
    Friend WithEvents BtnActQuestionMoveDown As Button
    Friend WithEvents BtnActQuestionMoveUp As Button
    Friend WithEvents BtnActMatchClear As Button
    Friend WithEvents BtnActMatchEdit As Button
    Friend WithEvents BtnActMatchAdd As Button
    Friend WithEvents BtnActMatchesMoveDown As Button
    Friend WithEvents BtnActMatchesMoveUp As Button
    Friend WithEvents BtnActChoiceClear As Button
    Friend WithEvents BtnActChoiceEdit As Button
    Friend WithEvents BtnActChoiceAdd As Button
    Friend WithEvents BtnActChoicesMoveDown As Button
    Friend WithEvents BtnActChoicesMoveUp As Button
    Friend WithEvents GrdActQuestions As DataGridView
    Friend WithEvents GrdActMatches As DataGridView
    Friend WithEvents GrdActChoices As DataGridView
    Friend WithEvents DgvQuestionQuestion As DataGridViewTextBoxColumn
    Friend WithEvents DgvQuestionAnswer As DataGridViewTextBoxColumn
    Friend WithEvents dgvMatchMatch1 As DataGridViewTextBoxColumn
    Friend WithEvents dgvMatchMatch2 As DataGridViewTextBoxColumn
    Friend WithEvents PopExDummy1 As ToolStripSeparator
    Friend WithEvents PopExDummy2 As ToolStripSeparator
    Friend WithEvents DgvChoiceOption As DataGridViewTextBoxColumn
    Friend WithEvents DgvChoiceTrue As DataGridViewCheckBoxColumn
    Friend WithEvents BtnGapfillImport As Button
    Friend WithEvents MnuSettingsChangeCopyright As ToolStripMenuItem
    Friend WithEvents MnuSettingsCompactRENTELIO As ToolStripMenuItem
    ''' <summary>
    ''' The VideoView shows frames only after a MediaPlayer is assigned to its MediaPlayer property.
    ''' </summary>
    Friend WithEvents VlcVideo As LibVLCSharp.WinForms.VideoView
    Friend WithEvents BtnVideoStop As Button
    Friend WithEvents BtnVideoPlay As Button
    ''' <summary>
    ''' Like TmrTTS, this timer ticks on the UI thread, so a slow Tick handler delays repainting.
    ''' </summary>
    Friend WithEvents TmrVideo As System.Windows.Forms.Timer
    Friend WithEvents BtnRtfOK As Button
    Friend WithEvents MnuSettingsProtectionCode As ToolStripMenuItem

End Class
