' Declares the plain data shapes the editor form works with: a tab-control message constant, a
' media content record whose bookmarks, subtitles and images are timed by TimeSpan, and a course
' tree of exercises, pages and sets whose parts link back to their parent through id fields. The
' classes hold no logic, and every value is a public property that a serializer or the form code
' fills and reads directly. Nearly all fields are strings, including orders, limits and
' timestamps, so callers parse and format them. No list property is initialized here, so each list
' on a new object is Nothing.
Imports System.Data.SqlClient
Imports HtmlAgilityPack
Imports System.IO.Compression
Imports System.Data.SqlTypes
Imports System.Management
Imports Study_RENTELIO_Editor.FrmMain.basiccontentobject
Imports LibVLCSharp.Shared
Imports System.Drawing
Imports NAudio.Lame
Imports NAudio.Wave
Imports NAudio
Imports NAudio.WaveFormRenderer
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    Partial Private Class NativeTabControl
        Inherits NativeWindow

        ''' <summary>
        ''' Base of the Win32 tab control message range. TCM_ADJUSTRECT adds decimal 40 to it,
        ''' giving &amp;H1328 (4904), the message that converts between a tab control's window
        ''' rectangle and its display area.
        ''' </summary>
        Private Const TCM_FIRST As Integer = &H1300
        Private Const TCM_ADJUSTRECT As Integer = (TCM_FIRST + 40)

    End Class

#Region "Classes"
    Partial Public Class basiccontentobject

        ''' <summary>
        ''' Each property of basiccontentobject only passes its value to and from a private backing
        ''' field with no checks, so it stores null lists and empty strings as given.
        ''' </summary>
        Public Property instructions As String
            Get
                Return _instructions
            End Get
            Set(value As String)
                _instructions = value
            End Set
        End Property
        Public Property allow_close As Boolean
            Get
                Return _allow_close
            End Get
            Set(value As Boolean)
                _allow_close = value
            End Set
        End Property
        Public Property created_at As String
            Get
                Return _created_at
            End Get
            Set(value As String)
                _created_at = value
            End Set
        End Property
        Public Property updated_at As String
            Get
                Return _updated_at
            End Get
            Set(value As String)
                _updated_at = value
            End Set
        End Property
        Public Property copyright As String
            Get
                Return _copyright
            End Get
            Set(value As String)
                _copyright = value
            End Set
        End Property
        ''' <summary>
        ''' Bookmarks, subtitles and images are separate lists. Nothing here keeps them sorted by
        ''' time or checks that a timehide comes after its timeshow.
        ''' </summary>
        Public Property bookmarks As List(Of mffbookmark)
            Get
                Return _bookmarks
            End Get
            Set(value As List(Of mffbookmark))
                _bookmarks = value
            End Set
        End Property
        Public Property subtitles As List(Of mffsubtitle)
            Get
                Return _subtitles
            End Get
            Set(value As List(Of mffsubtitle))
                _subtitles = value
            End Set
        End Property
        Public Property images As List(Of mffimage)
            Get
                Return _images
            End Get
            Set(value As List(Of mffimage))
                _images = value
            End Set
        End Property
        ''' <summary>
        ''' extraTime is kept as a string, unlike the TimeSpan timings of the list items, so callers
        ''' parse it themselves.
        ''' </summary>
        Public Property extraTime As String
            Get
                Return _extraTime
            End Get
            Set(value As String)
                _extraTime = value
            End Set
        End Property

    End Class
    ''' <summary>
    ''' A bookmark marks a single moment with timeshow only. Subtitles and images also carry
    ''' timehide, which bounds an interval.
    ''' </summary>
    Public Class mffbookmark
        Public Property id As String
        Public Property name As String
        Public Property timeshow As TimeSpan
    End Class
    Public Class mffsubtitle
        Public Property id As String
        Public Property text As String
        Public Property timeshow As TimeSpan 'Timespan
        Public Property timehide As TimeSpan 'Timespan
    End Class
    Public Class mffimage
        Public Property id As String
        Public Property filename As String
        Public Property timeshow As TimeSpan 'Timespan
        Public Property timehide As TimeSpan 'Timespan
    End Class
    ''' <summary>
    ''' Root of the exercise tree: exercises hold sets, and sets hold their parts. Pages hang off
    ''' the same root and, like exercises, tie to a unit through unit_id.
    ''' </summary>
    Public Class exerciseobject
        Public Property id As String
        Public Property name As String
        Public Property description As String
        Public Property created_at As String
        Public Property updated_at As String
        Public Property publisher_id As String
        Public Property user_id As String
        Public Property notes As String
        Public Property language As String
        Public Property copyright As String
        Public Property exercises As List(Of exercise)
        Public Property pages As List(Of page)
    End Class
    Public Class exercise
        Public Property id As String
        ''' <summary>
        ''' order is a string, so sorting on it compares text: "10" comes before "9" unless the
        ''' value is parsed to a number first.
        ''' </summary>
        Public Property order As String
        Public Property unit_id As String
        Public Property title As String
        Public Property description As String
        Public Property timelimit As String
        Public Property bookmark As String
        Public Property voiceinsert As String
        Public Property startplayerstate As String
        Public Property stopplayerstate As String
        Public Property created_at As String
        Public Property updated_at As String
        Public Property endbookmark As String
        Public Property disablesubtitles As String
        Public Property sets As List(Of mffset)
    End Class
    Public Class page
        Public Property id As String
        Public Property unit_id As String
        Public Property name As String
        Public Property slug As String
        Public Property content As String
        Public Property created_at As String
        Public Property updated_at As String
    End Class
    ''' <summary>
    ''' A set can carry every kind of part at once. type is a free string, not an enum, so nothing
    ''' here ties it to which parts are filled or clears the unused ones.
    ''' </summary>
    Public Class mffset
        Public Property id As String
        Public Property exercise_id As String
        Public Property order As String
        Public Property type As String
        Public Property timeLimit As String
        Public Property enforcecase As String
        ''' <summary>
        ''' description, textarea and gapfill are single objects, while matches, choices and
        ''' questions are lists. Each part points back to its set through mffset_id.
        ''' </summary>
        Public Property description As description
        Public Property textarea As textarea
        Public Property matches As List(Of match)
        Public Property choices As List(Of choice)
        Public Property gapfill As gapfill
        Public Property questions As List(Of question)
    End Class
    Public Class description
        Public Property id As String
        Public Property mffset_id As String
        Public Property DescriptionText As String
    End Class
    Public Class textarea
        Public Property id As String
        Public Property mffset_id As String
        Public Property wordLimit As String
    End Class
    Public Class gapfill
        Public Property id As String
        Public Property mffset_id As String
        Public Property gaptext As String
    End Class
    Public Class question
        Public Property id As String
        Public Property mffset_id As String
        Public Property order As String
        Public Property QuestionText As String
        Public Property answer As String
    End Class
    Public Class match
        Public Property id As String
        Public Property mffset_id As String
        Public Property order As String
        Public Property match1 As String
        Public Property match2 As String
    End Class
    Public Class choice
        Public Property id As String
        ''' <summary>
        ''' Spelled rentelioSet_id, unlike the mffset_id of the sibling classes. Serialized output uses
        ''' the property name as written, so renaming it changes the key or element name in existing
        ''' data.
        ''' </summary>
        Public Property rentelioSet_id As String
        Public Property order As String
        ''' <summary>
        ''' A choice holds its question text directly as a string, not as a reference to a question
        ''' object.
        ''' </summary>
        Public Property question As String
        Public Property value As String
    End Class
    ''' <summary>
    ''' One SubRip-style subtitle cue: a numeric index, the timing line kept as one string, and the
    ''' text. The timecode is not split into TimeSpans here, unlike mffsubtitle.
    ''' </summary>
    Public Class SrtEntry
        Public Property id As Integer
        Public Property timecode As String
        Public Property subtitle As String
    End Class

#End Region

#Region "download and unzip"

    ''' <summary>
    ''' Both fields are plain strings with no parsing or format check, so any text is kept as given.
    ''' </summary>
    Public Class ZipObject
        Public Property downloaded As String
        Public Property created As String
    End Class

#End Region


End Class
