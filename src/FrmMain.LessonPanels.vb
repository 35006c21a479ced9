' Keeps the lesson tree and the edit panels beside it in step with the in-memory lesson roLesson.
' A click on a tree node stores the node, its tag and its exercise and activity indexes in form
' fields, fills the matching panel from roLesson and shows that panel. The OK buttons, and Enter
' in a title box, later write the panel back at those stored indexes. Any edit sets
' bDocumentModified and tints that panel's OK button; a commit or a panel switch clears both. The
' up button swaps an item with its previous sibling in both roLesson and the tree, and the HTML
' buttons pass text through the shared FrmHtml dialog and back.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms.TreeNode
Imports Newtonsoft.Json

Partial Public Class FrmMain
  Inherits Form

  Private Sub BtnNodeUp_Click(sender As Object, e As EventArgs) Handles BtnNodeUp.Click

    Dim iNodeId As Integer = CInt(tnCurrentNode.Tag)

    ' Exercise nodes carry tags that are multiples of 1000, and the root carries 0, which is the
    ' same test the click handler uses; any other tag is an activity. Moving an exercise also
    ' renumbers its id and order and the exercise_id and mffset_id of every set it contains,
    ' while moving an activity changes no ids.
    If iNodeId Mod 1000 = 0 Then

      ' The node's position among its siblings is used directly as an index into
      ' roLesson.exercises, so the tree's child order must match the list order. No guard against
      ' index 0 is needed here because UpdateUpDownButtons enables this button only for a node
      ' below the first.
      Dim iCurrentLine As Integer = tnCurrentNode.Index

      'First, update inner data for exercises
      Dim theData As List(Of exercise) = roLesson.exercises
      ' Holds the upper exercise during the three-step swap below.
      Dim theExercise As exercise
      'First update embedded titles before moving
      If theData(iCurrentLine).sets IsNot Nothing Then
        ' Each set keeps the zero-based position of its exercise in exercise_id, and its children
        ' in mffset_id, as a string. The ids are written before the swap, while iCurrentLine still
        ' points at the exercise being moved. Moving the exercise at index 3 up gives its sets "2",
        ' and the sets of the exercise at index 2 get "3".
        For index As Integer = 0 To theData(iCurrentLine).sets.Count - 1
          theData(iCurrentLine).sets(index).exercise_id = CStr(iCurrentLine - 1)
          ' Only these six set types are renumbered beyond exercise_id; any other type keeps its
          ' inner ids. "choices" stores the id in rentelioSet_id rather than mffset_id.
          Select Case theData(iCurrentLine).sets(index).type
            Case "description"
              theData(iCurrentLine).sets(index).description.mffset_id = CStr(iCurrentLine - 1)
            Case "textarea"
              theData(iCurrentLine).sets(index).textarea.mffset_id = CStr(iCurrentLine - 1)
            Case "gapfill"
              theData(iCurrentLine).sets(index).gapfill.mffset_id = CStr(iCurrentLine - 1)
            Case "questions"
              Dim theList As List(Of question) = theData(iCurrentLine).sets(index).questions
              ' When the list is Nothing the upper bound becomes -1, so the loop runs zero times
              ' instead of failing on Count.
              For index2 As Integer = 0 To If(theList Is Nothing, 0, theList.Count) - 1
                theList(index2).mffset_id = CStr(iCurrentLine - 1)
              Next
              theData(iCurrentLine).sets(index).questions = theList
            Case "matches"
              Dim theList As List(Of match) = theData(iCurrentLine).sets(index).matches
              For index2 As Integer = 0 To If(theList Is Nothing, 0, theList.Count) - 1
                theList(index2).mffset_id = CStr(iCurrentLine - 1)
              Next
              theData(iCurrentLine).sets(index).matches = theList
            Case "choices"
              Dim theList As List(Of choice) = theData(iCurrentLine).sets(index).choices
              For index2 As Integer = 0 To If(theList Is Nothing, 0, theList.Count) - 1
                theList(index2).rentelioSet_id = CStr(iCurrentLine - 1)
              Next
              theData(iCurrentLine).sets(index).choices = theList
          End Select
        Next
      End If
      ' The exercise above is moving down one place, so its sets take the current index. Moving
      ' index 3 up writes "3" into the sets of the exercise at index 2.
      If theData(iCurrentLine - 1).sets IsNot Nothing Then
        For index As Integer = 0 To theData(iCurrentLine - 1).sets.Count - 1
          theData(iCurrentLine - 1).sets(index).exercise_id = CStr(iCurrentLine)
          Select Case theData(iCurrentLine - 1).sets(index).type
            Case "description"
              theData(iCurrentLine - 1).sets(index).description.mffset_id = CStr(iCurrentLine)
            Case "textarea"
              theData(iCurrentLine - 1).sets(index).textarea.mffset_id = CStr(iCurrentLine)
            Case "gapfill"
              theData(iCurrentLine - 1).sets(index).gapfill.mffset_id = CStr(iCurrentLine)
            Case "questions"
              Dim theList As List(Of question) = theData(iCurrentLine - 1).sets(index).questions
              For index2 As Integer = 0 To If(theList Is Nothing, 0, theList.Count) - 1
                theList(index2).mffset_id = CStr(iCurrentLine)
              Next
              theData(iCurrentLine - 1).sets(index).questions = theList
            Case "matches"
              Dim theList As List(Of match) = theData(iCurrentLine - 1).sets(index).matches
              For index2 As Integer = 0 To If(theList Is Nothing, 0, theList.Count) - 1
                theList(index2).mffset_id = CStr(iCurrentLine)
              Next
              theData(iCurrentLine - 1).sets(index).matches = theList
            Case "choices"
              Dim theList As List(Of choice) = theData(iCurrentLine - 1).sets(index).choices
              For index2 As Integer = 0 To If(theList Is Nothing, 0, theList.Count) - 1
                theList(index2).rentelioSet_id = CStr(iCurrentLine)
              Next
              theData(iCurrentLine - 1).sets(index).choices = theList
          End Select
        Next
      End If
      'Then do the actual move
      theExercise = theData(iCurrentLine - 1)
      theData(iCurrentLine - 1) = theData(iCurrentLine)
      theData(iCurrentLine) = theExercise
      ' Each exercise takes its new position as id and order.
      theData(iCurrentLine - 1).id = CStr(iCurrentLine - 1)
      theData(iCurrentLine - 1).order = CStr(iCurrentLine - 1)
      theData(iCurrentLine).id = CStr(iCurrentLine)
      theData(iCurrentLine).order = CStr(iCurrentLine)
      roLesson.exercises = theData

    Else
      'Leave set ids unchanged because it changes absolutely nothing
      Dim iCurrentLine As Integer = tnCurrentNode.Index
      ' Index 0 is the first activity of its exercise and has no slot above it, so the list is
      ' left untouched.
      If iCurrentLine > 0 Then
        ' iCurrentEx comes from the last node click, so this is the exercise that owns the
        ' clicked activity.
        Dim theData As List(Of mffset) = roLesson.exercises(iCurrentEx).sets
        Dim theSet As mffset
        ' iCurrentLine indexes both the tree node among its siblings and the sets list, so an
        ' exercise's child node order must match its sets order.
        theSet = theData(iCurrentLine - 1)
        theData(iCurrentLine - 1) = theData(iCurrentLine)
        theData(iCurrentLine) = theSet
        ' The updated list is written back through the exercise and then into roLesson, level by
        ' level.
        Dim theUpdatedExercise As exercise = roLesson.exercises(iCurrentEx)
        theUpdatedExercise.sets = theData
        roLesson.exercises(iCurrentEx) = theUpdatedExercise
      End If
    End If

    ' The tree is changed after roLesson so that both show the same order. The node has to be
    ' removed before it is inserted, because a TreeNode can belong to only one collection at a
    ' time.
    Dim theParent As TreeNode = tnCurrentNode.Parent
    Dim iIndex As Integer = theParent.Nodes.IndexOf(tnCurrentNode)
    theParent.Nodes.RemoveAt(iIndex)
    theParent.Nodes.Insert(iIndex - 1, tnCurrentNode)

    ' eCurrentNode comes from the last non-root click, and its Node is the node just moved.
    ' UpdateUpDownButtons finds that node by reference, so the buttons reflect its new position.
    TreLesson.SelectedNode = tnCurrentNode
    UpdateUpDownButtons(eCurrentNode)
    TreLesson.Focus()

  End Sub

  ''' <summary>
  ''' Routes by tag, as BtnNodeUp_Click does: 0 is the root, multiples of 1000 are exercises and any
  ''' other tag is an activity. Each Update panel call comes before SelectPanelToDisplay because
  ''' filling the controls fires their change handlers; SelectPanelToDisplay then clears the
  ''' modified flag and colour those handlers set.
  ''' </summary>
  Private Sub TreLesson_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreLesson.NodeMouseClick

    tnCurrentNode = e.Node
    iCurrentNode = CInt(e.Node.Tag)

    If iCurrentNode = 0 Then
      UpdatePanelRoot()
      SelectPanelToDisplay(ActiveContentPanel.Root)
      ' Only root clicks go to eRoot; eCurrentNode keeps the last exercise or activity click for
      ' later use by BtnNodeUp_Click.
      eRoot = e
    Else
      eCurrentNode = e
      If iCurrentNode Mod 1000 = 0 Then
        Dim tnParent As TreeNode = tnCurrentNode.Parent
        ' The exercise index is the node's position under the root, which matches its index in
        ' roLesson.exercises.
        iCurrentEx = tnParent.Nodes.IndexOf(tnCurrentNode)
        If bDebugMode Then LblDebug.Text = "Ex " & iCurrentEx.ToString & "(" & tnCurrentNode.Name & ")"
        UpdatePanelExercise(iCurrentEx)
        SelectPanelToDisplay(ActiveContentPanel.Exercise)
      Else
        Dim tnNode As TreeNode = e.Node
        Dim tnParent As TreeNode = e.Node.Parent
        ' For an activity, its own index gives the set and its parent's index gives the exercise.
        ' For example, the third child of the second exercise yields iCurrentEx 1 and iCurrentAc
        ' 2.
        iCurrentAc = tnNode.Index
        iCurrentEx = tnParent.Index
        If bDebugMode Then LblDebug.Text = "Ex " & iCurrentEx.ToString & " - Ac " & iCurrentAc.ToString & "(" & tnNode.Name & ")"
        UpdatePanelActivity(iCurrentEx, iCurrentAc)
        SelectPanelToDisplay(ActiveContentPanel.Activity)
      End If
      UpdateUpDownButtons(e)
    End If

  End Sub

  ''' <summary>
  ''' Both buttons stay off for the root. For any other node, iIndex is the one-based position of
  ''' the node among its siblings, found by reference. With 4 siblings, the first node gets Down
  ''' only, the fourth gets Up only, and the ones between get both. If no sibling matches, iIndex
  ''' stays 0.
  ''' </summary>
  Private Sub UpdateUpDownButtons(e As TreeNodeMouseClickEventArgs)

    If CInt(e.Node.Tag) = 0 Then
      BtnNodeDown.Enabled = False
      BtnNodeUp.Enabled = False
    Else
      ' GetNodeCount(False) counts only direct children, that is, the exercises under the root.
      Dim iCount As Integer = TreLesson.Nodes(0).GetNodeCount(False)
      Dim iIndex As Integer = 0
      If CInt(e.Node.Tag) Mod 1000 = 0 Then
        For index As Integer = 0 To iCount - 1
          If TreLesson.Nodes(0).Nodes(index) Is e.Node Then
            iIndex = index + 1
          End If
        Next
        BtnNodeDown.Enabled = iIndex < iCount
        BtnNodeUp.Enabled = iIndex > 1
      Else
        ' The parent is taken from tnCurrentNode, which the click handler set to the same node as
        ' e.Node before calling this.
        Dim tnParent As TreeNode = tnCurrentNode.Parent
        iCount = tnParent.GetNodeCount(False)
        iIndex = 0
        For index As Integer = 0 To iCount - 1
          If tnParent.Nodes(index) Is e.Node Then
            iIndex = index + 1
          End If
        Next
        BtnNodeDown.Enabled = iIndex < iCount
        BtnNodeUp.Enabled = iIndex > 1
      End If
    End If
    TreLesson.Refresh()
  End Sub

  Private Sub BtnPanelContent_Click(sender As Object, e As EventArgs) Handles BtnPanelContent.Click

    ' ciSplitterMin is the collapsed width. The right panel is hidden before shrinking and shown
    ' after widening.
    If SplContainer.SplitterDistance = ciSplitterMin Then
      SplContainer.SplitterDistance = ciSplitterMax
      PnlContentExerciseR.Visible = True
    Else
      PnlContentExerciseR.Visible = False
      SplContainer.SplitterDistance = ciSplitterMin
    End If

  End Sub

  ''' <summary>
  ''' The three buttons share this handler and are told apart by their Tag: 2 is images, 3 is
  ''' subtitles and 4 is bookmarks. The three panels work as an accordion. Clicking the open one
  ''' collapses it and sets vtActiveTags to None; clicking a closed one collapses the other two and
  ''' opens it. Any other tag does nothing.
  ''' </summary>
  Private Sub BtnPanelTags_Click(sender As Object, e As EventArgs) Handles BtnPanelImages.Click, BtnPanelSubtitles.Click, BtnPanelBookmarks.Click

    Select Case sender.tag
      Case 2 'it's images
        If PnlImages.Height = ciPanelStd Then
          PnlImages.Height = ciPanelMin
          PnlImagesR.Visible = False
          vtActiveTags = VisibleTag.None
        Else
          PnlBookmarks.Height = ciPanelMin
          PnlBookmarksR.Visible = False
          PnlSubtitles.Height = ciPanelMin
          PnlSubtitlesR.Visible = False
          PnlImages.Height = ciPanelStd
          PnlImagesR.Visible = True
          vtActiveTags = VisibleTag.Images
        End If
      Case 3 'it's subtitles
        If PnlSubtitles.Height = ciPanelStd Then
          PnlSubtitles.Height = ciPanelMin
          PnlSubtitlesR.Visible = False
          vtActiveTags = VisibleTag.None
        Else
          PnlBookmarks.Height = ciPanelMin
          PnlBookmarksR.Visible = False
          PnlSubtitles.Height = ciPanelStd
          PnlSubtitlesR.Visible = True
          PnlImages.Height = ciPanelMin
          PnlImagesR.Visible = False
          vtActiveTags = VisibleTag.Subtitles
        End If
      Case 4 'it's bookmarks
        If PnlBookmarks.Height = ciPanelStd Then
          PnlBookmarks.Height = ciPanelMin
          PnlBookmarksR.Visible = False
          vtActiveTags = VisibleTag.None
        Else
          PnlBookmarks.Height = ciPanelStd
          PnlBookmarksR.Visible = True
          PnlSubtitles.Height = ciPanelMin
          PnlSubtitlesR.Visible = False
          PnlImages.Height = ciPanelMin
          PnlImagesR.Visible = False
          vtActiveTags = VisibleTag.Bookmarks
        End If
    End Select

  End Sub

  ''' <summary>
  ''' Exactly one of the three panels is made visible, and it is brought to the front. Clearing
  ''' bDocumentModified and greying the OK buttons here means that a switch of node drops the
  ''' pending-edit state without writing anything back.
  ''' </summary>
  Private Sub SelectPanelToDisplay(acp As ActiveContentPanel)

    PnlRoot.Visible = (acp = ActiveContentPanel.Root)
    PanExercise.Visible = (acp = ActiveContentPanel.Exercise)
    PnlActivities.Visible = (acp = ActiveContentPanel.Activity)

    bDocumentModified = False

    Select Case acp
      Case ActiveContentPanel.Root
        PnlRoot.BringToFront()
        BtnRootValid.BackColor = cGrayLight
      Case ActiveContentPanel.Exercise
        PanExercise.BringToFront()
        BtnExOK.BackColor = cGrayLight
      Case ActiveContentPanel.Activity
        PnlActivities.BringToFront()
        BtnActDescriptionOK.BackColor = cGrayLight
        BtnActTextAreaOK.BackColor = cGrayLight
        BtnActGapfillOK.BackColor = cGrayLight
    End Select

  End Sub

  ''' <summary>
  ''' Does nothing when no lesson is loaded. The flag reset comes after the text assignments, which
  ''' fire TxtRoot_TextChanged.
  ''' </summary>
  Private Sub UpdatePanelRoot()
    If roLesson IsNot Nothing Then
      TxtRootName.Text = roLesson.name
      TxtRootDescription.Text = roLesson.description
      TxtRootNotes.Text = roLesson.notes
      bDocumentModified = False
      BtnRootValid.BackColor = cGrayLight
    End If
  End Sub

  ''' <summary>
  ''' Stored values are strings. Val reads their leading number and gives 0 for an empty or
  ''' non-numeric string, so "" selects the first combo entry. Combo fields store SelectedIndex as
  ''' text, which BtnExOK_Click writes back the same way. A value outside a NumericUpDown's range
  ''' makes the Value assignment throw. The flag is reset last because each assignment fires
  ''' ValEx_SelectedValueChanged.
  ''' </summary>
  Private Sub UpdatePanelExercise(iExercise As Integer)
    TxtExTitle.Text = roLesson.exercises(iExercise).title
    TxtExDescription.Text = roLesson.exercises(iExercise).description
    NumExDuration.Value = CDec(Val(roLesson.exercises(iExercise).timelimit))
    CmbExVoiceInsert.SelectedIndex = CInt(Val(roLesson.exercises(iExercise).voiceinsert))
    CmbExSubtitles.SelectedIndex = CInt(Val(roLesson.exercises(iExercise).disablesubtitles))
    NumExBkStart.Value = CDec(Val(roLesson.exercises(iExercise).bookmark))
    NumExBkEnd.Value = CDec(Val(roLesson.exercises(iExercise).endbookmark))
    CmbExStateBegin.SelectedIndex = CInt(Val(roLesson.exercises(iExercise).startplayerstate))
    CmbExStateEnd.SelectedIndex = CInt(Val(roLesson.exercises(iExercise).stopplayerstate))
    bDocumentModified = False
    BtnExOK.BackColor = cGrayLight
  End Sub

  ''' <summary>
  ''' Fills the tab that matches the set's type, at tab indexes 0 to 5 in the same order as the
  ''' cases. The modified flag is not reset here; the click handler relies on SelectPanelToDisplay
  ''' for that.
  ''' </summary>
  Private Sub UpdatePanelActivity(iExercise As Integer, iActivity As Integer)
    Dim theSet As mffset = roLesson.exercises(iExercise).sets(iActivity)
    If bDebugMode Then LblDebug.Text = LblDebug.Text & " / " & theSet.type
    Select Case theSet.type
      Case "description"
        TxtActDescription.Text = theSet.description.DescriptionText
        TabActivities.SelectedIndex = 0
      Case "textarea"
        NumActTextArea.Value = CDec(Val(theSet.textarea.wordLimit))
        TabActivities.SelectedIndex = 1
      Case "gapfill"
        TxtActGapfill.Text = theSet.gapfill.gaptext
        TabActivities.SelectedIndex = 2
        ' enforcecase values other than "0" and "1" leave the checkbox as it was.
        Select Case theSet.enforcecase
          Case "0"
            ChkCase.CheckState = CheckState.Unchecked
          Case "1"
            ChkCase.CheckState = CheckState.Checked
        End Select
      Case "questions"
        TabActivities.SelectedIndex = 3
        GrdActQuestions.Rows.Clear()
        If theSet.questions IsNot Nothing Then
          For index As Integer = 0 To theSet.questions.Count - 1
            Dim aQuestion As question = theSet.questions(index)
            GrdActQuestions.Rows.Add(aQuestion.QuestionText, aQuestion.answer)
          Next
        End If
        If GrdActQuestions.RowCount > 0 Then
          GrdActQuestions.CurrentCell = GrdActQuestions.Rows(0).Cells(0)
          ' After the grid is refilled, the first row is selected and the grid's own cell-click
          ' handler is run for row 0, as if the user had clicked it.
          GrdActQuestions_CellClick(GrdActQuestions, New DataGridViewCellEventArgs(0, 0))
        End If
      Case "matches"
        TabActivities.SelectedIndex = 4
        GrdActMatches.Rows.Clear()
        If theSet.matches IsNot Nothing Then
          For index As Integer = 0 To theSet.matches.Count - 1
            Dim aMatch As match = theSet.matches(index)
            GrdActMatches.Rows.Add(aMatch.match1, aMatch.match2)
          Next
        End If
        If GrdActMatches.RowCount > 0 Then
          GrdActMatches.CurrentCell = GrdActMatches.Rows(0).Cells(0)
          GrdActMatches_CellClick(GrdActMatches, New DataGridViewCellEventArgs(0, 0))
        End If
      Case "choices"
        TabActivities.SelectedIndex = 5
        GrdActChoices.Rows.Clear()
        If theSet.choices IsNot Nothing Then
          ' Declared outside the loop, so a value other than "0", "false", "1" or "true" reuses
          ' the previous row's state, or Unchecked for the first row.
          Dim iVal As CheckState
          For index As Integer = 0 To theSet.choices.Count - 1
            Dim aChoice As choice = theSet.choices(index)
            Select Case aChoice.value
              Case "0", "false"
                iVal = CheckState.Unchecked
              Case "1", "true"
                iVal = CheckState.Checked
            End Select
            GrdActChoices.Rows.Add(aChoice.question, iVal)
          Next
        End If
        If GrdActChoices.RowCount > 0 Then
          GrdActChoices.CurrentCell = GrdActChoices.Rows(0).Cells(0)
          GrdActChoices_CellClick(GrdActChoices, New DataGridViewCellEventArgs(0, 0))
        End If
    End Select
    PnlActivities.Refresh()
  End Sub

  ''' <summary>
  ''' Converts the text for the editor. "/images" becomes "images", doubled line breaks are
  ''' collapsed and each line break gets "&lt;br&gt;" before it. For example, "a" CrLf CrLf "b"
  ''' becomes "a" CrLf "b" and then "a&lt;br&gt;" CrLf "b". The &lt;br&gt; tags stay in the text box
  ''' after the dialog closes, so the next opening produces "&lt;br&gt;&lt;br&gt;", which the third
  ''' Replace collapses back to one tag.
  ''' </summary>
  Private Sub BtnRootHTML_Click(sender As Object, e As EventArgs) Handles BtnRootHTML.Click

    FrmHtml.BtnGap.Visible = False
    FrmHtml.MnuHtml.Visible = True
    Dim strHtml As String = TxtRootDescription.Text.Replace("/images", "images")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    strHtml = strHtml.Replace(vbCrLf, "<br>" & vbCrLf)
    strHtml = strHtml.Replace("<br><br>", "<br>")
    FrmHtml.TxtEditor.Text = strHtml
    ' The dialog is modal, so the reverse conversion below reads the editor only after the user
    ' closes it.
    FrmHtml.ShowDialog()
    ' Every "images" in the returned text gets a leading slash, reversing the stripping done
    ' before the dialog opened.
    strHtml = FrmHtml.TxtEditor.Text.Replace("images", "/images")
    strHtml = strHtml.Replace("<br><br>", "<br>")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    TxtRootDescription.Text = strHtml
    TreLesson.Focus()

  End Sub

  Private Sub BtnRootValid_Click(sender As Object, e As EventArgs) Handles BtnRootValid.Click

    roLesson.name = TxtRootName.Text
    roLesson.description = TxtRootDescription.Text
    roLesson.updated_at = Now.ToString(csTimeLong)
    roLesson.notes = TxtRootNotes.Text
    roLesson.language = FrmPreferences.CmbExerciseLanguage.Text
    roLesson.copyright = FrmPreferences.TxtExerciseCopyright.Text
    TreLesson.Nodes(0).Text = roLesson.name
    TreLesson.SelectedNode = TreLesson.Nodes(0)
    TreLesson.Focus()
    bDocumentModified = False
    BtnRootValid.BackColor = cGrayLight

    ' The project file name follows the lesson name only while the project still has the default
    ' name.
    If sProjectShortName = Localize("DefaultSMP", "New Project.smp") Then
      sProjectShortName = roLesson.name & ".smp"
      ' The renamed project file is placed in sMyRentelioFolder.
      sProjectFullName = Path.Combine(sMyRentelioFolder, sProjectShortName)
      Me.Text = "Study RENTELIO Editor - " & roLesson.name
    End If
  End Sub

  ''' <summary>
  ''' Enter commits the panel. Setting Handled keeps the carriage return out of the text box.
  ''' </summary>
  Private Sub TxtRootName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtRootName.KeyPress
    If e.KeyChar = ControlChars.Cr Then
      e.Handled = True
      BtnRootValid_Click(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Any edit marks the document dirty and tints the OK button with cModified until a commit or a
  ''' panel switch.
  ''' </summary>
  Private Sub TxtRoot_TextChanged(sender As Object, e As EventArgs) Handles TxtRootName.TextChanged,
                                                                TxtRootDescription.TextChanged,
                                                                TxtRootNotes.TextChanged
    bDocumentModified = True
    BtnRootValid.BackColor = cModified
  End Sub

  Private Sub BtnExHTML_Click(sender As Object, e As EventArgs) Handles BtnExHTML.Click
    FrmHtml.BtnGap.Visible = False
    FrmHtml.MnuHtml.Visible = True
    Dim strHtml As String = TxtExDescription.Text.Replace("/images", "images")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    strHtml = strHtml.Replace(vbCrLf, "<br>" & vbCrLf)
    strHtml = strHtml.Replace("<br><br>", "<br>")
    FrmHtml.TxtEditor.Text = strHtml
    FrmHtml.ShowDialog()
    strHtml = FrmHtml.TxtEditor.Text.Replace("images", "/images")
    strHtml = strHtml.Replace("<br><br>", "<br>")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    TxtExDescription.Text = strHtml
    TreLesson.Focus()

  End Sub

  ''' <summary>
  ''' Writes the panel into the exercise at iCurrentEx and renames tnCurrentNode, both taken from
  ''' the last tree click. The id, order and sets are left as they are.
  ''' </summary>
  Private Sub BtnExOK_Click(sender As Object, e As EventArgs) Handles BtnExOK.Click

    Dim theEx As exercise = roLesson.exercises(iCurrentEx)
    theEx.title = TxtExTitle.Text
    theEx.description = TxtExDescription.Text
    theEx.timelimit = NumExDuration.Value.ToString
    theEx.bookmark = NumExBkStart.Value.ToString
    theEx.voiceinsert = CmbExVoiceInsert.SelectedIndex.ToString
    theEx.startplayerstate = CmbExStateBegin.SelectedIndex.ToString
    theEx.stopplayerstate = CmbExStateEnd.SelectedIndex.ToString
    theEx.updated_at = Now.ToString(csTimeLong)
    theEx.endbookmark = NumExBkEnd.Value.ToString
    theEx.disablesubtitles = CmbExSubtitles.SelectedIndex.ToString
    roLesson.exercises(iCurrentEx) = theEx
    tnCurrentNode.Text = TxtExTitle.Text
    TreLesson.Focus()
    bDocumentModified = False
    BtnExOK.BackColor = cGrayLight

  End Sub

  ''' <summary>
  ''' The value is in seconds, shown again as minutes and seconds. For example, 90 gives a TimeSpan
  ''' of 1 minute 30 seconds. 0 means no limit and 1 takes the singular label. Convert.ToInt32
  ''' rounds a fractional value.
  ''' </summary>
  Private Sub NumExDuration_ValueChanged(sender As Object, e As EventArgs) Handles NumExDuration.ValueChanged
    Dim ts As New TimeSpan(0, 0, 0, Convert.ToInt32(NumExDuration.Value), 0)
    Select Case NumExDuration.Value
      Case 0
        LblExSeconds.Text = _resourceManager.GetString("lblExSecondsNoLimit")
      Case 1
        LblExSeconds.Text = _resourceManager.GetString("lblExSeconde") & " [ Min:Sec = " & ts.ToString(csTimeShort) & " ]"
      Case Else
        LblExSeconds.Text = _resourceManager.GetString("lblExSecondes") & " [ Min:Sec = " & ts.ToString(csTimeShort) & " ]"
    End Select
    bDocumentModified = True
    BtnExOK.BackColor = cModified
  End Sub

  Private Sub TxtExTitle_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtExTitle.KeyPress
    If e.KeyChar = ControlChars.Cr Then
      e.Handled = True
      BtnExOK_Click(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Shared dirty-marker for every exercise panel control. It also fires while UpdatePanelExercise
  ''' fills the panel, which is why that method resets the flag afterwards.
  ''' </summary>
  Private Sub ValEx_SelectedValueChanged(sender As Object, e As EventArgs) Handles CmbExVoiceInsert.SelectedValueChanged,
                                                                                   CmbExSubtitles.SelectedValueChanged,
                                                                                   CmbExStateBegin.SelectedValueChanged,
                                                                                   CmbExStateEnd.SelectedValueChanged,
                                                                                   NumExBkStart.ValueChanged,
                                                                                   NumExBkEnd.ValueChanged,
                                                                                   TxtExTitle.TextChanged,
                                                                                   TxtExDescription.TextChanged
    bDocumentModified = True
    BtnExOK.BackColor = cModified
  End Sub

  ''' <summary>
  ''' Uses the same text round-trip through FrmHtml as BtnRootHTML_Click, with the menu shown and
  ''' the gap button hidden.
  ''' </summary>
  Private Sub BtnActDescHTML_Click(sender As Object, e As EventArgs) Handles BtnActDescHTML.Click
    FrmHtml.BtnGap.Visible = False
    FrmHtml.MnuHtml.Visible = True
    Dim strHtml As String = TxtActDescription.Text.Replace("/images", "images")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    strHtml = strHtml.Replace(vbCrLf, "<br>" & vbCrLf)
    strHtml = strHtml.Replace("<br><br>", "<br>")
    FrmHtml.TxtEditor.Text = strHtml
    FrmHtml.ShowDialog()
    strHtml = FrmHtml.TxtEditor.Text.Replace("images", "/images")
    strHtml = strHtml.Replace("<br><br>", "<br>")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    TxtActDescription.Text = strHtml
    TreLesson.Focus()

  End Sub

  ''' <summary>
  ''' Reads the set, changes its description, then writes the description into the set and the set
  ''' back into the exercise's list at iCurrentAc.
  ''' </summary>
  Private Sub BtnActDescriptionOK_Click(sender As Object, e As EventArgs) Handles BtnActDescriptionOK.Click
    Dim theSet As mffset = roLesson.exercises(iCurrentEx).sets(iCurrentAc)
    Dim theDescription As description = theSet.description
    theDescription.DescriptionText = TxtActDescription.Text
    theSet.description = theDescription
    roLesson.exercises(iCurrentEx).sets(iCurrentAc) = theSet
    bDocumentModified = False
    BtnActDescriptionOK.BackColor = cGrayLight

  End Sub

  Private Sub TxtActDescription_TextChanged(sender As Object, e As EventArgs) Handles TxtActDescription.TextChanged
    bDocumentModified = True
    BtnActDescriptionOK.BackColor = cModified
  End Sub

  Private Sub BtnActTextAreaOK_Click(sender As Object, e As EventArgs) Handles BtnActTextAreaOK.Click
    Dim theSet As mffset = roLesson.exercises(iCurrentEx).sets(iCurrentAc)
    Dim theTextArea As textarea = theSet.textarea
    ' The word limit is stored as the text of the NumericUpDown value.
    theTextArea.wordLimit = NumActTextArea.Value.ToString
    theSet.textarea = theTextArea
    roLesson.exercises(iCurrentEx).sets(iCurrentAc) = theSet
    bDocumentModified = False
    BtnActTextAreaOK.BackColor = cGrayLight
  End Sub

  Private Sub NumActTextArea_ValueChanged(sender As Object, e As EventArgs) Handles NumActTextArea.ValueChanged
    bDocumentModified = True
    BtnActTextAreaOK.BackColor = cModified
  End Sub

  ''' <summary>
  ''' Uses the same text round-trip as the other HTML buttons, but with the gap button shown and the
  ''' menu hidden. ScanGapsInText runs after the editor holds the converted text and before the
  ''' dialog opens.
  ''' </summary>
  Private Sub BtnGapfillHtml_Click(sender As Object, e As EventArgs) Handles BtnGapfillHtml.Click
    FrmHtml.BtnGap.Visible = True
    FrmHtml.MnuHtml.Visible = False
    Dim strHtml As String = TxtActGapfill.Text.Replace("/images", "images")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    strHtml = strHtml.Replace(vbCrLf, "<br>" & vbCrLf)
    strHtml = strHtml.Replace("<br><br>", "<br>")
    FrmHtml.TxtEditor.Text = strHtml
    ScanGapsInText()
    FrmHtml.ShowDialog()
    strHtml = FrmHtml.TxtEditor.Text.Replace("images", "/images")
    strHtml = strHtml.Replace("<br><br>", "<br>")
    strHtml = strHtml.Replace(vbCrLf & vbCrLf, vbCrLf)
    TxtActGapfill.Text = strHtml
    TreLesson.Focus()

  End Sub

  ''' <summary>
  ''' Replaces the whole gapfill text with the chosen file's contents; cancelling leaves it
  ''' unchanged. The third StreamReader argument lets a byte order mark override Encoding.Default.
  ''' Nothing reaches roLesson until BtnActGapfillOK_Click.
  ''' </summary>
  Private Sub BtnGapfillImport_Click(sender As Object, e As EventArgs) Handles BtnGapfillImport.Click

    Dim dlg As New OpenFileDialog
    With dlg
      .CheckFileExists = True
      .CheckPathExists = True
      .FileName = ""
      .FilterIndex = 1
      .Filter = Localize("dlgText1", "Text files (*.txt)|*.txt|All files (*.*)|*.*")
      .Multiselect = False
      .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
      .RestoreDirectory = False

      If .ShowDialog() = DialogResult.OK Then
        Using s As New StreamReader(.FileName, Encoding.Default, True)
          TxtActGapfill.Text = s.ReadToEnd
        End Using
      End If

    End With

  End Sub

  ''' <summary>
  ''' Commits both the gap text and the case rule. An Indeterminate checkbox leaves enforcecase
  ''' unchanged.
  ''' </summary>
  Private Sub BtnActGapfillOK_Click(sender As Object, e As EventArgs) Handles BtnActGapfillOK.Click
    Dim theSet As mffset = roLesson.exercises(iCurrentEx).sets(iCurrentAc)
    Dim theGapFill As gapfill = theSet.gapfill
    theGapFill.gaptext = TxtActGapfill.Text
    theSet.gapfill = theGapFill
    Select Case ChkCase.CheckState
      Case CheckState.Unchecked
        theSet.enforcecase = "0"
      Case CheckState.Checked
        theSet.enforcecase = "1"
    End Select

    roLesson.exercises(iCurrentEx).sets(iCurrentAc) = theSet
    bDocumentModified = False
    BtnActGapfillOK.BackColor = cGrayLight

  End Sub

End Class
