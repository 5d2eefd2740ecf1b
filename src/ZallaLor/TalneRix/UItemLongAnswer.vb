' Edits a single long-answer test question. SetValues copies a DataItem, cast to ItemLongAnswer,
' into the question, answer, marks, answer-length and picture controls. After that, each edit
' handler calls FireItemChangedEvent so the host knows the item has changed. The toolbar's Cut,
' Copy and Paste act on CurrentTextBox, which the GotFocus handlers point at whichever text box
' last received focus. The full picture is kept in QuestionImage, while pic1 only shows a 56 by 56
' thumbnail of it.
Namespace ZallaLor.TalneRix

Public Class UItemLongAnswer

    ''' <summary>
    ''' SetValues assigns this only when the item has an image, so otherwise it keeps whatever it
    ''' already held.
    ''' </summary>
    Public QuestionImage As Image

    ' the constructor: Do heap-intensive things here
    Public Sub New()
        InitializeComponent()

        ' The index of each entry matches a PageSize value from 0 to 4, which SetValues uses as
        ' SelectedIndex; for example, PageSize 2 selects "1/2 Page".
        cboAnswerLength.Items.Add("0 Page")
        cboAnswerLength.Items.Add("1/4 Page")
        cboAnswerLength.Items.Add("1/2 Page")
        cboAnswerLength.Items.Add("3/4 Page")
        cboAnswerLength.Items.Add("1 Page")
    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        ' The cast throws InvalidCastException if the item is not an ItemLongAnswer.
        Dim objThisTestItem As ItemLongAnswer = CType(objDataItem, ItemLongAnswer)

        With objDataItem
            Me.lblNumber.Text = .QuestionNumber.ToString & "."
            ' Setting the text raises txtMarks_TextChanged, so loading an item runs the marks
            ' validation and fires the item-changed event.
            Me.txtMarks.Text = .Marks

        End With

        With objThisTestItem
            Me.txtQuestion.Text = .Text
            Me.txtAnswer.Text = .Answer
            ' A PageSize outside 0 to 4 makes the ComboBox throw ArgumentOutOfRangeException.
            Me.cboAnswerLength.SelectedIndex = .PageSize

            '------------------------------
            '  Handle Image
            '------------------------------
            If Not .QuestionImage Is Nothing Then
                Me.QuestionImage = .QuestionImage
                pic1.Image = Utilities.ImageToThumbnail(Me.QuestionImage, 56, 56)
            End If
        End With
    End Sub

    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        ' The question is checked before the answer, and the loop bound of 1 matches this
        ' two-element array.
        Dim tBoxes() As TextBox = New TextBox() {txtQuestion, txtAnswer}

        Dim i As Integer = 0
        Dim newText As String = String.Empty
        For i = 0 To 1
            ' Blank boxes, and boxes that fail PreSpellCheck, are skipped without opening a check.
            If tBoxes(i).Text.Trim() <> String.Empty Then
                'If it passes the PreSpellCheck then 
                If Utilities.PreSpellCheck(tBoxes(i).Text.Trim()) Then
                    tBoxes(i).SelectionLength = 0
                    tBoxes(i).Focus()
                    ' The box stays highlighted while SpellCheckItem runs, then goes back to white
                    ' whether or not the user cancelled.
                    tBoxes(i).BackColor = Color.LightGoldenrodYellow
                    newText = tBoxes(i).Text.Trim()
                    ' The corrected text is read back from newText after this call, so the result
                    ' must come back through that variable.
                    Utilities.SpellCheckItem(newText, spellCheckCanceled)
                    tBoxes(i).BackColor = Color.White
                    If Not spellCheckCanceled Then
                        ' Writing Text raises the box's TextChanged handler, which fires the
                        ' item-changed event.
                        tBoxes(i).Text = newText
                        tBoxes(i).Focus()
                        tBoxes(i).SelectionLength = 0
                    Else
                        ' On cancel, any remaining box is not checked, and spellCheckCanceled
                        ' stays True for the caller.
                        Exit Sub
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub ShowHelpBalloon()
        Dim eWindow As New ExampleWindow
        ' Shows the example image from PictureBox1 in a modal window, which is disposed once it
        ' closes.
        eWindow.PictureBox.Image = Me.PictureBox1.Image
        eWindow.ShowDialog()
        eWindow.Dispose()
    End Sub

    Private Sub ToolStripButtonPicture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonPicture.Click
        ' EditPicture receives the current image and its return value replaces it; when it returns
        ' Nothing, the thumbnail is cleared instead, and both branches fire the change event.
        Me.QuestionImage = Me.EditPicture(Me.QuestionImage)

        If Not Me.QuestionImage Is Nothing Then
            pic1.Image = Utilities.ImageToThumbnail(Me.QuestionImage, 56, 56)
            Me.FireItemChangedEvent()
        Else
            pic1.Image = Nothing
            Me.FireItemChangedEvent()
        End If
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonUpdate.Click
        Cursor.Current = Cursors.WaitCursor
        Me.FireUpdateItemEvent()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonCut.Click
        ' Acts on the text box that most recently got focus, as recorded by the GotFocus handlers.
        CurrentTextBox.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonCopy.Click
        CurrentTextBox.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonPaste.Click
        CurrentTextBox.Paste()
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMarks.TextChanged
        ' A lone decimal separator becomes the zero resource followed by that separator, and the
        ' caret is placed after both characters; the "," case is compared untrimmed.
        If Me.txtMarks.Text.Trim = "." Then
            Me.txtMarks.Text = My.Resources.stringNumber0 & "."
            Me.txtMarks.SelectionStart = 2
        ElseIf Me.txtMarks.Text = "," Then
            Me.txtMarks.Text = My.Resources.stringNumber0 & ","
            Me.txtMarks.SelectionStart = 2
        ElseIf Me.txtMarks.Text = "00" Then
            'For some odd reason if they delete the number and the decimal after
            'some other entries then we get a 00 in there.
            Me.txtMarks.Text = My.Resources.stringNumber0
            Me.txtMarks.SelectionStart = 1
        End If

        ' Each Text assignment above re-enters this handler, so the new value passes through these
        ' checks again; empty text is left for txtMarks_Leave.
        If Me.txtMarks.Text.Trim <> String.Empty Then
            If IsNumeric(Me.txtMarks.Text) Then
                Me.FireItemChangedEvent()
            Else
                System.Windows.Forms.MessageBox.Show(My.Resources.stringMustBeNumericValue, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                ' Resetting to the "1" resource re-raises TextChanged, which then accepts the
                ' value and fires the change event.
                Me.txtMarks.Text = My.Resources.stringNumber1
            End If
        End If
    End Sub

    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtMarks.Leave
        'if they left the textbox blank then put a default value of 1 in there.
        If Me.txtMarks.Text.Trim = String.Empty Then
            System.Windows.Forms.MessageBox.Show(My.Resources.stringValueMustBeAssignedToMarks, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
            Me.txtMarks.Text = My.Resources.stringNumber1
        End If
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtMarks.GotFocus
        CurrentTextBox = txtMarks
    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtAnswer.GotFocus
        CurrentTextBox = txtAnswer
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtQuestion.GotFocus
        Me.CurrentTextBox = txtQuestion
    End Sub

    Private Sub txtAnswer_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAnswer.TextChanged
        'Lead to update button being pushed
        FireItemChangedEvent()
    End Sub

    Private Sub txtQuestion_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtQuestion.TextChanged
        'Lead to update button being pushed
        FireItemChangedEvent()
    End Sub

    Private Sub cboAnswerLength_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAnswerLength.SelectedIndexChanged
        FireItemChangedEvent()
    End Sub

    Public Overrides Sub SetFocus()
        ' Places the caret in the question box without any selected text.
        txtQuestion.SelectionLength = 0
        txtQuestion.Focus()
    End Sub
End Class

End Namespace
