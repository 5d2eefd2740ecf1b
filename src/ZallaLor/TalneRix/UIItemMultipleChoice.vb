' Edits one multiple-choice question in a user control. SetValues copies an ItemMultipleChoice
' into the controls: the number, marks, question text, six choices with their selected flags and
' an optional image. From then on, edits to text boxes, check boxes, the picture or the choice
' order call the base class's FireItemChangedEvent or FireUpdateItemEvent so the host can react.
' SetValues and btnRandomize_Click pair each choice text box with its check box by position 0 to
' 5. The GotFocus handlers keep CurrentTextBox on the last focused box, which is what the
' toolbar's cut, copy and paste act on.
Namespace ZallaLor.TalneRix
Public Class UIItemMultipleChoice

    ''' <summary>
    ''' Holds the full-size question image, while pic1 only ever shows a 56 by 56 thumbnail made
    ''' from it. SetValues sets it when the item has an image, and the picture button sets it too.
    ''' </summary>
    Public QuestionImage As Image

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        Dim arrTextBoxes() As TextBox
        Dim arrCheckBoxes() As CheckBox
        Dim i As Integer = 0
        Dim multipleChoiceItem As ItemMultipleChoice

        'Set the pointer to the data item object
        multipleChoiceItem = DirectCast(objDataItem, ItemMultipleChoice)
        lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
        txtMarks.Text = objDataItem.Marks
        txtQuestion.Text = multipleChoiceItem.Text.Trim

        arrTextBoxes = New TextBox() {txtChoice1, txtChoice2, txtChoice3, txtChoice4, txtChoice5, txtChoice6}
        arrCheckBoxes = New CheckBox() {chk1, chk2, chk3, chk4, chk5, chk6}

        ' Reads Choices(0) through Choices(5), so the item must expose at least six choices; index
        ' i fills the text box and check box at the same position.
        For i = 0 To 5
            arrTextBoxes(i).Text = multipleChoiceItem.Choices(i).Text.Trim
            arrCheckBoxes(i).Checked = multipleChoiceItem.Choices(i).Selected
        Next

        'Show the image if there is one
        If Not multipleChoiceItem.QuestionImage Is Nothing Then
            QuestionImage = multipleChoiceItem.QuestionImage
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
        End If

    End Sub

    ''' <summary>
    ''' The flag's value after Utilities.SpellCheckItem decides whether the loop goes on, and the
    ''' caller sees that same value when this returns.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        Dim arrTextBoxes() As TextBox
        Dim index As Integer
        Dim text As String

        ' Checks the question first, then the choices in order.
        arrTextBoxes = New TextBox() {txtQuestion, txtChoice1, txtChoice2, txtChoice3, txtChoice4, txtChoice5, txtChoice6}

        index = 0
        text = String.Empty

        For index = 0 To arrTextBoxes.Length - 1
            ' Blank boxes, and boxes that Utilities.PreSpellCheck rejects, are skipped without
            ' being highlighted.
            If arrTextBoxes(index).Text.Trim <> String.Empty Then
                If Utilities.PreSpellCheck(arrTextBoxes(index).Text.Trim) Then
                    'Select the text to be spell checked - for visual feedback to the user
                    arrTextBoxes(index).SelectionLength = 0
                    arrTextBoxes(index).Focus()
                    arrTextBoxes(index).BackColor = Color.LightGoldenrodYellow

                    text = arrTextBoxes(index).Text.Trim

                    'Do SPELL CHECK on the text
                    Utilities.SpellCheckItem(text, spellCheckCanceled)

                    ' The highlight is cleared before the cancel test, so a canceled box does not
                    ' stay yellow.
                    arrTextBoxes(index).BackColor = Color.White
                    'Set the spell check status
                    If spellCheckCanceled Then
                        ' Leaving here skips the write-back, so a canceled box keeps its text from
                        ' before the check, and the remaining boxes are not checked.
                        Exit Sub
                    End If
                    ' Writes back the trimmed and possibly corrected text, so leading and trailing
                    ' spaces are removed even when no word changed.
                    arrTextBoxes(index).Text = text
                    arrTextBoxes(index).Focus()
                    arrTextBoxes(index).SelectionLength = 0
                End If
            End If
        Next
    End Sub

    Private Sub ShowHelpBalloon()
        ' Shows PictureBox1's image in a modal ExampleWindow and disposes the dialog once it
        ' closes.
        Dim dlgBalloon As New ExampleWindow
        dlgBalloon.PictureBox.Image = Me.PictureBox1.Image
        dlgBalloon.ShowDialog()
        dlgBalloon.Dispose()
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtMarks.TextChanged
        ' Completes a lone separator: "." (compared after trimming) or "," (compared as typed)
        ' becomes resource stringNumber0 followed by that separator, with the caret set at index
        ' 2; "00" collapses to stringNumber0 with the caret at index 1.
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

        ' Empty text is allowed while typing; txtMarks_Leave handles a field left empty. Setting
        ' Text below raises this event again, so the replacement value goes through the same
        ' checks.
        If txtMarks.Text.Trim <> String.Empty Then
            'Check for numeric value
            If IsNumeric(txtMarks.Text) Then
                Me.FireItemChangedEvent()
            Else
                MessageBox.Show(My.Resources.stringMustBeNumericValue, My.Application.Info.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

                txtMarks.Text = My.Resources.stringNumber1
            End If
        End If
    End Sub

    Private Sub txtMarks_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtMarks.Leave
        ' Ensures the marks field is never left empty: a warning is shown and the field is reset
        ' to resource stringNumber1.
        If txtMarks.Text.Trim = String.Empty Then
            MessageBox.Show(My.Resources.stringValueMustBeAssignedToMarks, My.Application.Info.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

            txtMarks.Text = My.Resources.stringNumber1
        End If
    End Sub

    Private Sub ToolStripButtonPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPicture.Click
        'QUESTION IMAGE
        QuestionImage = EditPicture(Me.QuestionImage)
        If QuestionImage IsNot Nothing Then
            'Set the picture box to the image
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
            Me.FireItemChangedEvent()
        Else
            pic1.Image = Nothing
            Me.FireItemChangedEvent()
        End If
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        ' Shows the wait cursor while the update event's handlers run.
        Cursor.Current = Cursors.WaitCursor
        Me.FireUpdateItemEvent()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        ' Acts on whichever box last received focus, as recorded by the GotFocus handlers below.
        Me.CurrentTextBox.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        Me.CurrentTextBox.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        Me.CurrentTextBox.Paste()
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub

    ''' <summary>
    ''' Shuffles only the non-blank choices, keeping each one's check state, then refills the boxes
    ''' from the top. For example, choices in boxes 1, 3 and 5 end up in boxes 1 to 3 in random
    ''' order, and boxes 4 to 6 are left empty.
    ''' </summary>
    Private Sub btnRandomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRandomize.Click
        Dim arrCheckBoxes() As CheckBox
        Dim arrTextBoxes() As TextBox
        Dim i As Integer = 0
        ' The ListBox is used only as a container for the choice objects and is never shown.
        Dim tempList As New ListBox
        Dim choice As CMultipleChoiceItem

        arrTextBoxes = New TextBox() {txtChoice1, txtChoice2, txtChoice3, txtChoice4, txtChoice5, txtChoice6}
        arrCheckBoxes = New CheckBox() {chk1, chk2, chk3, chk4, chk5, chk6}

        'Copy the objects into a temporary list
        For i = 0 To arrTextBoxes.Length - 1
            If arrTextBoxes(i).Text.Trim <> String.Empty Then
                choice = New CMultipleChoiceItem
                choice.Text = arrTextBoxes(i).Text.Trim
                choice.Checked = arrCheckBoxes(i).Checked
                tempList.Items.Add(choice)
            End If
        Next

        ' Clears all six pairs first, so boxes beyond the shuffled count end up blank and
        ' unchecked. Each clear raises the changed handlers, which fire the item changed event.
        For i = 0 To arrTextBoxes.Length - 1
            arrTextBoxes(i).Text = String.Empty
            arrCheckBoxes(i).Checked = False
        Next

        'Randomize the objects in the temporary list
        tempList = Utilities.RandomizeObjects(tempList)

        'Copy the randomized objects back to the original controls
        For i = 0 To tempList.Items.Count - 1
            choice = DirectCast(tempList.Items(i), CMultipleChoiceItem)
            arrTextBoxes(i).Text = choice.Text
            arrCheckBoxes(i).Checked = choice.Checked
        Next

        'Destroy the temporary objects
        tempList = Nothing

        ' After the choices are rewritten, the update event is raised once.
        Me.FireUpdateItemEvent()
    End Sub

    ''' <summary>
    ''' txtMarks.TextChanged is also handled by txtMarks_TextChanged, so a marks edit runs both
    ''' handlers.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles txtMarks.TextChanged, txtQuestion.TextChanged, txtChoice1.TextChanged, txtChoice2.TextChanged, txtChoice3.TextChanged, _
    txtChoice4.TextChanged, txtChoice5.TextChanged, txtChoice6.TextChanged

        Me.FireItemChangedEvent()
    End Sub

    Private Sub CheckBoxes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chk1.CheckedChanged, chk2.CheckedChanged, chk3.CheckedChanged, chk4.CheckedChanged, chk5.CheckedChanged, chk6.CheckedChanged
        Me.FireItemChangedEvent()
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        CurrentTextBox = txtMarks
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Private Sub txtChoice1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice1.GotFocus
        CurrentTextBox = txtChoice1
    End Sub

    Private Sub txtChoice2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice2.GotFocus
        CurrentTextBox = txtChoice2
    End Sub

    Private Sub txtChoice3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice3.GotFocus
        CurrentTextBox = txtChoice3
    End Sub

    Private Sub txtChoice4_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice4.GotFocus
        CurrentTextBox = txtChoice4
    End Sub

    Private Sub txtChoice5_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice5.GotFocus
        CurrentTextBox = txtChoice5
    End Sub

    Private Sub txtChoice6_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice6.GotFocus
        CurrentTextBox = txtChoice6
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Sub SetFocus()
        'Set the focus to the first control
        txtQuestion.SelectionLength = 0
        txtQuestion.Focus()
    End Sub
End Class
End Namespace
