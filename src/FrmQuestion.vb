''' <summary>
''' Dialog for editing a question and answer pair and marking the choice correct or wrong. When the
''' form is first shown it snapshots both texts and the check state, and every edit handler compares
''' the current values against that snapshot to color the validate button as modified or unchanged.
''' Cancel restores the texts captured on the visibility change.
''' </summary>
Public Class FrmQuestion

    Private cChecked As CheckState
    Private cCheckedState As CheckState
    Private sAnswer As String
    Private sQuestion As String
    ''' <summary>
    ''' Baselines set in Shown, used to detect unsaved edits.
    ''' </summary>
    Private sValue1 As String
    Private sValue2 As String

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        ' Puts back the texts captured in VisibleChanged; setting DialogResult also closes a
        ' modally shown form.
        Me.TxtQuestion.Text = sQuestion
        Me.TxtAnswer.Text = sAnswer
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnValidate_Click(sender As Object, e As EventArgs) Handles BtnValidate.Click

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub ChkCorrect_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkCorrect.CheckStateChanged

        ' Matches on the enum's name; Indeterminate matches no case, so text and color stay as
        ' they were.
        Select Case Me.ChkCorrect.CheckState.ToString

            Case "Unchecked"

                Me.ChkCorrect.Text = FrmMain.Localize("chkAnswerWrong", "This choice is 'Wrong'")
                Me.ChkCorrect.ForeColor = System.Drawing.Color.Red

            Case "Checked"

                Me.ChkCorrect.Text = FrmMain.Localize("chkAnswerCorrect", "This choice is 'Correct'")
                Me.ChkCorrect.ForeColor = System.Drawing.Color.Green

        End Select

        cCheckedState = Me.ChkCorrect.CheckState

        ' Changes made while hidden, such as the caller prefilling fields, don't recolor the
        ' button before Shown takes the baseline.
        If Me.Visible = True Then

            ' Any one difference from the Shown snapshot marks the dialog modified.
            If Me.TxtQuestion.Text <> sValue1 Or Me.TxtAnswer.Text <> sValue2 Or Not cChecked = Me.ChkCorrect.CheckState Then

                Me.BtnValidate.BackColor = FrmMain.cModified
            Else
                Me.BtnValidate.BackColor = FrmMain.cGrayPridelio
            End If
        End If

    End Sub

    Private Sub FrmQuestion_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        Me.Font = New System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Regular)
        ' VisibleChanged also fires on hiding, so these are re-captured then.
        sQuestion = Me.TxtQuestion.Text
        sAnswer = Me.TxtAnswer.Text
        Me.TxtQuestion.Focus()
        Me.TxtQuestion.SelectionStart = Me.TxtQuestion.Text.Length

    End Sub


    Private Sub TxtAnswer_TextChanged(sender As Object, e As EventArgs) Handles TxtAnswer.TextChanged, ChkCorrect.CheckedChanged, TxtQuestion.TextChanged

        If Me.Visible = True Then
            If Me.TxtQuestion.Text <> sValue1 Or Me.TxtAnswer.Text <> sValue2 Or Not cChecked = Me.ChkCorrect.CheckState Then

                Me.BtnValidate.BackColor = FrmMain.cModified
            Else
                Me.BtnValidate.BackColor = FrmMain.cGrayPridelio
            End If
        End If

    End Sub

    Private Sub FrmQuestion_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Shown fires once, so later edits are compared against this first snapshot.
        sValue1 = Me.TxtQuestion.Text
        sValue2 = Me.TxtAnswer.Text
        cChecked = Me.ChkCorrect.CheckState
        Me.BtnValidate.BackColor = FrmMain.cGrayPridelio

    End Sub
End Class
