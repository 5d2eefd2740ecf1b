' A Windows Forms editor panel for one short-answer question. SetValues loads a data item's
' number, marks, question, answer, line count and picture into the controls, and each later edit
' to those controls raises the item-changed event so the owner can react. Marks input is checked
' as it is typed and again when focus leaves the box. GotFocus handlers record the current text
' box, and the toolbar's cut, copy and paste buttons act on it. SpellCheck goes through the
' question box and then the answer box, and stops at the first cancel.
Namespace ZallaLor.TalneRix
Public Class UIItemShortAnswer
    ''' <summary>
    ''' Holds the full-size picture, while pic1 shows only a 56x56 thumbnail of it; the picture
    ''' button passes this field to EditPicture for editing.
    ''' </summary>
    Public QuestionImage As Image

    Public Sub New()
        MyBase.New()

        Type = "Short Answer"

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        ' The cast assumes the item really is an ItemShortAnswer; any other DataItem makes CType
        ' throw.
        Dim shortAnswerItem As ItemShortAnswer = CType(objDataItem, ItemShortAnswer)

        lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
        txtMarks.Text = objDataItem.Marks
        txtQuestion.Text = shortAnswerItem.Text
        txtAnswer.Text = shortAnswerItem.Answer
        ' Clamps the stored line count to the range 1 to 10 for display: 0 shows the stringNumber1
        ' resource, 15 shows stringNumber10, and 4 shows "4".
        If shortAnswerItem.NumberOfLines < 1 Then
            updnAnswerLines.Text = My.Resources.stringNumber1
        ElseIf shortAnswerItem.NumberOfLines > 10 Then
            updnAnswerLines.Text = My.Resources.stringNumber10
        Else
            updnAnswerLines.Text = shortAnswerItem.NumberOfLines.ToString
        End If

        ' With no image on the item, both QuestionImage and pic1 are left unchanged.
        If Not shortAnswerItem.QuestionImage Is Nothing Then
            QuestionImage = shortAnswerItem.QuestionImage
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
        End If

    End Sub

    ''' <summary>
    ''' spellCheckCanceled is ByRef so the caller learns of a cancel and can stop checking later
    ''' items.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        Dim ctlArray() As TextBox = New TextBox() {txtQuestion, txtAnswer}
        Dim intTextBox As Integer = 0
        Dim strSpellCheckItem As String = String.Empty

        ' The bound of 2 matches the two boxes in ctlArray: the question first, then the answer.
        While intTextBox < 2
            'only go through the routine if the TextBox has text in it
            If Not ctlArray(intTextBox).Text.Trim = String.Empty Then
                ' Only text that PreSpellCheck accepts is highlighted and checked; other boxes are
                ' skipped without any change.
                If Utilities.PreSpellCheck(ctlArray(intTextBox).Text.Trim) Then
                    ctlArray(intTextBox).SelectionLength = 0
                    ctlArray(intTextBox).Focus()
                    ctlArray(intTextBox).BackColor = System.Drawing.Color.LightGoldenrodYellow

                    'all preSpellCheck cleaning ups are done on a string, so use one here
                    strSpellCheckItem = ctlArray(intTextBox).Text.Trim

                    'Spell check the answer, and if it has changed, update the text in the TextBox.
                    Utilities.SpellCheckItem(strSpellCheckItem, spellCheckCanceled)

                    ' The colour is reset before the cancel test, so a cancelled box is not left
                    ' highlighted.
                    ctlArray(intTextBox).BackColor = Color.White

                    'If the spell check is canceled then just return
                    If spellCheckCanceled Then Return

                    'Else, update the text in the ItemTextBox and select all so that the background
                    ' gets set to yellow
                    ctlArray(intTextBox).Text = strSpellCheckItem
                    ctlArray(intTextBox).Focus()
                    ctlArray(intTextBox).SelectionLength = 0
                End If
            End If

            intTextBox = intTextBox + 1
        End While
    End Sub

    ''' <summary>
    ''' A marks edit also reaches txtMarks_TextChanged, which raises the event again when the text
    ''' is numeric.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged, txtAnswer.TextChanged, txtMarks.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        ' The GotFocus handlers keep CurrentTextBox pointing at the last focused box for the cut,
        ' copy and paste buttons.
        CurrentTextBox = txtMarks
    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAnswer.GotFocus
        CurrentTextBox = txtAnswer
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Public Overrides Sub SetFocus()
        txtQuestion.SelectionLength = 0
        txtQuestion.Focus()
    End Sub

    Private Sub ShowHelpBalloon()
        'Show the Picture Dialog
        Dim frmExample As ExampleWindow

        frmExample = New ExampleWindow

        ' Copies the example picture from PictureBox1 into a modal window.
        frmExample.PictureBox.Image = PictureBox1.Image()

        frmExample.ShowDialog()
    End Sub

    Private Sub updnAnswerLines_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updnAnswerLines.ValueChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        ' Turns a lone "." or "," into the stringNumber0 resource plus that separator, and
        ' collapses "00" to a single zero, moving the caret past the new text. Setting Text here
        ' runs this handler again with the new value.
        If txtMarks.Text.Trim = "." Then
            txtMarks.Text = My.Resources.stringNumber0 & "."
            txtMarks.SelectionStart = 2
        ElseIf txtMarks.Text = "," Then
            txtMarks.Text = My.Resources.stringNumber0 & ","
            txtMarks.SelectionStart = 2
        ElseIf txtMarks.Text = "00" Then
            txtMarks.Text = My.Resources.stringNumber0
            txtMarks.SelectionStart = 1
        End If

        ' Empty text is let through while typing; txtMarks_Leave handles an empty box. Non-numeric
        ' text brings up a warning and is replaced with stringNumber1.
        If Not txtMarks.Text.Trim = String.Empty Then
            If IsNumeric(txtMarks.Text) Then
                FireItemChangedEvent()
            Else
                MessageBox.Show(My.Resources.stringMustBeNumericValue, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                txtMarks.Text = My.Resources.stringNumber1
            End If
        End If
    End Sub

    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        If txtMarks.Text.Trim = String.Empty Then
            MessageBox.Show(My.Resources.stringValueMustBeAssignedToMarks, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
            txtMarks.Text = My.Resources.stringNumber1
        End If
    End Sub

    Private Sub ToolStripButtonPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPicture.Click
        ' EditPicture gives back the edited image or Nothing. Nothing clears the thumbnail, and
        ' the item-changed event is raised in both cases.
        QuestionImage = EditPicture(QuestionImage)
        If Not QuestionImage Is Nothing Then
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
            FireItemChangedEvent()
        Else
            pic1.Image = Nothing
            FireItemChangedEvent()
        End If
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        ' Shows the wait cursor only while FireUpdateItemEvent runs.
        Cursor.Current = Cursors.WaitCursor
        FireUpdateItemEvent()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        CurrentTextBox.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        CurrentTextBox.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        CurrentTextBox.Paste()
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub
End Class
End Namespace
