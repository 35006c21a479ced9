' Holds the main form's shared state: display colours, content and annotation data holders,
' position counters, option flags, and speech, audio and VLC objects that are created when the
' form is constructed. The constructor builds the designer controls first and then attaches a
' native tab-control wrapper to the activities tab's window handle, so the tab control must exist
' before its handle is read.
Imports System.Speech.Synthesis
Imports NAudio.Wave
Imports LibVLCSharp.Shared

Partial Public Class FrmMain
    Inherits Form

    ' Various colors
    Public cGapColor As Color = Color.DarkOliveGreen
    Public cGrayLight As Color = Color.WhiteSmoke
    Public cGrayPridelio As Color = Color.FromArgb(201, 202, 200)
    Public cGreen As Color = Color.LightGreen
    Public cGreenPridelio As Color = Color.FromArgb(3, 170, 109)
    Public cModified As Color = Color.LightCoral
    Public cDelete As Color = Color.LightCoral
    Public cTagsColor As Color = Color.DarkOrange

    Partial Public Class basiccontentobject
        Public Property document As String
        Private _instructions As String
        Private _allow_close As Boolean
        Private _created_at As String
        Private _updated_at As String
        Private _copyright As String
        Private _bookmarks As List(Of mffbookmark)
        Private _subtitles As List(Of mffsubtitle)
        Private _images As List(Of mffimage)
        Private _extraTime As String
    End Class
    Private roBasicContent As New basiccontentobject
    Private iCurrentEx As Integer = 0
    Private iCurrentAc As Integer = 0
    Private iCurrentNode As Integer = 0
    Private nBookmarks As Integer = 0
    Private nSubtitles As Integer = 0
    Private nImages As Integer = 0
    Private nHtml As Integer = 0
    Public iZoom As Single = 1
    Public ttsVoice As SpeechSynthesizer = New SpeechSynthesizer
    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds 12 flags, indexes 0 through 11.
    ''' </summary>
    Private bOptions(11) As Boolean
    Public sSchoolName As String = ""
    Public auWaveOut As New WaveOutEvent
    Public bOptionDebugMode As Boolean = False
    Public bOptionImportRENTELIO As Boolean = False
    Public bOptionHiddenRENTELIO As Boolean = False
    Public bOptionCopyright As Boolean = False
    Public bOptionCompactRENTELIO As Boolean = False
    Public bOptionProtectionCode As Boolean = False
    Public _LibVlc As LibVLC = New LibVLC
    Public vtActiveTags As VisibleTag = VisibleTag.None
    ''' <summary>
    ''' A 20000 by 232 pixel bitmap is allocated for every form instance, before the constructor
    ''' body runs.
    ''' </summary>
    Private bmp As Bitmap = New Bitmap(20000, 232)

    ''' <summary>
    ''' Every field is a string, including the times and positions, so readers must parse them into
    ''' numbers themselves.
    ''' </summary>
    Public Class annotation
        Public Property type As String
        Public Property label As String
        Public Property starttime As String
        Public Property period As String
        Public Property seekposition As String
        Public Property effect As String
        Public Property guislot As String
        Public Property filename As String
        Public Property parent As String
        Public Property rtftext As String
        Public Property url As String

    End Class

    Public Sub New()
        InitializeComponent()
        NativeTabControl1 = New NativeTabControl
        ' Reading Handle creates the tab control's window if it has none yet, which needs
        ' InitializeComponent to have built TabActivities.
        NativeTabControl1.AssignHandle(TabActivities.Handle)
    End Sub
End Class
