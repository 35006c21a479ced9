' Edits the lesson's structure from the tree's context menus and the move-down button, keeping the
' roLesson.exercises data and the TreLesson nodes in step. Each handler acts on the exercise or
' activity named by the shared fields tnCurrentNode and iCurrentEx, which must already point at
' the clicked node when it runs. Adding, deleting and moving first rewrite the ids, order values
' and back-links (exercise_id, mffset_id, rentelioSet_id) of the sets and items involved, then
' change the lists. The tree is then patched by adding, removing or moving one node, or, for
' duplication, rebuilt in full by BuildTreeFromContent. Deleting ends by refreshing and showing
' the root or exercise panel.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one new activity set, typed by the clicked menu item's tag, to the exercise at
    ''' iCurrentEx and adds a matching child node under tnCurrentNode, which must be that exercise's
    ''' node.
    ''' </summary>
    Private Sub PopExAddActivity_Click(sender As Object, e As EventArgs) Handles PopExAddDescription.Click, PopExAddTextArea.Click, PopExAddGapfill.Click, PopExAddQuestion.Click, PopExAddMatches.Click, PopExAddChoices.Click
        Dim lacurrentexercise As exercise = roLesson.exercises(iCurrentEx)
        Dim lasets As New List(Of mffset)
        ' The new set's id and order equal the number of sets already present, so an exercise with
        ' three sets gets a set with id 3; an exercise with no set list starts at 0 with a fresh
        ' list.
        Dim lid As Integer = 0
        Dim laset As mffset

        If Not roLesson.exercises(iCurrentEx).sets Is Nothing Then
            ' When a list exists, that same list is extended, so the new set lands at its end.
            lasets = roLesson.exercises(iCurrentEx).sets
            lid = roLesson.exercises(iCurrentEx).sets.Count
        End If

        ' exercise_id links the set back to its exercise by list index.
        laset = New mffset With {
            .id = lid,
            .order = lid,
            .exercise_id = iCurrentEx
            }
        ' Menu tags 1 to 6 follow the tab order. Cases 4 to 6 start with an empty item list.
        Select Case sender.tag
            Case 1
                ' The single child of a description, textarea or gapfill set takes the exercise
                ' index as mffset_id and the set's id as its own id.
                Dim ladescription As New description With {
                    .mffset_id = iCurrentEx,
                    .id = lid,
                    .DescriptionText = ""
                }


                laset.type = "description"
                laset.description = ladescription

            Case 2
                ' A textarea set starts with a word limit of 100, held as a string.
                Dim latextarea As New textarea With {
                            .mffset_id = iCurrentEx,
                            .id = lid,
                            .wordLimit = "100"
                        }
                laset.type = "textarea"
                laset.textarea = latextarea
            Case 3
                Dim lagapfill As New gapfill With {
                            .mffset_id = iCurrentEx,
                            .id = lid,
                            .gaptext = ""
                            }
                laset.type = "gapfill"
                laset.gapfill = lagapfill
            Case 4
                laset.type = "questions"
                laset.questions = New List(Of question)
            Case 5
                laset.type = "matches"
                laset.matches = New List(Of match)
            Case 6
                laset.type = "choices"
                laset.choices = New List(Of choice)

        End Select
        ' The list is assigned back onto the exercise and the exercise back into roLesson, which
        ' matters when the list was newly created above.
        lasets.Add(laset)
        lacurrentexercise.sets = lasets
        roLesson.exercises(iCurrentEx) = lacurrentexercise
        ' Tags 1 to 6 become tab indexes 0 to 5; sender is late bound here. Selecting the tab
        ' shows the editor for the new activity and also supplies the node's caption.
        Dim tagIndex As Integer = sender.tag - 1
        TabActivities.SelectedIndex = tagIndex
        ' The tag packs position as (exercise index + 1) * 1000 plus the set count after adding,
        ' so the fourth set of exercise 2 is tagged 3004. BtnNodeDown reads tag Mod 1000, where 0
        ' marks an exercise node. Image indexes 2 to 7 follow the six activity types.
        Dim newActivitynode As New TreeNode With {
            .Tag = (iCurrentEx + 1) * 1000 + lasets.Count,
            .Text = TabActivities.SelectedTab.Text,
            .ImageIndex = tagIndex + 2,
            .ContextMenuStrip = PopActivity,
            .Name = "Activity" + lid.ToString
        }
        ' The selected image matches the normal one, so the icon does not change when the node is
        ' selected.
        newActivitynode.SelectedImageIndex = newActivitynode.ImageIndex
        ' The node is added through SelectedNode, so tnCurrentNode is selected first; expanding
        ' the parent and focusing the tree then brings the new child into view.
        TreLesson.SelectedNode = tnCurrentNode


        TreLesson.SelectedNode.Nodes.Add(newActivitynode)
        TreLesson.SelectedNode.Expand()
        TreLesson.Focus()

    End Sub

    ''' <summary>
    ''' Removes the exercise at tnCurrentNode. Later exercises are renumbered before removal so that
    ''' afterwards each one's id, order and child links match its new index; deleting exercise 1 of
    ''' 4 turns exercises 2 and 3 into 1 and 2.
    ''' </summary>
    Private Sub popExDelete_Click(sender As Object, e As EventArgs) Handles PopExDelete.Click
        Dim exNo As Integer = tnCurrentNode.Index
        Dim exercises As List(Of exercise) = roLesson.exercises

        For l As Integer = exNo + 1 To exercises.Count - 1
            'redo the ordering
            Dim lexercise As exercise = exercises(l)
            lexercise.id = l - 1
            lexercise.order = l - 1
            'redo the associations
            Dim sets As List(Of mffset) = roLesson.exercises(l).sets
            ' An exercise read from a file may have no sets.
            If sets Is Nothing Then Continue For

            ' The loop bound and sets both read the set list of exercise l.
            For j As Integer = 0 To lexercise.sets.Count - 1

                Dim s As mffset = exercises(l).sets(j)
                ' Each child of the set is pointed at the shifted exercise index, including every
                ' item of a question, match or choice list.
                s.exercise_id = l - 1
                Select Case s.type
                    Case "description"
                        s.description.mffset_id = s.exercise_id
                    Case "textarea"
                        s.textarea.mffset_id = s.exercise_id
                    Case "gapfill"
                        s.gapfill.mffset_id = s.exercise_id
                    Case "questions"
                        Dim questions As List(Of question) = s.questions
                        ' For a list that is Nothing the bound is 0 - 1 = -1, so the loop body
                        ' never runs.
                        For k As Integer = 0 To If(questions Is Nothing, 0, questions.Count) - 1
                            questions(k).mffset_id = s.exercise_id
                        Next
                        s.questions = questions
                    Case "choices"
                        Dim choices As List(Of choice) = s.choices
                        For k As Integer = 0 To If(choices Is Nothing, 0, choices.Count) - 1
                            choices(k).rentelioSet_id = s.exercise_id
                        Next
                        s.choices = choices

                    Case "matches"
                        Dim matches As List(Of match) = s.matches
                        For k As Integer = 0 To If(matches Is Nothing, 0, matches.Count) - 1
                            matches(k).mffset_id = s.exercise_id
                        Next
                        s.matches = matches

                End Select
                ' The set is stored back into its slot and the list back onto the exercise after
                ' its links are rewritten.
                sets(j) = s
            Next
            lexercise.sets = sets
        Next

        ' Removal comes last, because the loop above uses the indexes the later exercises held
        ' before it.
        exercises.RemoveAt(exNo)
        roLesson.exercises = exercises

        ' The root node is kept before the exercise node goes, so it can be reselected afterwards.
        Dim selectNode As TreeNode = tnCurrentNode.Parent
        tnCurrentNode.Remove()

        ' When a root click has been recorded in eRoot, the tree's click handler is replayed with
        ' it against the root node.
        If eRoot IsNot Nothing Then
            TreLesson_NodeMouseClick(TreLesson.Nodes(0), eRoot)
        End If

        TreLesson.SelectedNode = selectNode


        ' The root panel is refreshed and shown, since the deleted exercise can no longer be
        ' displayed.
        UpdatePanelRoot()
        SelectPanelToDisplay(ActiveContentPanel.Root)
    End Sub

    ''' <summary>
    ''' Appends a copy of the exercise at iCurrentEx to the end of the lesson and rebuilds the tree
    ''' from the data.
    ''' </summary>
    Private Sub popExDuplicate_Click(sender As Object, e As EventArgs) Handles PopExDuplicate.Click

        Dim newexercise As exercise
        Dim newsets As New List(Of mffset)

        ' The copy takes the next free index as id and order, e.g. 5 when the lesson holds
        ' exercises 0 to 4.
        Dim newid As Integer = roLesson.exercises.Count
        ' Settings are copied field by field; the title gets a localized copy suffix, created_at
        ' is kept and updated_at is stamped with the current time in the csTimeLong format.
        newexercise = New exercise With {
                .id = newid,
                .order = newid,
                .title = roLesson.exercises(iCurrentEx).title & " " & Localize("popExCopy", "(Copy)"),
                .description = roLesson.exercises(iCurrentEx).description,
                .timelimit = roLesson.exercises(iCurrentEx).timelimit,
                .bookmark = roLesson.exercises(iCurrentEx).bookmark,
                .voiceinsert = roLesson.exercises(iCurrentEx).voiceinsert,
                .startplayerstate = roLesson.exercises(iCurrentEx).startplayerstate,
                .stopplayerstate = roLesson.exercises(iCurrentEx).stopplayerstate,
                .created_at = roLesson.exercises(iCurrentEx).created_at,
                .updated_at = Now.ToString(csTimeLong),
                .endbookmark = roLesson.exercises(iCurrentEx).endbookmark,
                .disablesubtitles = roLesson.exercises(iCurrentEx).disablesubtitles
            }
        Dim newSet As mffset
        ' If the source exercise has no set list, no sets are assigned to the copy.
        If Not roLesson.exercises(iCurrentEx).sets Is Nothing Then
            For j As Integer = 0 To roLesson.exercises(iCurrentEx).sets.Count - 1

                newSet = roLesson.exercises(iCurrentEx).sets(j)
                ' Each set is rebuilt as a new object with source position j as id and order and
                ' the copy's index as exercise_id, so editing the copy leaves the original's set
                ' objects alone.
                Dim addset As New mffset With {
                    .id = j,
                    .exercise_id = newid,
                    .type = newSet.type,
                    .enforcecase = newSet.enforcecase,
                    .order = j
                }
                Select Case newSet.type
                    Case "description"
                        ' Here the child's id is the copy's exercise index and its mffset_id the
                        ' set position j.
                        Dim newDescription As New description With {
                            .id = newid,
                            .mffset_id = j,
                            .DescriptionText = newSet.description.DescriptionText
                        }
                        addset.description = newDescription

                    Case "textarea"
                        Dim newTextarea As New textarea With {
                            .id = newid,
                            .mffset_id = j,
                            .wordLimit = newSet.textarea.wordLimit
                        }
                        addset.textarea = newTextarea

                    Case "gapfill"
                        Dim newGapFill As New gapfill With {
                            .id = newid,
                            .mffset_id = j,
                            .gaptext = newSet.gapfill.gaptext
                        }
                        addset.gapfill = newGapFill

                    Case "questions"
                        Dim newQuestions As New List(Of question)
                        ' Each item is recreated with its position k as id and order and j as
                        ' mffset_id; only question text and answer are carried over, and a missing
                        ' list becomes an empty one.
                        If Not roLesson.exercises(iCurrentEx).sets(j).questions Is Nothing Then
                            Dim quests As List(Of question) = roLesson.exercises(iCurrentEx).sets(j).questions
                            For k As Integer = 0 To quests.Count - 1
                                Dim newquest As New question With {.id = k, .mffset_id = j, .order = k, .QuestionText = quests(k).QuestionText, .answer = quests(k).answer}
                                newQuestions.Add(newquest)
                            Next
                        End If
                        addset.questions = newQuestions
                    Case "matches"
                        Dim newMatches As New List(Of match)
                        If Not roLesson.exercises(iCurrentEx).sets(j).matches Is Nothing Then
                            Dim matches As List(Of match) = roLesson.exercises(iCurrentEx).sets(j).matches
                            For k As Integer = 0 To matches.Count - 1
                                Dim newmatch As New match With {.id = k, .mffset_id = j, .order = k, .match1 = matches(k).match1, .match2 = matches(k).match2}
                                newMatches.Add(newmatch)
                            Next
                        End If
                        addset.type = "matches"
                        addset.matches = newMatches
                    Case "choices"
                        Dim newChoices As New List(Of choice)
                        If Not roLesson.exercises(iCurrentEx).sets(j).choices Is Nothing Then
                            Dim choices As List(Of choice) = roLesson.exercises(iCurrentEx).sets(j).choices

                            ' Choices link to their set through rentelioSet_id rather than
                            ' mffset_id.
                            For k As Integer = 0 To choices.Count - 1
                                Dim newchoice As New choice With {
                                    .id = k,
                                    .rentelioSet_id = j,
                                    .order = k,
                                    .question = choices(k).question,
                                    .value = choices(k).value
                                }
                                newChoices.Add(newchoice)
                            Next
                        End If

                        addset.type = "choices"
                        addset.choices = newChoices

                End Select
                newsets.Add(addset)
            Next
            newexercise.sets = newsets
        End If

        roLesson.exercises.Add(newexercise)
        ' The tree is rebuilt from roLesson rather than patched, which creates nodes for the copy
        ' and all its activities; the root is then selected.
        BuildTreeFromContent()
        TreLesson.SelectedNode = TreLesson.Nodes(0)
        TreLesson.Update()

    End Sub

