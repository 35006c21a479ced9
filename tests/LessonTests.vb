''' <summary>Jobs 16, 17 and 18: the lesson tree and its panels, the question dialog, the HTML
''' editor, and the panels' buttons and context menu.</summary>
Public Class LessonTests

    ''' <summary>A click on a node of the lesson tree: it is selected and NodeMouseClick raised.</summary>
    Friend Shared Sub ClickNode(f As FrmMain, tnNode As TreeNode)
        ' Selecting the node first is all that separates this from RightClickNode; the tests rely
        ' on the event that follows to show a node's panel and to choose the node its menu acts
        ' on.
        f.TreLesson.SelectedNode = tnNode
        RightClickNode(f, tnNode)
    End Sub

    ''' <summary>A right click on a node, which opens its menu: NodeMouseClick raised, the selection left as it was.</summary>
    Private Shared Sub RightClickNode(f As FrmMain, tnNode As TreeNode)
        ' OnNodeMouseClick is TreeView's protected method that raises NodeMouseClick, reached by
        ' name through Ui.Invoke; the event carries one click at point 0,0.
        Ui.Invoke(f.TreLesson, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tnNode, MouseButtons.Right, 1, 0, 0))
    End Sub

    ''' <summary>A new project showing a new lesson, with iExercises exercises added from the root's menu.</summary>
    Private Shared Function NewLesson(iExercises As Integer) As FrmMain
        ' MnuFileNew starts an empty project and MnuContentExercise shows the lesson tree; each
        ' exercise comes from the root's menu after a click on the root, Nodes(0), and
        ' NewLesson(2) gives Exercise 1 and Exercise 2.
        Dim f As FrmMain = Ui.Main
        f.MnuFileNew.PerformClick()
        f.MnuContentExercise.PerformClick()
        For i As Integer = 1 To iExercises
            ClickNode(f, f.TreLesson.Nodes(0))
            f.PopRootExerciseAdd.PerformClick()
        Next
        Return f
    End Function

    ''' <summary>Adds activities to an exercise from its node's menu, one menu item each.</summary>
    Friend Shared Sub AddActivities(f As FrmMain, tnExercise As TreeNode, ParamArray aMenus As ToolStripMenuItem())
        ' The exercise is clicked again before each item, so every item acts on tnExercise
        ' whatever the previous add left selected; the sets take the order of aMenus.
        For Each mnuAdd As ToolStripMenuItem In aMenus
            ClickNode(f, tnExercise)
            mnuAdd.PerformClick()
        Next
    End Sub

    Friend Shared Function Lesson(f As FrmMain) As FrmMain.exerciseobject
        ' Ui.Field reads FrmMain's roLesson by name, so the tests check the lesson data as well as
        ' the tree.
        Return Ui.Field(f, "roLesson")
    End Function

    ''' <summary>
    ''' Set by AnswerQuestion's handler when the dialog opens, so after a click they tell which
    ''' boxes the last question dialog showed, until the next one.
    ''' </summary>
    Private Shared bAnswerBoxShown, bCorrectBoxShown As Boolean

    ''' <summary>Answers the question dialog with its texts (or its check box for a choice) and OK.</summary>
    Friend Shared Sub AnswerQuestion(sQuestion As String, Optional sAnswer As String = Nothing, Optional bCorrect As Boolean = False)
        ' The handler is handed to Ui.Answer before the button that opens the dialog is clicked.
        ' ChkCorrect is always set, so a call without bCorrect unchecks it; TxtAnswer is left
        ' untouched when sAnswer is Nothing, as for a choice.
        Ui.Answer(Sub(d As Form)
                      Dim fq As FrmQuestion = CType(d, FrmQuestion)
                      bAnswerBoxShown = fq.TxtAnswer.Visible
                      bCorrectBoxShown = fq.ChkCorrect.Visible
                      fq.TxtQuestion.Text = sQuestion
                      If sAnswer IsNot Nothing Then fq.TxtAnswer.Text = sAnswer
                      fq.ChkCorrect.Checked = bCorrect
                      fq.BtnValidate.PerformClick()
                  End Sub)
    End Sub

    ''' <summary>
    ''' Reads one grid column as strings, row by row, so edits and moves can be checked on screen as
    ''' well as in the set.
    ''' </summary>
    Private Shared Function Column(grd As DataGridView, iColumn As Integer) As String()
        Return grd.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(iColumn).Value)).ToArray()
    End Function

    <Fact>
    Public Sub TheLessonRootTakesItsNameDescriptionAndNotes()
        Ui.Run(
            Sub()
                Dim f As FrmMain = NewLesson(0)
                Assert.True(f.PnlRoot.Visible)
                f.TxtRootDescription.Text = "About verbs"
                f.TxtRootNotes.Text = "For level 2"
                f.TxtRootName.Text = "Verbs"
                ' ChrW(13) is Enter; the asserts below expect this one key press to store the
                ' description and notes typed before it as well as the name.
                Ui.Invoke(f, "TxtRootName_KeyPress", f.TxtRootName, New KeyPressEventArgs(ChrW(13)))
                Assert.Equal("Verbs", f.TreLesson.Nodes(0).Text)
                Assert.Equal("About verbs", Lesson(f).description)
                Assert.Equal("For level 2", Lesson(f).notes)
                ' The project's short name is the lesson name with .smp added: Verbs gives
                ' Verbs.smp.
                Assert.Equal("Verbs.smp", f.sProjectShortName)
                ' Only the yyyy-MM-dd HH:mm:ss shape of the stamp is checked, so the test does not
                ' depend on when it runs.
                Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", Lesson(f).updated_at)
                Assert.Equal(f.cGrayLight, f.BtnRootValid.BackColor)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExercisesAreAddedDuplicatedMovedAndDeletedWithTheirOptions()
        Ui.Run(
            Sub()
                Dim f As FrmMain = NewLesson(2)
                Dim tnRoot As TreeNode = f.TreLesson.Nodes(0)
                Assert.Equal({"Exercise 1", "Exercise 2"}, Lesson(f).exercises.Select(Function(x) x.title).ToArray())
                ClickNode(f, tnRoot.Nodes(0))
                Assert.True(f.PanExercise.Visible)
                f.TxtExTitle.Text = "Listen"
                f.NumExDuration.Value = 75
                ' 75 seconds are 1 minute and 15 seconds, hence 01:15 in the label.
                Assert.Equal("seconds [ Min:Sec = 01:15 ]", f.LblExSeconds.Text)
                f.CmbExVoiceInsert.SelectedIndex = 1
                f.CmbExSubtitles.SelectedIndex = 2
                f.NumExBkStart.Value = 1
                f.NumExBkEnd.Value = 2
                f.CmbExStateBegin.SelectedIndex = 1
                f.CmbExStateEnd.SelectedIndex = 3
                f.BtnExOK.PerformClick()
                Dim oListen As FrmMain.exercise = Lesson(f).exercises(0)
                ' Every option is stored as text, numbers as typed and each combo box as its
                ' index: SelectedIndex 2 on CmbExSubtitles gives disablesubtitles "2", and 3 on
                ' CmbExStateEnd gives stopplayerstate "3".
                Assert.Equal({"Listen", "75", "1", "2", "1", "2", "1", "3"}, {oListen.title, oListen.timelimit, oListen.voiceinsert, oListen.disablesubtitles, oListen.bookmark, oListen.endbookmark, oListen.startplayerstate, oListen.stopplayerstate})
                Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", oListen.updated_at)
                Assert.Equal("Listen", tnRoot.Nodes(0).Text)

                ' No click is needed: the node last clicked is still Listen, which gets a
                ' questions set and then a gapfill, as its Nodes(0) and Nodes(1).
                f.PopExAddQuestion.PerformClick()
                AddActivities(f, tnRoot.Nodes(0), f.PopExAddGapfill)
                ClickNode(f, tnRoot.Nodes(0).Nodes(1))
                f.ChkCase.Checked = True
                f.BtnActGapfillOK.PerformClick()
                ClickNode(f, tnRoot.Nodes(0))
                ' Duplicate appends the copy after the last exercise, third in the list and the
                ' tree, with " (Copy)" after the title and its sets copied with their enforcecase:
                ' empty for the questions, "1" for the gapfill.
                f.PopExDuplicate.PerformClick()
                Assert.Equal(3, Lesson(f).exercises.Count)
                Assert.Equal("Listen (Copy)", f.TreLesson.Nodes(0).Nodes(2).Text)
                Assert.Equal({"questions|", "gapfill|1"}, Lesson(f).exercises(2).sets.Select(Function(x) x.type & "|" & x.enforcecase).ToArray())

                ClickNode(f, f.TreLesson.Nodes(0).Nodes(2))
                ' Up on the copy, at index 2, passes it over Exercise 2; Down on Listen, at index
                ' 0, then passes it under the copy, giving Listen (Copy), Listen, Exercise 2.
                f.BtnNodeUp.PerformClick()
                Assert.Equal({"Listen", "Listen (Copy)", "Exercise 2"}, Lesson(f).exercises.Select(Function(x) x.title).ToArray())
                Assert.Equal({"Listen", "Listen (Copy)", "Exercise 2"}, f.TreLesson.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ClickNode(f, f.TreLesson.Nodes(0).Nodes(0))
                f.BtnNodeDown.PerformClick()
                Assert.Equal({"Listen (Copy)", "Listen", "Exercise 2"}, Lesson(f).exercises.Select(Function(x) x.title).ToArray())
                ' Up after a right-click on another node than the selected one moves the clicked node.
                RightClickNode(f, f.TreLesson.Nodes(0).Nodes(2))
                f.BtnNodeUp.PerformClick()
                ' Exercise 2 goes from index 2 to 1, past Listen, while Listen (Copy) stays first.
                Assert.Equal({"Listen (Copy)", "Exercise 2", "Listen"}, Lesson(f).exercises.Select(Function(x) x.title).ToArray())
                Assert.Equal({"Listen (Copy)", "Exercise 2", "Listen"}, f.TreLesson.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                ' Each moved exercise takes its position as id and order, and its sets follow it.
                Assert.Equal({"0|0|00", "1|1|", "2|2|22"}, Lesson(f).exercises.Select(Function(x) x.id & "|" & x.order & "|" & String.Concat(x.sets.Select(Function(s) s.exercise_id))).ToArray())

                RightClickNode(f, f.TreLesson.Nodes(0).Nodes(0))
                ' Listen (Copy) is deleted from its own menu and the exercises after it are
                ' renumbered, so Exercise 2 takes id 0.
                f.PopExDelete.PerformClick()
                Assert.Equal({"Exercise 2", "Listen"}, Lesson(f).exercises.Select(Function(x) x.title).ToArray())
                Assert.Equal(2, f.TreLesson.Nodes(0).Nodes.Count)
                Assert.Equal("0", CStr(Lesson(f).exercises(0).id))

                ' A lesson file may hold an exercise without sets and a questions set without its list.
                Dim sOld As String = Path.Combine(TestMedia.Folder, "old.json")
                ' W has an empty sets list, X a questions set whose list is null and Y null sets;
                ' the final assert, with only X and Y left, needs the import to replace the
                ' lesson.
                File.WriteAllText(sOld, "{""name"":""Old"",""description"":"""",""copyright"":"""",""exercises"":[{""title"":""W"",""description"":"""",""sets"":[]}," &
                                  "{""title"":""X"",""description"":"""",""sets"":[{""type"":""questions"",""questions"":null}]},{""title"":""Y"",""description"":"""",""sets"":null}]}")
                Ui.Answer(sOld)
                ' Ui.Answer above gives the file dialog the path of old.json; the handler is
                ' called by name with no sender.
                Ui.Invoke(f, "MnuFileImportRENTELIO_Click", Nothing, EventArgs.Empty)
                ' X moves down past Y and back up, both without a usable sets list, before W is
                ' deleted: W, Y, X, then W, X, Y, then X, Y.
                ClickNode(f, f.TreLesson.Nodes(0).Nodes(1))
                f.BtnNodeDown.PerformClick()
                ClickNode(f, f.TreLesson.Nodes(0).Nodes(2))
                f.BtnNodeUp.PerformClick()
                RightClickNode(f, f.TreLesson.Nodes(0).Nodes(0))
                f.PopExDelete.PerformClick()
                Assert.Equal({"X", "Y"}, Lesson(f).exercises.Select(Function(x) x.title).ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSixActivityTypesAreAddedShownEditedAndValidated()
        Ui.Run(
            Sub()
                Dim f As FrmMain = NewLesson(1)
                Dim tnExercise As TreeNode = f.TreLesson.Nodes(0).Nodes(0)
                ' One activity of each type, in this order, so the exercise's Nodes(0) to Nodes(5)
                ' and aSets(0) to aSets(5) match the types asserted next.
                AddActivities(f, tnExercise, f.PopExAddDescription, f.PopExAddTextArea, f.PopExAddGapfill, f.PopExAddQuestion, f.PopExAddMatches, f.PopExAddChoices)
                Dim aSets As List(Of FrmMain.mffset) = Lesson(f).exercises(0).sets
                Assert.Equal({"description", "textarea", "gapfill", "questions", "matches", "choices"}, aSets.Select(Function(x) x.type).ToArray())

                ClickNode(f, tnExercise.Nodes(0))
                ' Clicking an activity node selects its tab: 0 for the description, 1 for the text
                ' area, 3 for the questions.
                Assert.Equal(0, f.TabActivities.SelectedIndex)
                f.TxtActDescription.Text = "Listen and answer."
                f.BtnActDescriptionOK.PerformClick()
                ClickNode(f, tnExercise.Nodes(1))
                Assert.Equal(1, f.TabActivities.SelectedIndex)
                f.NumActTextArea.Value = 250
                f.BtnActTextAreaOK.PerformClick()
                ClickNode(f, tnExercise.Nodes(2))
                f.TxtActGapfill.Text = "The <gap>cat</gap> sat."
                f.ChkCase.Checked = True
                f.BtnActGapfillOK.PerformClick()
                ' The word limit and the case flag are stored as text: "250", and "1" for a
                ' checked ChkCase.
                Assert.Equal({"Listen and answer.", "250", "The <gap>cat</gap> sat.", "1"}, {aSets(0).description.DescriptionText, aSets(1).textarea.wordLimit, aSets(2).gapfill.gaptext, aSets(2).enforcecase})

                ClickNode(f, tnExercise.Nodes(3))
                Assert.Equal(3, f.TabActivities.SelectedIndex)
                AnswerQuestion("Who?", "Tom")
                f.BtnActQuestionAdd.PerformClick()
                ' One FrmQuestion default form serves questions and matches, captioned Questions &
                ' Answers here and Matching Pairs below.
                Assert.Equal("Questions & Answers", Study_RENTELIO_Editor.My.MyProject.Forms.FrmQuestion.Text)
                ' For a question the dialog shows the answer box and hides the correct check box;
                ' for a choice it is the other way round.
                Assert.True(bAnswerBoxShown And Not bCorrectBoxShown)
                AnswerQuestion("Where?", "Home")
                f.BtnActQuestionAdd.PerformClick()
                AnswerQuestion("When?", "Now")
                f.BtnActQuestionAdd.PerformClick()
                ' Row 0 is made current so Edit replaces Who? and Tom with Who is it? and Tom
                ' Sawyer.
                f.GrdActQuestions.CurrentCell = f.GrdActQuestions.Rows(0).Cells(0)
                AnswerQuestion("Who is it?", "Tom Sawyer")
                f.BtnActQuestionEdit.PerformClick()
                f.BtnActQuestionMoveDown.PerformClick()
                Assert.Equal({"Where?", "Who is it?", "When?"}, Column(f.GrdActQuestions, 0))
                ' MoveUp puts Who is it? first again, which needs the current row to have followed
                ' it down to row 1; row 2, When?, is then removed by Clear once its message box is
                ' answered Yes.
                f.BtnActQuestionMoveUp.PerformClick()
                f.GrdActQuestions.CurrentCell = f.GrdActQuestions.Rows(2).Cells(0)
                Ui.Answer("Yes")
                f.BtnActQuestionClear.PerformClick()
                f.BtnActQuestionOK.PerformClick()
                ' After OK the set holds the two remaining questions in grid order, as question
                ' and answer pairs.
                Assert.Equal({"Who is it?|Tom Sawyer", "Where?|Home"}, aSets(3).questions.Select(Function(q) q.QuestionText & "|" & q.answer).ToArray())

                ClickNode(f, tnExercise.Nodes(4))
                AnswerQuestion("dog", "chien")
                f.BtnActMatchAdd.PerformClick()
                Assert.Equal("Matching Pairs", Study_RENTELIO_Editor.My.MyProject.Forms.FrmQuestion.Text)
                AnswerQuestion("cat", "chat")
                f.BtnActMatchAdd.PerformClick()
                f.GrdActMatches.CurrentCell = f.GrdActMatches.Rows(1).Cells(0)
                AnswerQuestion("cat", "le chat")
                f.BtnActMatchEdit.PerformClick()
                f.BtnActMatchesOK.PerformClick()
                ' bird is added after BtnActMatchesOK and is still expected in the set without a
                ' second OK.
                AnswerQuestion("bird", "oiseau")
                f.BtnActMatchAdd.PerformClick()
                Assert.Equal({"dog|chien", "cat|le chat", "bird|oiseau"}, aSets(4).matches.Select(Function(m) m.match1 & "|" & m.match2).ToArray())

                ClickNode(f, tnExercise.Nodes(5))
                ' Paris is marked correct and Lyon not; after OK, a double click on Lyon, column 0
                ' row 1, is expected to give it value 1 and show the OK button as modified until
                ' it is pressed.
                AnswerQuestion("Paris", bCorrect:=True)
                f.BtnActChoiceAdd.PerformClick()
                Assert.True(bCorrectBoxShown And Not bAnswerBoxShown)
                AnswerQuestion("Lyon")
                f.BtnActChoiceAdd.PerformClick()
                f.BtnActChoicesOK.PerformClick()
                f.GrdActChoices.CurrentCell = f.GrdActChoices.Rows(1).Cells(0)
                Ui.Invoke(f, "GrdActChoices_CellDoubleClick", f.GrdActChoices, New DataGridViewCellEventArgs(0, 1))
                Assert.Equal(f.cModified, f.BtnActChoicesOK.BackColor)
                f.BtnActChoicesOK.PerformClick()
                Assert.Equal({"Paris|1", "Lyon|1"}, aSets(5).choices.Select(Function(c) c.question & "|" & c.value).ToArray())

                ' The questions grid, shown again from its node, holds only the two rows kept
                ' after Clear and OK.
                ClickNode(f, tnExercise.Nodes(3))
                Assert.Equal({"Who is it?", "Where?"}, Column(f.GrdActQuestions, 0))
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivitiesAreMovedAndDeleted()
        Ui.Run(
            Sub()
                Dim f As FrmMain = NewLesson(2)
                Dim tnExercise As TreeNode = f.TreLesson.Nodes(0).Nodes(0)
                ' From description, gapfill, questions: Down on the description gives gapfill,
                ' description, questions; Up on questions at index 2 then gives gapfill,
                ' questions, description.
                AddActivities(f, tnExercise, f.PopExAddDescription, f.PopExAddGapfill, f.PopExAddQuestion)
                ClickNode(f, tnExercise.Nodes(0))
                f.BtnNodeDown.PerformClick()
                ClickNode(f, tnExercise.Nodes(2))
                f.BtnNodeUp.PerformClick()
                Assert.Equal({"gapfill", "questions", "description"}, Lesson(f).exercises(0).sets.Select(Function(x) x.type).ToArray())
                ' Node texts are compared without a " field" suffix, which an activity's label may
                ' carry.
                Assert.Equal({"Gapfill", "Questions & Answers", "Description"}, tnExercise.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text.Replace(" field", "")).ToArray())
                ' Deleting the gapfill renumbers the two sets left: id and order become 0 and 1.
                RightClickNode(f, tnExercise.Nodes(0))
                f.PopActivityDelete.PerformClick()
                Assert.Equal({"questions", "description"}, Lesson(f).exercises(0).sets.Select(Function(x) x.type).ToArray())
                Assert.Equal({"0|0", "1|1"}, Lesson(f).exercises(0).sets.Select(Function(x) x.id & "|" & x.order).ToArray())
                Assert.Equal(2, tnExercise.Nodes.Count)

                ' Exercise 2, with no sets, moves above the first; a gapfill added to it and
                ' deleted leaves it empty, while the other exercise keeps its questions and
                ' description.
                ClickNode(f, f.TreLesson.Nodes(0).Nodes(1))
                f.BtnNodeUp.PerformClick()
                AddActivities(f, f.TreLesson.Nodes(0).Nodes(0), f.PopExAddGapfill)
                RightClickNode(f, f.TreLesson.Nodes(0).Nodes(0).Nodes(0))
                f.PopActivityDelete.PerformClick()
                Assert.Empty(Lesson(f).exercises(0).sets)
                Assert.Equal({"questions", "description"}, Lesson(f).exercises(1).sets.Select(Function(x) x.type).ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub TheHtmlEditorWritesItsTagsAndInsertsAPicture()
        ' TestMedia.Png gives the path of map.png, answered below to the picture button's file
        ' dialog.
        Dim sPicture As String = TestMedia.Png("map.png", 16, 16)
        Ui.Run(
            Sub()
                Dim f As FrmMain = NewLesson(0)
                ' Eight distinct words, each formatted in turn except eta, which shows that only
                ' selected words get tags.
                f.TxtRootDescription.Text = "alpha beta gamma delta epsilon zeta eta theta"
                Ui.Answer(Sub(d As Form)
                              Dim fh As FrmHtml = CType(d, FrmHtml)
                              ' Apply selects a word's first occurrence, so it suits only words
                              ' not found earlier in the text: IndexOf("eta") would hit the eta
                              ' inside beta.
                              Dim Apply = Sub(sWord As String, act As Action)
                                              fh.TxtEditor.Select(fh.TxtEditor.Text.IndexOf(sWord), sWord.Length)
                                              act()
                                          End Sub
                              Apply("zeta", Sub() fh.BtnCenter.PerformClick())
                              Apply("alpha", Sub() fh.mnuCharBold.PerformClick())
                              Apply("beta", Sub() fh.BtnItalics.PerformClick())
                              Apply("gamma", Sub() fh.MnuTitle2.PerformClick())
                              Apply("delta", Sub() fh.MnuLabelDanger.PerformClick())
                              Apply("epsilon", Sub() fh.MnuHighlight3.PerformClick())
                              ' The colour dialog opened by BtnFontColor is answered OK, expected
                              ' to give color:Black.
                              Ui.Answer("OK")
                              Apply("theta", Sub() fh.BtnFontColor.PerformClick())
                              fh.MnuTableBlue.PerformClick()
                              ' The caret goes to the end of the text, with nothing selected,
                              ' before the picture is inserted.
                              fh.TxtEditor.Select(fh.TxtEditor.TextLength, 0)
                              Ui.Answer(sPicture)
                              fh.BtnPicture.PerformClick()
                              fh.BtnOK.PerformClick()
                          End Sub)
                ' The handler given to Ui.Answer runs on the FrmHtml this button opens; its OK is
                ' expected to write the HTML back to TxtRootDescription.
                f.BtnRootHTML.PerformClick()
                Dim sHtml As String = f.TxtRootDescription.Text
                ' Each word carries its own tag in text order, and eta stays plain between zeta's
                ' paragraph and theta's colour span.
                Assert.Contains("<b>alpha</b> <i>beta</i> <h2>gamma</h2> <span class=""label label-danger"">delta</span> <span class=""highlight-3"">epsilon</span> <p align='center'>zeta</p> eta <span style=""color:Black;"">theta</span>", sHtml)
                Assert.Contains("<table class=""table-blue"" border=1 width=90%>", sHtml)
                ' The picture is copied to the images folder under sMyRentelioFolder and
                ' referenced from /images at full width.
                Assert.Contains("<img src=""/images/map.png"" width=100%>", sHtml)
                Assert.True(File.Exists(Path.Combine(f.sMyRentelioFolder, "images", "map.png")))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheGapfillEditorColoursItsGapsAndCreatesAndRemovesThem()
        Ui.Run(
            Sub()
                Dim f As FrmMain = NewLesson(1)
                ClickNode(f, f.TreLesson.Nodes(0).Nodes(0))
                f.PopExAddGapfill.PerformClick()
                ClickNode(f, f.TreLesson.Nodes(0).Nodes(0).Nodes(0))
                ' cat starts inside a gap, and the trailing img tag is expected to come through
                ' the gap edits unchanged.
                f.TxtActGapfill.Text = "The <gap>cat</gap> sat on the mat. <img src=""/images/map.png"">"
                ' Starting True, the flag can only turn False if the dialog's handler ran and
                ' found BtnGap disabled.
                Dim bGapButtonOnGap As Boolean = True
                Ui.Answer(Sub(d As Form)
                              Dim fh As FrmHtml = CType(d, FrmHtml)
                              ' Mono raises SelectionChanged while a selection is still being set: the
                              ' handler is called once more on the whole selection, as a mouse selection ends.
                              Dim SelectText = Sub(sText As String)
                                                   fh.TxtEditor.Select(fh.TxtEditor.Text.IndexOf(sText), sText.Length)
                                                   Ui.Invoke(fh, "TxtEditor_SelectionChanged", fh.TxtEditor, EventArgs.Empty)
                                               End Sub
                              ' IndexOf finds the cat inside the gap, where the gap button is
                              ' expected to be disabled; the whole gap selected with its tags then
                              ' loses them, and mat gets a new gap.
                              SelectText("cat")
                              bGapButtonOnGap = fh.BtnGap.Enabled
                              SelectText("<gap>cat</gap>")
                              fh.BtnGap.PerformClick()
                              SelectText("mat")
                              fh.BtnGap.PerformClick()
                              fh.BtnOK.PerformClick()
                          End Sub)
                f.BtnGapfillHtml.PerformClick()
                Assert.False(bGapButtonOnGap)
                Assert.Equal("The cat sat on the <gap>mat</gap>. <img src=""/images/map.png"">", f.TxtActGapfill.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EachPanelIsShownCollapsedAndHiddenFromItsMenu()
        Ui.Run(
            Sub()
                Dim f As FrmMain = Ui.Main
                ' A track is opened and the three content menus show the instructions, TTS and
                ' bookmarks panels, so each panel in the loop starts visible.
                MediaTests.OpenTrack(f, f.MnuContentFileAudio, TestMedia.Wav("panels.wav", 5))
                f.MnuContentInstructions.PerformClick()
                f.MnuContentFileTTS.PerformClick()
                f.MnuContentBookmarks.PerformClick()
                ' Each triple is a header button, its panel and the panel's right-hand part: a
                ' click on the header collapses the panel to 32 pixels and hides the right-hand
                ' part, and Hide in the header's menu hides the panel.
                For Each aPanel In {({f.BtnPanelInstructions, f.PnlInstructions, f.PnlInstructionsR}), ({f.BtnPanelTTS, f.PnlTTS, f.PnlTTSR}), ({f.BtnPanelMedia, f.PnlMedia, f.PnlMediaR})}
                    Dim btnPanel As Button = aPanel(0), pnlPanel As Panel = aPanel(1), pnlRight As Panel = aPanel(2)
                    Assert.True(pnlPanel.Visible And pnlRight.Visible)
                    btnPanel.PerformClick()
                    Assert.Equal(32, pnlPanel.Height)
                    Assert.False(pnlRight.Visible)
                    Ui.RightClick(btnPanel)
                    f.popPanelHide.PerformClick()
                    ' PopPanels is closed by hand after each Hide; the next right click opens it
                    ' again.
                    f.PopPanels.Close()
                    Assert.False(pnlPanel.Visible)
                Next
                ' The bookmarks panel is collapsed, then hidden; the content panel shown by
                ' MnuContentExercise is hidden without being collapsed first.
                Assert.True(f.PnlBookmarks.Visible)
                f.BtnPanelBookmarks.PerformClick()
                Ui.RightClick(f.BtnPanelBookmarks)
                f.popPanelHide.PerformClick()
                f.PopPanels.Close()
                Assert.False(f.PnlBookmarks.Visible)
                f.MnuContentExercise.PerformClick()
                Ui.RightClick(f.BtnPanelContent)
                f.popPanelHide.PerformClick()
                f.PopPanels.Close()
                Assert.False(f.PnlContentExercise.Visible)
            End Sub)
    End Sub
End Class
