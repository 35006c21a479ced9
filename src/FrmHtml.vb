' Runs an HTML editor in which the user edits markup in a RichTextBox while a WebBrowser beside it
' renders that markup as a live preview. Most toolbar and menu handlers wrap the current selection
' in a tag or styled span by writing SelectedText back. That write raises TextChanged, which
' rebuilds the whole preview page. Custom gap tags stay as written in the editor and become styled
' spans only in the preview. The selection handler counts gap tags and leaves its create-or-remove
' choice in BtnGap.Tag, so BtnGap_Click acts on whatever the last selection change decided.
Imports System.Text.RegularExpressions

Public Class FrmHtml


    Private Sub FrmHTML_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The right side is a Double and is rounded when stored in the Integer SplitterDistance; a
        ' width of 805 with a 4-pixel splitter gives 400.5, which rounds to even 400. This runs on
        ' every activation, so a splitter the user has dragged is centred again.
        SplHtml.SplitterDistance = (SplHtml.Width - SplHtml.SplitterWidth) / 2
        ' Invalidating raises Paint, and Paint rebuilds the preview, so the preview is redrawn
        ' after the panes are resized.
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Colours the label and highlight menu items, mostly white on a coloured background, so each
    ''' item shows its style in the menu.
    ''' </summary>
    Private Sub FrmHTML_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ''Couleur menu
        MnuLabelStandard.BackColor = Color.FromArgb(153, 153, 153)
        MnuLabelStandard.ForeColor = Color.White
        ' This Font constructor keeps the family and size and adds Bold to whatever style the item
        ' already has.
        MnuLabelStandard.Font = New Font(MnuLabelStandard.Font, MnuLabelStandard.Font.Style Or FontStyle.Bold)
        MnuLabelDanger.BackColor = Color.FromArgb(217, 83, 79)
        MnuLabelDanger.ForeColor = Color.White
        MnuLabelDanger.Font = New Font(MnuLabelDanger.Font, MnuLabelDanger.Font.Style Or FontStyle.Bold)
        MnuLabelInfo.BackColor = Color.FromArgb(91, 192, 222)
        MnuLabelInfo.ForeColor = Color.White
        MnuLabelInfo.Font = New Font(MnuLabelInfo.Font, MnuLabelInfo.Font.Style Or FontStyle.Bold)
        MnuLabelPrimary.BackColor = Color.FromArgb(64, 139, 202)
        MnuLabelPrimary.ForeColor = Color.White
        MnuLabelPrimary.Font = New Font(MnuLabelPrimary.Font, MnuLabelPrimary.Font.Style Or FontStyle.Bold)
        MnuLabelSuccess.BackColor = Color.FromArgb(92, 184, 92)
        MnuLabelSuccess.ForeColor = Color.White
        MnuLabelSuccess.Font = New Font(MnuLabelSuccess.Font, MnuLabelSuccess.Font.Style Or FontStyle.Bold)
        MnuLabelWarning.BackColor = Color.FromArgb(240, 173, 78)
        MnuLabelWarning.ForeColor = Color.White
        MnuLabelWarning.Font = New Font(MnuLabelWarning.Font, MnuLabelWarning.Font.Style Or FontStyle.Bold)
        MnuHighlight1.BackColor = ColorTranslator.FromHtml("#005aab")
        MnuHighlight1.ForeColor = Color.White
        MnuHighlight2.BackColor = Color.Red
        MnuHighlight2.ForeColor = Color.White
        MnuHighlight3.BackColor = ColorTranslator.FromHtml("#D49211")
        MnuHighlight4.BackColor = ColorTranslator.FromHtml("#005aab")
        MnuHighlight4.ForeColor = Color.White
        MnuHighlight5.BackColor = Color.Red
        WebText.Refresh()
    End Sub

    Private Sub FrmHtml_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ''Rafraichir webbrowser
        TxtEditor_TextChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Anchors the OK button 3 pixels from the right edge and centres the gap button. The alignment
    ''' buttons sit in a row at 26-pixel steps, starting 156 pixels left of OK. With a 800-pixel
    ''' panel and a 75-pixel OK button, OK sits at 722 and the row at 566, 592, 618 and 644.
    ''' </summary>
    Private Sub FrmHTML_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ''Redisposer les boutons
        BtnOK.Left = PnlTop.Width - BtnOK.Width - 3
        BtnGap.Left = (PnlTop.Width - BtnGap.Width) / 2
        BtnLeft.Left = BtnOK.Left - (6 * 26)
        BtnCenter.Left = BtnLeft.Left + 26
        BtnRight.Left = BtnCenter.Left + 26
        BtnJustify.Left = BtnRight.Left + 26

    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Me.Close()
    End Sub

    Private Sub TxtEditor_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TxtEditor.MouseDoubleClick

        Dim myString As String = TxtEditor.SelectedText
        ' \w matches letters, digits and underscore, so IgnoreCase has no effect on this pattern.
        Dim myRegex As New Regex("\w+", RegexOptions.IgnoreCase)
        ' If the selection has no word characters, the length is 0 and the selection collapses to
        ' the caret. Otherwise only the first run of word characters stays selected, in its place.
        Dim matchedWord As Match = myRegex.Match(myString)
        ' Match.Index counts from the start of the selected text, so SelectionStart is added to
        ' map it back into the editor. With a selection at 40 holding " word ", Index is 1 and
        ' "word" is selected from 41 with length 4.
        Dim position As Integer = TxtEditor.SelectionStart + matchedWord.Index
        TxtEditor.Select(position, matchedWord.Length)

    End Sub


    Private Sub TxtEditor_SelectionChanged(sender As Object, e As EventArgs) Handles TxtEditor.SelectionChanged

        ' Quand la selection change (en modif ou en simple clic)
        If Not Me.Visible Or TxtEditor.SelectedText = "" Then Exit Sub
        Dim sText As String
        sText = TxtEditor.SelectedText
        ' "<gap>" is not a substring of "</gap>", so the two counts never include each other's
        ' tags.
        Dim iNbOpen As Integer = CountSubs(sText, "<gap>")
        Dim iNbClose As Integer = CountSubs(sText, "</gap>")
        Select Case iNbOpen + iNbClose
            Case 0
                ' With no tags in the selection, a gap-coloured background means the selection
                ' lies inside existing gap text, so creating a gap there is refused. Tag is left
                ' as it was, but the button is disabled.
                If TxtEditor.SelectionBackColor = FrmMain.cGapColor Then
                    BtnGap.Enabled = False
                Else
                    BtnGap.Text = FrmMain.Localize("btnGap", "Create a Gap")
                    BtnGap.Enabled = True
                    BtnGap.Tag = 0
                End If
            ' A total of 2 counts as one gap only when there is one opening and one closing tag.
            ' Two of the same kind disable the button.
            Case 2
                If iNbOpen = iNbClose Then
                    BtnGap.Text = FrmMain.Localize("btnRemoveGap", "Remove the Gap")
                    BtnGap.Enabled = True
                    BtnGap.Tag = 1
                Else
                    BtnGap.Enabled = False
                    BtnGap.Tag = -1
                End If
                Exit Sub
            Case Else
                ' This branch also covers a single tag (1 is never equal to 0), which disables the
                ' button. Only counts are compared, so "<gap>a</gap>b<gap>c</gap>" gives 4 and
                ' offers to remove both gaps.
                If iNbOpen = iNbClose Then
                    BtnGap.Text = FrmMain.Localize("btnRemoveGaps", "Remove the Gaps")
                    BtnGap.Enabled = True
                    BtnGap.Tag = 1
                Else
                    BtnGap.Enabled = False
                    BtnGap.Tag = -1
                End If
                Exit Sub
        End Select
    End Sub


    Private Sub TxtEditor_TextChanged(sender As Object, e As EventArgs) Handles TxtEditor.TextChanged

        TxtEditor.Visible = True
        TxtEditor.BringToFront()
        Dim sPath As String = "file:///" & FrmMain.sMyRentelioFolder.Replace("\", "/")
        ' Relative sources such as "images/name.png" resolve against this base, the folder's
        ' file URL.
        Dim sHTML As String = "<head><base href=""" & sPath & "/"">" & Environment.NewLine
        ' Both stylesheets are given as absolute URLs under the program's startup folder, so the
        ' base href does not affect them.
        sHTML = sHTML & "<link rel=""StyleSheet"" href=""file:///" & Application.StartupPath.Replace("\", "/") & "/css/bootstrap.css"" type=""text/css"" />" & Environment.NewLine
        sHTML = sHTML & "<link rel=""StyleSheet"" href=""file:///" & Application.StartupPath.Replace("\", "/") & "/css/app.css"" type=""text/css"" />" & Environment.NewLine
        sHTML = sHTML & "</head><body>"
        Dim sEndHTML As String = "</body></html>"

        Dim sText As String = TxtEditor.Text
        ' The red-bordered span exists only in the generated page; the editor text keeps the gap
        ' tags that the selection handler counts.
        sText = sText.Replace("<gap>", "<span style=""color:#f00; background-color:#fff; border:1px solid #000; "">")
        sText = sText.Replace("</gap>", "</span>")

        ' Assigning DocumentText loads a fresh page, replacing the previous preview entirely.
        WebText.DocumentText = sHTML & sText & sEndHTML
        WebText.Invalidate()

    End Sub


    Private Sub BtnAlign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRight.Click, BtnLeft.Click, BtnJustify.Click, BtnCenter.Click
        Dim sAlign As String
        sAlign = TxtEditor.SelectedText
        ' InStr returns the 1-based position or 0, so any selection containing "<p" exits,
        ' including longer tags that start with "<p". This keeps a paragraph that is already
        ' wrapped from being wrapped again.
        If sAlign = "" Or InStr(sAlign, "<p") Then Exit Sub
        Dim sStart As String = ""
        ' Tags 0 to 3 select left, center, right and justify; justify only writes the HTML
        ' attribute and does not change the editor's own alignment.
        Select Case sender.tag
            Case 0
                TxtEditor.SelectionAlignment = HorizontalAlignment.Left
                sStart = "<p align='left'>"
            Case 1
                TxtEditor.SelectionAlignment = HorizontalAlignment.Center
                sStart = "<p align='center'>"
            Case 2
                TxtEditor.SelectionAlignment = HorizontalAlignment.Right
                sStart = "<p align='right'>"
            Case 3
                ''Justify
                sStart = "<p align='justify'>"
        End Select
        ' With Tag 1 and the selection "Hello", the result is "<p align='center'>Hello</p>".
        sAlign = sStart + sAlign + "</p>"
        TxtEditor.SelectedText = sAlign
    End Sub

    Private Sub BtnBackColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnBackColor.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        Dim sColor As String
        Dim dlgBackColor As New ColorDialog()
        dlgBackColor.AllowFullOpen = True
        dlgBackColor.Color = Color.Black
        If (dlgBackColor.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' ToHtml turns the chosen colour into text that the style attribute can use, such as
            ' "#1E90FF".
            sColor = ColorTranslator.ToHtml(dlgBackColor.Color)
            ' Selecting "abc" and red gives <span style="background-color:#FF0000;">abc</span>;
            ' cancelling the dialog leaves the text unchanged.
            TxtEditor.SelectedText = "<span style=""background-color:" & sColor & ";"">" & TxtEditor.SelectedText & "</span>"
        End If
    End Sub

    Private Sub BtnFontColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFontColor.Click
        If TxtEditor.SelectedText = "" Then Exit Sub

        Dim sColor As String
        Dim dlgFontColor As New ColorDialog()
        dlgFontColor.AllowFullOpen = True
        dlgFontColor.Color = Color.Black
        If (dlgFontColor.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            sColor = ColorTranslator.ToHtml(dlgFontColor.Color)
            ' This builds the same span as the background-colour handler, with a color property
            ' instead.
            TxtEditor.SelectedText = "<span style=""color:" & sColor & ";"">" & TxtEditor.SelectedText & "</span>"
        End If
    End Sub


    Private Sub MnuCharBold_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCharBold.Click, BtnBold.Click
        ' Each of these wrappers handles both a menu item and a toolbar button. An empty selection
        ' inserts nothing, so no empty tag pair is ever created.
        If TxtEditor.SelectedText = "" Then Exit Sub
        TxtEditor.SelectedText = "<b>" & TxtEditor.SelectedText & "</b>"
    End Sub

    Private Sub MnuCharUnderline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCharUnderline.Click, BtnUnderline.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        TxtEditor.SelectedText = "<u>" & TxtEditor.SelectedText & "</u>"
    End Sub

    Private Sub MnuCharItalics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCharItalics.Click, BtnItalics.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        TxtEditor.SelectedText = "<i>" & TxtEditor.SelectedText & "</i>"
    End Sub

    Private Sub MnuCharSup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCharSup.Click, BtnSup.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        TxtEditor.SelectedText = "<sup>" & TxtEditor.SelectedText & "</sup>"
    End Sub

    Private Sub MnuCharSub_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCharSub.Click, BtnSub.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        TxtEditor.SelectedText = "<sub>" & TxtEditor.SelectedText & "</sub>"
    End Sub

    Private Sub BtnGap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnGap.Click
        Dim sText As String
        If TxtEditor.SelectedText = "" Then Exit Sub
        sText = TxtEditor.SelectedText
        ' Tag 0 creates a gap and Tag 1 removes every gap tag inside the selection. Any other Tag
        ' value writes the selection back unchanged.
        Select Case BtnGap.Tag
            Case 0
                sText = "<gap>" & sText & "</gap>"
                ' The gap colour is what the selection handler later tests to refuse nesting a new
                ' gap inside this one.
                TxtEditor.SelectionBackColor = FrmMain.cGapColor
                TxtEditor.SelectionColor = Color.White
            Case 1
                sText = sText.Replace("<gap>", "")
                sText = sText.Replace("</gap>", "")
                TxtEditor.SelectionBackColor = Color.White
                TxtEditor.SelectionColor = FrmMain.cGapColor
        End Select
        ' Writing SelectedText raises TextChanged, so the preview shows the new or removed gap.
        TxtEditor.SelectedText = sText
    End Sub

    Private Sub MnuTitre_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuTitle1.Click, MnuTitle3.Click, MnuTitle2.Click, MnuTitle4.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        ' Tags 1 to 4 map directly to heading levels h1 to h4.
        Select Case sender.tag
            Case 1
                TxtEditor.SelectedText = "<h1>" & TxtEditor.SelectedText & "</h1>"
            Case 2
                TxtEditor.SelectedText = "<h2>" & TxtEditor.SelectedText & "</h2>"
            Case 3
                TxtEditor.SelectedText = "<h3>" & TxtEditor.SelectedText & "</h3>"
            Case 4
                TxtEditor.SelectedText = "<h4>" & TxtEditor.SelectedText & "</h4>"
        End Select

    End Sub

    Private Sub BtnPicture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPicture.Click

        Dim dlgImages As New OpenFileDialog With {
            .InitialDirectory = IO.Path.Combine(FrmMain.sMyRentelioFolder, "images"),
            .Filter = FrmMain.Localize("dlgImages", "Image files (*.bmp,*.png,*.jpg)|*.bmp;*.png;*.jpg|All files (*.*)|*.*"),
            .FilterIndex = 1,
            .RestoreDirectory = True,
            .CheckFileExists = True}

        If dlgImages.ShowDialog = DialogResult.OK Then
            Try
                ' The image is copied into the images folder under the RENTELIO folder. If a file of
                ' that name already exists there, the existing file is kept and nothing is
                ' overwritten.
                Dim newImage As String = IO.Path.Combine(dlgImages.InitialDirectory, IO.Path.GetFileName(dlgImages.FileName))
                If My.Computer.FileSystem.FileExists(newImage) = False Then
                    My.Computer.FileSystem.CopyFile(dlgImages.FileName, newImage)
                End If
                ' The relative src resolves through the preview's base href. Picking
                ' "C:\Pics\cat.png" copies it to images\cat.png and inserts <img
                ' src="images/cat.png" width=100%>.
                Dim sText As String = "<img src=""images/" & IO.Path.GetFileName(dlgImages.FileName) & """ width=100%>"
                ' Inserts at the caret and ignores any selection. The gaps keep their colouring.
                TxtEditor.Select(TxtEditor.SelectionStart, 0)
                TxtEditor.SelectedText = sText

            Catch ex As Exception
                ' A failed copy shows its message, and because insertion comes after the copy,
                ' nothing is inserted.
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    Private Sub MnuLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuLabelStandard.Click, MnuLabelDanger.Click,
        MnuLabelInfo.Click, MnuLabelPrimary.Click, MnuLabelSuccess.Click, MnuLabelWarning.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        ' Tags 0 to 5 select label-default, label-danger, label-info, label-primary, label-success
        ' and label-warning.
        Select Case sender.tag
            Case 0
                TxtEditor.SelectedText = "<span class=""label label-default"">" & TxtEditor.SelectedText & "</span>"
            Case 1
                TxtEditor.SelectedText = "<span class=""label label-danger"">" & TxtEditor.SelectedText & "</span>"
            Case 2
                TxtEditor.SelectedText = "<span class=""label label-info"">" & TxtEditor.SelectedText & "</span>"
            Case 3
                TxtEditor.SelectedText = "<span class=""label label-primary"">" & TxtEditor.SelectedText & "</span>"
            Case 4
                TxtEditor.SelectedText = "<span class=""label label-success"">" & TxtEditor.SelectedText & "</span>"
            Case 5
                TxtEditor.SelectedText = "<span class=""label label-warning"">" & TxtEditor.SelectedText & "</span>"
        End Select
    End Sub

    Private Sub MnuHighlight_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuHighlight1.Click, MnuHighlight2.Click,
        MnuHighlight3.Click, MnuHighlight4.Click, MnuHighlight5.Click
        If TxtEditor.SelectedText = "" Then Exit Sub
        ' Tags 1 to 5 select classes highlight-1 to highlight-5; unlike the label menu, numbering
        ' starts at 1.
        Select Case sender.tag
            Case 1
                TxtEditor.SelectedText = "<span class=""highlight-1"">" & TxtEditor.SelectedText & "</span>"
            Case 2
                TxtEditor.SelectedText = "<span class=""highlight-2"">" & TxtEditor.SelectedText & "</span>"
            Case 3
                TxtEditor.SelectedText = "<span class=""highlight-3"">" & TxtEditor.SelectedText & "</span>"
            Case 4
                TxtEditor.SelectedText = "<span class=""highlight-4"">" & TxtEditor.SelectedText & "</span>"
            Case 5
                TxtEditor.SelectedText = "<span class=""highlight-5"">" & TxtEditor.SelectedText & "</span>"
        End Select
    End Sub

    Private Sub MnuTables_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuTableDefault.Click, MnuTableBlue.Click, MnuTableGreen.Click, MnuTableRed.Click, MnuTableOrange.Click
        ' The table is appended at the end of the text, whatever the caret or selection. Tags 0 to
        ' 4 give the classes grey, blue, orange, red and green in that order.
        Select Case sender.tag
            Case 0
                TxtEditor.AppendText("<table class=""table-grey"" border=1 width=90%>")
            Case 1
                TxtEditor.AppendText("<table class=""table-blue"" border=1 width=90%>")
            Case 2
                TxtEditor.AppendText("<table class=""table-orange"" border=1 width=90%>")
            Case 3
                TxtEditor.AppendText("<table class=""table-red"" border=1 width=90%>")
            Case 4
                TxtEditor.AppendText("<table class=""table-green"" border=1 width=90%>")
        End Select
        TxtEditor.AppendText(vbCrLf & "<caption>" & FrmMain.Localize("txtTitle", "Title") & "</caption>" & vbCrLf & "<tbody>")
        ' The sample is a 2×2 grid whose cells carry their row and column, such as "Text sample
        ' 1-2" for row 1, column 2.
        TxtEditor.AppendText("<tr><td>" & FrmMain.Localize("txtSample", "Text sample") & " 1-1</td><td>" & FrmMain.Localize("txtSample", "Text sample") & " 1-2</td></tr>" & vbCrLf)
        TxtEditor.AppendText("<tr><td>" & FrmMain.Localize("txtSample", "Text sample") & " 2-1</td><td>" & FrmMain.Localize("txtSample", "Text sample") & " 2-2</td></tr>" & vbCrLf)
        TxtEditor.AppendText("</tbody></table>" & vbCrLf)
        ' Rebuilds the preview explicitly once the whole table has been appended.
        TxtEditor_TextChanged(Nothing, Nothing)
    End Sub


    Private Function CountSubs(ByVal sText As String, ByVal sSub As String) As Integer
        ' Split returns one more piece than there are separators, so UBound equals the number of
        ' occurrences. "a<gap>b<gap>" splits into "a", "b" and "" and gives 2. Split compares
        ' case-sensitively here, so "<GAP>" is not counted.
        Return UBound(Split(sText, sSub))
    End Function

End Class
