' Event handlers for editing one activity set of the current lesson: a gap-fill text, a grid of
' question/answer pairs, a grid of match pairs and a grid of choices with a right/wrong state,
' plus formatting tools for the instructions rich text box. Each grid is edited through the shared
' FrmQuestion dialog, which SkinFormQuestion restyles for the kind of row. Edits set
' bDocumentModified and paint that grid's OK button with cModified. The OK handlers rebuild the
' list in roLesson.exercises(iCurrentEx).sets(iCurrentAc) from the grid rows and clear the flag,
' so iCurrentEx and iCurrentAc must point at the set being shown before OK runs. The CellClick
' handlers keep the move-up and move-down buttons in step with the current row after clicks,
' additions and moves.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Activities"

    ' ***********************************************************************************************************
    '
    '   GAP-FILL
    '
    ' ***********************************************************************************************************
#Region "Gapfill"

    ''' <summary>
    ''' One handler serves both the gap-fill text box and the case check box, so a change to either
    ''' marks the document dirty and flags the gap-fill OK button as having unsaved edits.
    ''' </summary>
    Private Sub TxtActGapfill_Modified(sender As Object, e As EventArgs) Handles TxtActGapfill.TextChanged, ChkCase.CheckStateChanged
        bDocumentModified = True
        BtnActGapfillOK.BackColor = cModified
    End Sub

#End Region


    ' ***********************************************************************************************************
    '
    '   QUESTIONS
    '
    ' ***********************************************************************************************************
