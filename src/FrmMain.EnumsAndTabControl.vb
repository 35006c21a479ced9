' Declares the form's enums, plus a native window that enlarges the rectangle a tab control
' computes by editing its rect-adjust message before default handling.
Imports LibVLCSharp.Shared
Imports System.Runtime.InteropServices

Partial Public Class FrmMain
    Inherits Form


    Enum ActiveContentPanel
        None
        Root
        Exercise
        Activity
    End Enum

    Enum MediaType
        Unknown
        Audio
        Video
    End Enum

    ''' <summary>
    ''' The panel buttons' designer Tags, by the colour of their panel.
    ''' </summary>
    Enum VisiblePanel
        ''' <summary>
        ''' Numbering starts at 1, so zero matches no colour.
        ''' </summary>
        white = 1
        yellow = 2
        orange = 3
        red = 4
        grey = 5
        green = 6
        lightgrey = 7
    End Enum

    Enum VisibleTag
        None
        Bookmarks
        Subtitles
        Images
    End Enum

    Private Class NativeTabControl
        Inherits NativeWindow

        <StructLayout(LayoutKind.Sequential)>
        Private Structure Rect
            Public Left As Integer
            Public Top As Integer
            Public Right As Integer
            Public Bottom As Integer
        End Structure

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = TCM_ADJUSTRECT Then
                ' Copies the unmanaged rectangle out of LParam; the edits are written back through
                ' the same pointer.
                Dim rc As Rect = DirectCast(m.GetLParam(GetType(Rect)), Rect)
                ' E.g. (10,20,110,120) becomes (6,15,114,124).
                rc.Left -= 4
                rc.Right += 4
                rc.Top -= 5
                rc.Bottom += 4
                Marshal.StructureToPtr(rc, m.LParam, True)
            End If

            ' Runs after the write-back, so default processing sees the enlarged rectangle.
            MyBase.WndProc(m)
        End Sub

    End Class

End Class