#Region " RearrangeDefinedNodes "


    ''' <summary>
    ''' Deletes the activity at tnCurrentNode from its parent exercise, renumbering later sets
    ''' first; deleting set 1 of sets 0 to 3 turns sets 2 and 3 into 1 and 2.
    ''' </summary>
    Private Sub PopActivityDelete_Click(sender As Object, e As EventArgs) Handles PopActivityDelete.Click
        ' The exercise node's position under the root is the exercise's index.
        Dim exNo As Integer = tnCurrentNode.Parent.Index
        Dim acNo As Integer = tnCurrentNode.Index
        Dim exercises As List(Of exercise) = roLesson.exercises
        Dim currentexercise As exercise = exercises(exNo)
        Dim sets As List(Of mffset) = currentexercise.sets
        ' Only sets after the deleted one shift down: each takes its new position as id and
        ' order. Question, match and choice sets also renumber the mffset_id of their items.
        For k As Integer = acNo + 1 To sets.Count - 1
            Dim q As mffset = sets(k)
            q.id = k - 1
            q.order = k - 1

            ' List items here take the set's new position as mffset_id; description, textarea and
            ' gapfill children keep their values.
            Select Case q.type
                Case "questions"
                    Dim questions As List(Of question) = q.questions

                    ' A set read from a file may have no list, so Nothing is skipped here.
                    If Not questions Is Nothing Then
                        For l As Integer = 0 To questions.Count - 1
                            questions(l).mffset_id = k - 1
                        Next
                    End If
                    q.questions = questions
                Case "matches"
                    Dim matches As List(Of match) = q.matches

                    If Not matches Is Nothing Then

                        For l As Integer = 0 To matches.Count - 1
                            matches(l).mffset_id = k - 1
                        Next
                    End If
                    q.matches = matches
                Case "choices"
                    Dim choices As List(Of choice) = q.choices
                    If Not choices Is Nothing Then
                        For l As Integer = 0 To choices.Count - 1
                            choices(l).rentelioSet_id = k - 1
                        Next
                    End If
                    q.choices = choices
            End Select
        Next

        ' RemoveAt runs after the loop, so k above indexes the list as it was before removal.
        sets.RemoveAt(acNo)
        currentexercise.sets = sets

        exercises(exNo) = currentexercise
        roLesson.exercises = exercises

        ' The parent exercise node is kept, reselected once the activity node is removed, and its
        ' panel refreshed for exNo and shown.
        Dim selectNode As TreeNode = tnCurrentNode.Parent
        tnCurrentNode.Remove()

        TreLesson.SelectedNode = selectNode

        UpdatePanelExercise(exNo)
        SelectPanelToDisplay(ActiveContentPanel.Exercise)
    End Sub

    ''' <summary>
    ''' Moves the selected exercise or activity one place down by swapping it with its next sibling
    ''' in both the data and the tree. A next sibling must exist, since exNo + 1 and acNo + 1 are
    ''' indexed directly.
    ''' </summary>
    Private Sub BtnNodeDown_Click(sender As Object, e As EventArgs) Handles BtnNodeDown.Click
        'Get Current paramaters
        Dim lid As Integer = tnCurrentNode.Tag
        Dim lindex As Integer
        Dim lnode As Integer
        'get the right data set
        lnode = lid Mod 1000
        ' Exercise nodes carry tags that are multiples of 1000; an activity tag such as 3004
        ' leaves 4 and takes the Else branch.
        If lnode = 0 Then
            'Reorder the lessons
            Dim exNo As Integer = tnCurrentNode.Index

            Dim exercises As List(Of exercise) = roLesson.exercises
            ' The selected exercise moves down, so its sets and their children now point at
            ' exNo + 1. The next exercise's sets and children are pointed at exNo further down,
            ' before the two list entries are swapped.
            If Not exercises(exNo).sets Is Nothing Then
                For k As Integer = 0 To exercises(exNo).sets.Count - 1
                    exercises(exNo).sets(k).exercise_id = exNo + 1
                    Select Case exercises(exNo).sets(k).type
                        Case "description"
                            exercises(exNo).sets(k).description.mffset_id = exNo + 1
                        Case "textarea"
                            exercises(exNo).sets(k).textarea.mffset_id = exNo + 1
                        Case "gapfill"
                            exercises(exNo).sets(k).gapfill.mffset_id = exNo + 1

                        Case "questions"
                            Dim questions As List(Of question) = exercises(exNo).sets(k).questions
                            For l As Integer = 0 To If(questions Is Nothing, 0, questions.Count) - 1
                                questions(l).mffset_id = exNo + 1
                            Next
                            exercises(exNo).sets(k).questions = questions
                        Case "matches"
                            Dim matches As List(Of match) = exercises(exNo).sets(k).matches
                            For l As Integer = 0 To If(matches Is Nothing, 0, matches.Count) - 1
                                matches(l).mffset_id = exNo + 1
                            Next
                            exercises(exNo).sets(k).matches = matches
                        Case "choices"
                            Dim choices As List(Of choice) = exercises(exNo).sets(k).choices
                            For l As Integer = 0 To If(choices Is Nothing, 0, choices.Count) - 1
                                choices(l).rentelioSet_id = exNo + 1
                            Next
                            exercises(exNo).sets(k).choices = choices
                    End Select
                Next
            End If

            ' For exNo = 2 this block writes 2 into every link of what was exercise 3, mirroring
            ' the 3 written into exercise 2's links above.
            If Not exercises(exNo + 1).sets Is Nothing Then
                For k As Integer = 0 To exercises(exNo + 1).sets.Count - 1
                    exercises(exNo + 1).sets(k).exercise_id = exNo
                    Select Case exercises(exNo + 1).sets(k).type
                        Case "description"
                            exercises(exNo + 1).sets(k).description.mffset_id = exNo
                        Case "textarea"
                            exercises(exNo + 1).sets(k).textarea.mffset_id = exNo
                        Case "gapfill"
                            exercises(exNo + 1).sets(k).gapfill.mffset_id = exNo
                        Case "questions"
                            Dim questions As List(Of question) = exercises(exNo + 1).sets(k).questions
                            For l As Integer = 0 To If(questions Is Nothing, 0, questions.Count) - 1
                                questions(l).mffset_id = exNo
                            Next
                            exercises(exNo + 1).sets(k).questions = questions
                        Case "matches"
                            Dim matches As List(Of match) = exercises(exNo + 1).sets(k).matches
                            For l As Integer = 0 To If(matches Is Nothing, 0, matches.Count) - 1
                                matches(l).mffset_id = exNo
                            Next
                            exercises(exNo + 1).sets(k).matches = matches

                        Case "choices"
                            Dim choices As List(Of choice) = exercises(exNo + 1).sets(k).choices
                            For l As Integer = 0 To If(choices Is Nothing, 0, choices.Count) - 1
                                choices(l).rentelioSet_id = exNo
                            Next
                            exercises(exNo + 1).sets(k).choices = choices

                    End Select
                Next
            End If


            ' The swap happens only after both exercises' child links have been rewritten for
            ' their new positions. Each exercise then takes its new position as id and order.
            Dim lescurrent As exercise = exercises(exNo + 1)
            ' The swap goes through lescurrent; with exNo = 2, the former exercise 3 ends at index
            ' 2 with id and order 2, and the moved one at index 3 with 3.
            exercises(exNo + 1) = exercises(exNo)
            exercises(exNo) = lescurrent
            exercises(exNo).id = exNo
            exercises(exNo).order = exNo
            exercises(exNo + 1).id = exNo + 1
            exercises(exNo + 1).order = exNo + 1
            roLesson.exercises = exercises


        Else
            ' Activities swap only their positions in the set list of iCurrentEx; their id and
            ' order fields and their items' links keep their previous values.
            Dim acNo As Integer = tnCurrentNode.Index
            Dim sets As List(Of mffset) = roLesson.exercises(iCurrentEx).sets
            Dim curActivity As mffset = sets(acNo + 1)
            sets(acNo + 1) = sets(acNo)
            sets(acNo) = curActivity

            Dim laexercise As exercise = roLesson.exercises(iCurrentEx)
            laexercise.sets = sets
            roLesson.exercises(iCurrentEx) = laexercise

        End If
        Dim ParentNode As TreeNode = tnCurrentNode.Parent
        ' The node is removed and reinserted one place later: with siblings A, B, C and A at index
        ' 0, removal leaves B, C and inserting at 1 gives B, A, C. Node tags are left unchanged.
        lindex = ParentNode.Nodes.IndexOf(tnCurrentNode)


        ParentNode.Nodes.RemoveAt(lindex)
        ParentNode.Nodes.Insert(lindex + 1, tnCurrentNode)

        ' The moved node is reselected, the up and down buttons are reassessed through
        ' eCurrentNode, and focus returns to the tree.
        TreLesson.SelectedNode = tnCurrentNode
        UpdateUpDownButtons(eCurrentNode)
        TreLesson.Focus()
    End Sub


#End Region


End Class