#Region "Questions"

    Private Sub BtnActQuestionAdd_Click(sender As Object, e As EventArgs) Handles BtnActQuestionAdd.Click
        ' The dialog is shared by all three grids, so it is restyled for questions and its boxes
        ' are emptied each time; otherwise text left from an earlier edit would appear.
        SkinFormQuestion("Question")
        With FrmQuestion
            .TxtQuestion.Text = ""
            .TxtAnswer.Text = ""
        End With
        ' On Cancel nothing changes. On OK the new pair is appended as the last row, with the
        ' question in column 0 and the answer in column 1, but it is not written into the lesson
        ' until BtnActQuestionOK_Click runs.
        If FrmQuestion.ShowDialog = Windows.Forms.DialogResult.OK Then
            bDocumentModified = True
            BtnActQuestionOK.BackColor = cModified
            GrdActQuestions.Rows.Add(New Object() {FrmQuestion.TxtQuestion.Text, FrmQuestion.TxtAnswer.Text})

            ' The move buttons follow the current row, which the new row need not be.
            GrdActQuestions_CellClick(GrdActQuestions, Nothing)
        End If
    End Sub

    Private Sub BtnActQuestionClear_Click(sender As Object, e As EventArgs) Handles BtnActQuestionClear.Click
        ' Without a current cell there is no row to remove, so the click does nothing. Removal
        ' only touches the grid; the lesson keeps the row until OK rebuilds the list.
        If GrdActQuestions.CurrentCell IsNot Nothing Then
            Dim iIndex As Integer = GrdActQuestions.CurrentCell.RowIndex
            'Check the user really wants to do this, then remove the highlighted row
            If MessageBox.Show(Localize("dlgClearConfirmation", "Confirm removal?"), Localize("dlgClearTitle", "Removal"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                GrdActQuestions.Rows.RemoveAt(iIndex)
                bDocumentModified = True
                BtnActQuestionOK.BackColor = cModified
            End If
        End If
    End Sub

    Private Sub BtnActQuestionEdit_Click(sender As Object, e As EventArgs) Handles BtnActQuestionEdit.Click
        If GrdActQuestions.CurrentCell IsNot Nothing Then
            ' The original texts are kept so that, after the dialog closes, the row is rewritten
            ' and the document marked modified only when the question or answer really changed.
            Dim iIndex As Integer = GrdActQuestions.CurrentCell.RowIndex
            Dim sQuestion As String = CType(GrdActQuestions.Rows(iIndex).Cells(0).Value, String)
            Dim sAnswer As String = CType(GrdActQuestions.Rows(iIndex).Cells(1).Value, String)

            With FrmQuestion
                .TxtQuestion.Text = CType(GrdActQuestions.Rows(iIndex).Cells(0).Value, String)
                .TxtAnswer.Text = CType(GrdActQuestions.Rows(iIndex).Cells(1).Value, String)
            End With


            SkinFormQuestion("Question")
            If FrmQuestion.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Or is used, so a change to either field alone is enough. For example, editing
                ' only the answer still rewrites both cells and turns the OK button to cModified.
                If (FrmQuestion.TxtQuestion.Text <> sQuestion Or FrmQuestion.TxtAnswer.Text <> sAnswer) Then
                    GrdActQuestions.Rows(iIndex).Cells(0).Value = FrmQuestion.TxtQuestion.Text
                    GrdActQuestions.Rows(iIndex).Cells(1).Value = FrmQuestion.TxtAnswer.Text

                    bDocumentModified = True
                    BtnActQuestionOK.BackColor = cModified

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Moves the current row one place down by swapping each cell value with the row below, column
    ''' by column, instead of removing and reinserting the row. For example, with five rows and row
    ''' 2 current, rows 2 and 3 trade contents, row 3 becomes current, and both move buttons stay
    ''' visible because 3 is above 0 and below 4.
    ''' </summary>
    Private Sub BtnActQuestionMoveDown_Click(sender As Object, e As EventArgs) Handles BtnActQuestionMoveDown.Click
        Try
            Dim iCol As Integer
            Dim oSwap As Object
            Dim iIndex As Integer = GrdActQuestions.CurrentRow.Index
            If iIndex < GrdActQuestions.Rows.Count - 1 Then
                For iCol = 0 To GrdActQuestions.Columns.Count - 1
                    oSwap = GrdActQuestions.Rows(iIndex).Cells(iCol).Value
                    GrdActQuestions.Rows(iIndex).Cells(iCol).Value = GrdActQuestions.Rows(iIndex + 1).Cells(iCol).Value
                    GrdActQuestions.Rows(iIndex + 1).Cells(iCol).Value = oSwap
                Next
            End If
            ' The selection follows the moved row. The CellClick handler is then called by hand,
            ' because setting CurrentCell in code does not raise CellClick; the handler decides
            ' again which move buttons to show.
            GrdActQuestions.CurrentCell = GrdActQuestions.Rows(iIndex + 1).Cells(0)
            GrdActQuestions_CellClick(GrdActQuestions, New DataGridViewCellEventArgs(iIndex + 1, 0))

            bDocumentModified = True
            BtnActQuestionOK.BackColor = cModified
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the move-down handler: the row swaps with the one above, and the iIndex &gt; 0 guard
    ''' keeps the first row from being swapped with a row above it.
    ''' </summary>
    Private Sub BtnActQuestionMoveUp_Click(sender As Object, e As EventArgs) Handles BtnActQuestionMoveUp.Click
        Try
            Dim iCol As Integer
            Dim oSwap As Object
            Dim iIndex As Integer = GrdActQuestions.CurrentRow.Index
            If iIndex > 0 Then
                For iCol = 0 To GrdActQuestions.Columns.Count - 1
                    oSwap = GrdActQuestions.Rows(iIndex).Cells(iCol).Value
                    GrdActQuestions.Rows(iIndex).Cells(iCol).Value = GrdActQuestions.Rows(iIndex - 1).Cells(iCol).Value
                    GrdActQuestions.Rows(iIndex - 1).Cells(iCol).Value = oSwap
                Next
            End If
            GrdActQuestions.CurrentCell = GrdActQuestions.Rows(iIndex - 1).Cells(0)
            GrdActQuestions_CellClick(GrdActQuestions, New DataGridViewCellEventArgs(iIndex - 1, 0))

            bDocumentModified = True
            BtnActQuestionOK.BackColor = cModified
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole question list from the grid instead of patching it, so the grid order
    ''' becomes the stored order. Both id and order are the row index as a string; for example, the
    ''' third row gets id "2" and order "2". mffset_id is the current activity index iCurrentAc as a
    ''' string.
    ''' </summary>
    Private Sub BtnActQuestionOK_Click(sender As Object, e As EventArgs) Handles BtnActQuestionOK.Click
        Dim oSet As mffset = roLesson.exercises(iCurrentEx).sets(iCurrentAc)
        Dim lstQuestions As List(Of question) = New List(Of question)
        For i As Integer = 0 To GrdActQuestions.Rows.Count - 1
            Dim oQuestion = New question() With {.id = CStr(i), .order = CStr(i), .mffset_id = CStr(iCurrentAc),
                .QuestionText = CStr(GrdActQuestions.Rows(i).Cells(0).Value), .answer = CStr(GrdActQuestions.Rows(i).Cells(1).Value)}
            lstQuestions.Add(oQuestion)
        Next
        ' The set is read from the lesson, given the new list and assigned back to the same slot,
        ' so the change lands in the lesson whether mffset is a class or a structure.
        oSet.questions = lstQuestions
        roLesson.exercises(iCurrentEx).sets(iCurrentAc) = oSet

        ' Saving here clears the document-wide modified flag, not just this grid's, and restores
        ' the OK button to cGrayLight to show that nothing is pending.
        bDocumentModified = False
        BtnActQuestionOK.BackColor = cGrayLight
    End Sub

    ''' <summary>
    ''' Also hooked to CellValueChanged, so values edited directly in a cell refresh the buttons
    ''' too. The event arguments are never read, which lets other handlers call it with Nothing.
    ''' Move down shows only when the current row is not the last, and move up only when it is not
    ''' the first; with a single row both are hidden.
    ''' </summary>
    Private Sub GrdActQuestions_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdActQuestions.CellClick, GrdActQuestions.CellValueChanged
        If GrdActQuestions.CurrentRow Is Nothing Then
            BtnActQuestionMoveDown.Visible = False
            BtnActQuestionMoveUp.Visible = False
        Else
            BtnActQuestionMoveDown.Visible = GrdActQuestions.CurrentRow.Index < GrdActQuestions.Rows.Count - 1
            BtnActQuestionMoveUp.Visible = GrdActQuestions.CurrentRow.Index > 0
        End If
    End Sub

#End Region


    ' ***********************************************************************************************************
    '
    '   MATCHES
    '
    ' ***********************************************************************************************************
#Region "Match"

    Private Sub BtnActMatchAdd_Click(sender As Object, e As EventArgs) Handles BtnActMatchAdd.Click
        ' Same flow as adding a question, with the dialog restyled for a match: the first item
        ' goes in column 0 and its partner in column 1.
        SkinFormQuestion("Match")
        With FrmQuestion
            .TxtQuestion.Text = ""
            .TxtAnswer.Text = ""
        End With
        If FrmQuestion.ShowDialog = Windows.Forms.DialogResult.OK Then
            bDocumentModified = True
            BtnActMatchesOK.BackColor = cModified

            GrdActMatches.Rows.Add(New Object() {FrmQuestion.TxtQuestion.Text, FrmQuestion.TxtAnswer.Text})
            ' Unlike questions and choices, a new match is committed to the lesson straight away
            ' by running the OK handler. That handler also resets bDocumentModified to False and
            ' the button to cGrayLight just after they were set above.
            BtnActMatchesOK_Click(Nothing, Nothing)

            GrdActMatches_CellClick(GrdActMatches, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation and removal as for questions; the match list in the lesson is only
    ''' replaced when OK is pressed.
    ''' </summary>
    Private Sub BtnActMatchClear_Click(sender As Object, e As EventArgs) Handles BtnActMatchClear.Click
        If GrdActMatches.CurrentCell IsNot Nothing Then
            Dim iIndex As Integer = GrdActMatches.CurrentCell.RowIndex
            'Check the user really wants to do this, then remove the highlighted row
            If MessageBox.Show(Localize("dlgClearConfirmation", "Confirm removal?"), Localize("dlgClearTitle", "Removal"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                GrdActMatches.Rows.RemoveAt(iIndex)
                bDocumentModified = True
                BtnActMatchesOK.BackColor = cModified
            End If
        End If
    End Sub

    Private Sub BtnActMatchEdit_Click(sender As Object, e As EventArgs) Handles BtnActMatchEdit.Click
        If GrdActMatches.CurrentCell IsNot Nothing Then
            ' Kept for the change test below, so that a dialog closed with unchanged texts leaves
            ' the row and the modified flag alone.
            Dim iIndex As Integer = GrdActMatches.CurrentCell.RowIndex
            Dim sQuestion As String = CType(GrdActMatches.Rows(iIndex).Cells(0).Value, String)
            Dim sAnswer As String = CType(GrdActMatches.Rows(iIndex).Cells(1).Value, String)

            With FrmQuestion
                .TxtQuestion.Text = CType(GrdActMatches.Rows(iIndex).Cells(0).Value, String)
                .TxtAnswer.Text = CType(GrdActMatches.Rows(iIndex).Cells(1).Value, String)
            End With


            SkinFormQuestion("Match")
            If FrmQuestion.ShowDialog = Windows.Forms.DialogResult.OK Then
                If (FrmQuestion.TxtQuestion.Text <> sQuestion Or FrmQuestion.TxtAnswer.Text <> sAnswer) Then
                    GrdActMatches.Rows(iIndex).Cells(0).Value = FrmQuestion.TxtQuestion.Text
                    GrdActMatches.Rows(iIndex).Cells(1).Value = FrmQuestion.TxtAnswer.Text

                    bDocumentModified = True
                    BtnActMatchesOK.BackColor = cModified

                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Swaps the current match with the row below, cell by cell, then moves the selection and
    ''' refreshes the move buttons, as in the question grid.
    ''' </summary>
    Private Sub BtnActMatchesMoveDown_Click(sender As Object, e As EventArgs) Handles BtnActMatchesMoveDown.Click
        Try
            Dim iCol As Integer
            Dim oSwap As Object
            Dim iIndex As Integer = GrdActMatches.CurrentRow.Index
            If iIndex < GrdActMatches.Rows.Count - 1 Then
                For iCol = 0 To GrdActMatches.Columns.Count - 1
                    oSwap = GrdActMatches.Rows(iIndex).Cells(iCol).Value
                    GrdActMatches.Rows(iIndex).Cells(iCol).Value = GrdActMatches.Rows(iIndex + 1).Cells(iCol).Value
                    GrdActMatches.Rows(iIndex + 1).Cells(iCol).Value = oSwap
                Next
            End If
            GrdActMatches.CurrentCell = GrdActMatches.Rows(iIndex + 1).Cells(0)
            GrdActMatches_CellClick(GrdActMatches, New DataGridViewCellEventArgs(iIndex + 1, 0))

            bDocumentModified = True
            BtnActMatchesOK.BackColor = cModified
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the current match with the row above, cell by cell. On an error, the message box shows
    ''' the exception and the flag and button colour are left unchanged.
    ''' </summary>
    Private Sub BtnActMatchesMoveUp_Click(sender As Object, e As EventArgs) Handles BtnActMatchesMoveUp.Click
        Try
            Dim iCol As Integer
            Dim oSwap As Object
            Dim iIndex As Integer = GrdActMatches.CurrentRow.Index
            If iIndex > 0 Then
                For iCol = 0 To GrdActMatches.Columns.Count - 1
                    oSwap = GrdActMatches.Rows(iIndex).Cells(iCol).Value
                    GrdActMatches.Rows(iIndex).Cells(iCol).Value = GrdActMatches.Rows(iIndex - 1).Cells(iCol).Value
                    GrdActMatches.Rows(iIndex - 1).Cells(iCol).Value = oSwap
                Next
            End If
            GrdActMatches.CurrentCell = GrdActMatches.Rows(iIndex - 1).Cells(0)
            GrdActMatches_CellClick(GrdActMatches, New DataGridViewCellEventArgs(iIndex - 1, 0))

            bDocumentModified = True
            BtnActMatchesOK.BackColor = cModified
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Column 0 becomes match1 and column 1 becomes match2. id and order are the row index as text,
    ''' so the grid's row order is the order stored in the set.
    ''' </summary>
    Private Sub BtnActMatchesOK_Click(sender As Object, e As EventArgs) Handles BtnActMatchesOK.Click
        Dim oSet As mffset = roLesson.exercises(iCurrentEx).sets(iCurrentAc)
        Dim lstMatches As List(Of match) = New List(Of match)
        For i As Integer = 0 To GrdActMatches.Rows.Count - 1
            Dim oMatch = New match() With {.id = CStr(i), .order = CStr(i), .mffset_id = CStr(iCurrentAc),
                .match1 = CStr(GrdActMatches.Rows(i).Cells(0).Value), .match2 = CStr(GrdActMatches.Rows(i).Cells(1).Value)}
            lstMatches.Add(oMatch)
        Next
        oSet.matches = lstMatches
        roLesson.exercises(iCurrentEx).sets(iCurrentAc) = oSet

        bDocumentModified = False
        BtnActMatchesOK.BackColor = cGrayLight
    End Sub

    ''' <summary>
    ''' Hooked only to CellClick here, so unlike the question grid, a value typed into a cell does
    ''' not refresh the move buttons.
    ''' </summary>
    Private Sub GrdActMatches_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdActMatches.CellClick
        If GrdActMatches.CurrentRow Is Nothing Then
            BtnActMatchesMoveDown.Visible = False
            BtnActMatchesMoveUp.Visible = False
        Else
            BtnActMatchesMoveDown.Visible = GrdActMatches.CurrentRow.Index < GrdActMatches.Rows.Count - 1
            BtnActMatchesMoveUp.Visible = GrdActMatches.CurrentRow.Index > 0
        End If
    End Sub

#End Region


    ' ***********************************************************************************************************
    '
    '   CHOICES
    '
    ' ***********************************************************************************************************
#Region "Choices"

    Private Sub BtnActChoiceAdd_Click(sender As Object, e As EventArgs) Handles BtnActChoiceAdd.Click
        ' The dialog opens empty, with the check box cleared and labelled as a wrong choice, so a
        ' new choice counts as wrong unless the user ticks it.
        SkinFormQuestion("Choice")
        With FrmQuestion
            .TxtQuestion.Text = ""
            .ChkCorrect.CheckState = CheckState.Unchecked
            .ChkCorrect.Text = Localize("chkAnswerWrong", "This choice is 'Wrong'")
        End With
        If FrmQuestion.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim nValue As CheckState
            bDocumentModified = True
            BtnActChoicesOK.BackColor = cModified
            ' Only Unchecked and Checked are mapped. Any other state, such as Indeterminate,
            ' leaves nValue at its default of 0, which is CheckState.Unchecked, so the row is
            ' stored as wrong.
            Select Case FrmQuestion.ChkCorrect.CheckState
                Case CheckState.Unchecked
                    nValue = CheckState.Unchecked
                Case CheckState.Checked
                    nValue = CheckState.Checked
            End Select

            ' Column 0 holds the choice text and column 1 the CheckState value.
            GrdActChoices.Rows.Add(New Object() {FrmQuestion.TxtQuestion.Text, nValue})

            GrdActChoices_CellClick(GrdActChoices, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Removes the highlighted choice after confirmation; as in the other grids, the lesson keeps
    ''' it until OK rebuilds the list.
    ''' </summary>
    Private Sub BtnActChoiceClear_Click(sender As Object, e As EventArgs) Handles BtnActChoiceClear.Click
        If GrdActChoices.CurrentCell IsNot Nothing Then
            Dim iIndex As Integer = GrdActChoices.CurrentCell.RowIndex
            'Check the user really wants to do this, then remove the highlighted row
            If MessageBox.Show(Localize("dlgClearConfirmation", "Confirm removal?"), Localize("dlgClearTitle", "Removal"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                GrdActChoices.Rows.RemoveAt(iIndex)
                bDocumentModified = True
                BtnActChoicesOK.BackColor = cModified
            End If
        End If
    End Sub

    Private Sub BtnActChoiceEdit_Click(sender As Object, e As EventArgs) Handles BtnActChoiceEdit.Click
        If GrdActChoices.CurrentCell IsNot Nothing Then
            Dim iIndex As Integer = GrdActChoices.CurrentCell.RowIndex
            Dim sQuestion As String = CType(GrdActChoices.Rows(iIndex).Cells(0).Value, String)
            ' The cell is cast back to CheckState, which relies on column 1 holding the CheckState
            ' values written by the add, edit and double-click handlers.
            Dim iAnswer As CheckState = CType(GrdActChoices.Rows(iIndex).Cells(1).Value, CheckState)

            With FrmQuestion
                .TxtQuestion.Text = CType(GrdActChoices.Rows(iIndex).Cells(0).Value, String)
                .ChkCorrect.CheckState = CType(GrdActChoices.Rows(iIndex).Cells(1).Value, CheckState)
            End With

            SkinFormQuestion("Choice")
            If FrmQuestion.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A change to the text alone, or to the right/wrong state alone, is enough to
                ' rewrite both cells and mark the document modified.
                If (FrmQuestion.TxtQuestion.Text <> sQuestion Or FrmQuestion.ChkCorrect.CheckState <> iAnswer) Then
                    GrdActChoices.Rows(iIndex).Cells(0).Value = FrmQuestion.TxtQuestion.Text
                    GrdActChoices.Rows(iIndex).Cells(1).Value = FrmQuestion.ChkCorrect.CheckState

                    bDocumentModified = True
                    BtnActChoicesOK.BackColor = cModified

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same cell-by-cell swap with the row below as in the other grids, so a choice's text and
    ''' right/wrong state move together.
    ''' </summary>
    Private Sub BtnActChoicesMoveDown_Click(sender As Object, e As EventArgs) Handles BtnActChoicesMoveDown.Click
        Try
            Dim iCol As Integer
            Dim oSwap As Object
            Dim iIndex As Integer = GrdActChoices.CurrentRow.Index
            If iIndex < GrdActChoices.Rows.Count - 1 Then
                For iCol = 0 To GrdActChoices.Columns.Count - 1
                    oSwap = GrdActChoices.Rows(iIndex).Cells(iCol).Value
                    GrdActChoices.Rows(iIndex).Cells(iCol).Value = GrdActChoices.Rows(iIndex + 1).Cells(iCol).Value
                    GrdActChoices.Rows(iIndex + 1).Cells(iCol).Value = oSwap
                Next
            End If
            GrdActChoices.CurrentCell = GrdActChoices.Rows(iIndex + 1).Cells(0)
            GrdActChoices_CellClick(GrdActChoices, New DataGridViewCellEventArgs(iIndex + 1, 0))

            bDocumentModified = True
            BtnActChoicesOK.BackColor = cModified
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same swap with the row above; both columns move, so a choice keeps its right/wrong state.
    ''' </summary>
    Private Sub BtnActChoicesMoveUp_Click(sender As Object, e As EventArgs) Handles BtnActChoicesMoveUp.Click
        Try
            Dim iCol As Integer
            Dim oSwap As Object
            Dim iIndex As Integer = GrdActChoices.CurrentRow.Index
            If iIndex > 0 Then
                For iCol = 0 To GrdActChoices.Columns.Count - 1
                    oSwap = GrdActChoices.Rows(iIndex).Cells(iCol).Value
                    GrdActChoices.Rows(iIndex).Cells(iCol).Value = GrdActChoices.Rows(iIndex - 1).Cells(iCol).Value
                    GrdActChoices.Rows(iIndex - 1).Cells(iCol).Value = oSwap
                Next
            End If
            GrdActChoices.CurrentCell = GrdActChoices.Rows(iIndex - 1).Cells(0)
            GrdActChoices_CellClick(GrdActChoices, New DataGridViewCellEventArgs(iIndex - 1, 0))

            bDocumentModified = True
            BtnActChoicesOK.BackColor = cModified
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one choice per row, with id and order equal to the row index as text and
    ''' rentelioSet_id set from iCurrentAc. value is CStr of the column 1 cell, so the check state
    ''' held there is stored as a string in the set.
    ''' </summary>
    Private Sub BtnActChoicesOK_Click(sender As Object, e As EventArgs) Handles BtnActChoicesOK.Click
        Dim oSet As mffset = roLesson.exercises(iCurrentEx).sets(iCurrentAc)
        Dim lstChoices As List(Of choice) = New List(Of choice)
        For i As Integer = 0 To GrdActChoices.Rows.Count - 1
            Dim oChoice = New choice() With {.id = CStr(i), .order = CStr(i), .rentelioSet_id = CStr(iCurrentAc),
                .question = CStr(GrdActChoices.Rows(i).Cells(0).Value), .value = CStr(GrdActChoices.Rows(i).Cells(1).Value)}
            lstChoices.Add(oChoice)
        Next
        oSet.choices = lstChoices
        roLesson.exercises(iCurrentEx).sets(iCurrentAc) = oSet

        bDocumentModified = False
        BtnActChoicesOK.BackColor = cGrayLight
    End Sub

    ''' <summary>
    ''' Same visibility rule as the other grids: with three rows and row 0 current, move down shows
    ''' and move up hides.
    ''' </summary>
    Private Sub GrdActChoices_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdActChoices.CellClick
        If GrdActChoices.CurrentRow Is Nothing Then
            BtnActChoicesMoveDown.Visible = False
            BtnActChoicesMoveUp.Visible = False
        Else
            BtnActChoicesMoveDown.Visible = GrdActChoices.CurrentRow.Index < GrdActChoices.Rows.Count - 1
            BtnActChoicesMoveUp.Visible = GrdActChoices.CurrentRow.Index > 0
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking any cell of a row flips that row's right/wrong state between Checked and
    ''' Unchecked. A cell holding any other value is left alone, but the document is still marked
    ''' modified.
    ''' </summary>
    Private Sub GrdActChoices_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdActChoices.CellDoubleClick
        If GrdActChoices.CurrentCell IsNot Nothing Then
            Dim iIndex As Integer = GrdActChoices.CurrentCell.RowIndex
            Dim oChoice As choice = New choice()

            With GrdActChoices.Rows(iIndex)
                Select Case .Cells(1).Value
                    Case CheckState.Checked
                        oChoice.value = "0"
                        .Cells(1).Value = CheckState.Unchecked
                    Case CheckState.Unchecked
                        oChoice.value = "1"
                        .Cells(1).Value = CheckState.Checked
                End Select
            End With
            bDocumentModified = True
            BtnActChoicesOK.BackColor = cModified
        End If
    End Sub

#End Region

#End Region


    ' ***********************************************************************************************************
    '
    '   Rich Text Functions
    '
    ' ***********************************************************************************************************
    Private Sub BtnPanelInstructions_Click(sender As Object, e As EventArgs) Handles BtnPanelInstructions.Click
        ' The panel toggles between ciPanelLge and ciPanelMin. Any height other than exactly
        ' ciPanelLge counts as collapsed, so the first click from another height expands the
        ' panel. PnlInstructionsR is shown only while the panel is large.
        If PnlInstructions.Height = ciPanelLge Then
            PnlInstructions.Height = ciPanelMin
            PnlInstructionsR.Visible = False
        Else
            PnlInstructions.Height = ciPanelLge
            PnlInstructionsR.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The three buttons share one handler and are told apart by their Tag, which is compared
    ''' late-bound against 0, 1 and 2. The alignment applies to the paragraphs of the current
    ''' selection.
    ''' </summary>
    Private Sub BtnRtfAlign_Click(sender As Object, e As EventArgs) Handles BtnRtfLeft.Click, BtnRtfCentre.Click, BtnRtfRight.Click
        Select Case sender.tag
            Case 0 'Left
                Me.RtfInstructions.SelectionAlignment = HorizontalAlignment.Left
            Case 1 'Centre
                Me.RtfInstructions.SelectionAlignment = HorizontalAlignment.Center
            Case 2 'Right
                Me.RtfInstructions.SelectionAlignment = HorizontalAlignment.Right
            Case 3 'Justify
        End Select
        ' Focus goes back to the rich text box so the user can keep typing straight away.
        Me.RtfInstructions.Focus()
    End Sub

    Private Sub BtnRtfBold_Click(sender As Object, e As EventArgs) Handles BtnRtfBold.Click
        ' SelectionFont is Nothing when the selection mixes several fonts, and in that case the
        ' click does nothing.
        If RtfInstructions.SelectionFont IsNot Nothing Then
            Dim oFont As Font = RtfInstructions.SelectionFont
            Dim currentFontStyle As System.Drawing.FontStyle = RtfInstructions.SelectionFont.Style
            Dim newFontStyle As System.Drawing.FontStyle
            'Toggle boldness
            If RtfInstructions.SelectionFont.Bold Then
                ' FontStyle is a set of flags, so once Bold's state is known, subtracting or
                ' adding it clears or sets just that bit. For example, Bold plus Italic is 1 + 2 =
                ' 3; minus Bold gives 2, Italic alone.
                newFontStyle = currentFontStyle - FontStyle.Bold
            Else
                newFontStyle = currentFontStyle + FontStyle.Bold
            End If
            ' A new Font is built because a font's style cannot be changed in place; the family
            ' and size are kept from the selection.
            RtfInstructions.SelectionFont = New Font(oFont.FontFamily, oFont.Size, newFontStyle)
        End If
    End Sub

    ''' <summary>
    ''' Tag 0 edits the text colour and Tag 1 the highlight colour. The dialog starts on the
    ''' selection's current colour, and a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub BtnRtfColor_Click(sender As Object, e As EventArgs) Handles BtnRtfTextColor.Click, BtnRtfBackcolor.Click
        Dim dlg As ColorDialog = New ColorDialog()
        Select Case sender.tag
            Case 0
                dlg.Color = RtfInstructions.SelectionColor
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    RtfInstructions.SelectionColor = dlg.Color
                End If
            Case 1
                dlg.Color = RtfInstructions.SelectionBackColor
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    RtfInstructions.SelectionBackColor = dlg.Color
                End If
        End Select
        ' A new dialog is created on each click, so it is disposed here before focus returns to
        ' the editor.
        dlg.Dispose()
        RtfInstructions.Focus()
    End Sub


End Class
