' A test-item editing control for long-answer questions. SetValues loads the number, marks,
' question, answer, answer length and image from a CItemLongAnswer. Edits to any of these raise
' the inherited item-changed event. The GotFocus handlers record the last focused text box in
' CurrentTextBox, which the toolbar's cut, copy and paste act on. SpellCheck checks the question
' and then the answer. The help balloon is created on demand and closed when the control loses
' focus.
Namespace Jalbebex.TalneRix
Public Class UItemLongAnswer
    Inherits UTestItem
    'PROPERTIES:
    Public QuestionImage As Image

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The order of these entries matters because SetValues uses PageSize directly as the
        ' index: 0 selects "0 Page" and 4 selects "1 Page".
        cboAnswerLength.Items.Add("0 Page")
        cboAnswerLength.Items.Add("1/4 Page")
        cboAnswerLength.Items.Add("1/2 Page")
        cboAnswerLength.Items.Add("3/4 Page")
        cboAnswerLength.Items.Add("1 Page")

    End Sub

#End Region

#Region " Methods "

    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            ' If the item is not a CItemLongAnswer, the cast throws before any field is set, and
            ' the handler below reports it.
            Dim objItem As CItemLongAnswer = CType(objDataItem, CItemLongAnswer)

            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            ' Each assignment here raises its control's change handler, so loading an item also
            ' fires the item-changed event.
            txtMarks.Text = objDataItem.Marks

            txtQuestion.Text = objItem.Text
            txtAnswer.Text = objItem.Answer
            ' A PageSize outside 0 to 4 throws here, and the image below is then left unloaded.
            cboAnswerLength.SelectedIndex = objItem.PageSize

            ' If the item has no image, QuestionImage and the thumbnail keep whatever they held
            ' before.
            If Not objItem.QuestionImage Is Nothing Then
                QuestionImage = objItem.QuestionImage
                ' The full image stays in QuestionImage for editing, and only a 56 by 56 thumbnail
                ' is displayed.
                pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try
            Dim lstTextBoxes() As TextBox = {txtQuestion, txtAnswer}
            Dim intIndex As Integer = 0
            Dim strSuggestion As String = String.Empty

            ' The bounds 0 To 1 match the two-element array, so the question is checked before the
            ' answer.
            For intIndex = 0 To 1
                If lstTextBoxes(intIndex).Text.Trim <> String.Empty Then
                    If MUtilities.PreSpellCheck(lstTextBoxes(intIndex).Text.Trim) Then

                        'Turn off highlight
                        lstTextBoxes(intIndex).SelectionLength = 0

                        lstTextBoxes(intIndex).Focus()

                        ' The yellow background shows which box is being checked and is reset to
                        ' white afterwards.
                        lstTextBoxes(intIndex).BackColor = Color.LightGoldenrodYellow
                        strSuggestion = lstTextBoxes(intIndex).Text.Trim()

                        ' strSuggestion is passed so the spell checker can return the corrected
                        ' text. The cancel flag is ByRef so the caller can stop checking later
                        ' items too.
                        MUtilities.SpellCheckItem(strSuggestion, blnSpellCheckCanceled)
                        lstTextBoxes(intIndex).BackColor = Color.White

                        If blnSpellCheckCanceled Then
                            'If canceled, quit spell check
                            Exit Sub
                        Else
                            ' The trimmed text is written back even when nothing was corrected, so
                            ' surrounding whitespace is dropped and the TextChanged handler fires
                            ' the item-changed event.
                            lstTextBoxes(intIndex).Text = strSuggestion

                            'Turn off highlight
                            lstTextBoxes(intIndex).Focus()

                            lstTextBoxes(intIndex).SelectionLength = 0
                        End If
                    End If
                End If

            Next intIndex

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ShowHelpBalloon()
        Try
            ' The balloon is created only when none is open, so repeated clicks while it is shown
            ' do nothing.
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon()

                HelpBalloon.Label.Image = PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                ' The balloon is sized around the image with fixed margins. For example, a 200 by
                ' 100 image gives a 220 by 180 balloon.
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height

                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(ToolBar, True)
                ' The offset is applied after Show, shifting the positioned balloon 48 pixels to
                ' the right.
                HelpBalloon.Left += 48
            End If


        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub UItemLongAnswer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        Try
            'Close Help Balloon
            If Not HelpBalloon Is Nothing Then
                HelpBalloon.Close()
                ' Clearing the reference lets the next help click build a new balloon.
                HelpBalloon = Nothing
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbPic1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
            ' EditPicture returning Nothing clears the picture. Both branches report a change.
            QuestionImage = EditPicture(QuestionImage)
            If QuestionImage Is Nothing Then
                pic1.Image = Nothing
                FireItemChangedEvent()
            Else
                pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
                FireItemChangedEvent()
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The cases follow button positions on the toolbar, so reordering its buttons changes
            ' which action runs. Indexes 1 and 5 are separators.
            Select Case ToolBar.Buttons.IndexOf(e.Button)

                Case 0 'Update Item
                    FireUpdateItemEvent()

                Case 1 'Separator

                Case 2 'Cut
                    CurrentTextBox.Cut()

                Case 3 'Copy
                    CurrentTextBox.Copy()

                Case 4 'Paste
                    CurrentTextBox.Paste()

                Case 5 'Separator

                Case 6
                    ShowHelpBalloon()

            End Select

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)

        Finally
            ' Restoring the cursor in Finally ensures the wait cursor is cleared even when an
            ' action throws.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            ' A lone "." or "," becomes "0." or "0," with the caret after two characters, and "00"
            ' collapses to "0". Each rewrite re-enters this handler with the new text.
            If txtMarks.Text.Trim = "." Then
                txtMarks.Text = "0."
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "," Then
                'Intl
                txtMarks.Text = "0,"
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "00" Then
                txtMarks.Text = "0"
                txtMarks.SelectionStart = 1
            End If

            ' Empty text fires no change and shows no message. Emptiness is caught on leaving the
            ' box instead.
            If txtMarks.Text.Trim <> String.Empty Then
                If IsNumeric(txtMarks.Text) Then
                    FireItemChangedEvent()
                Else
                    MessageBox.Show("Must be a numeric value.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Resetting to "1" re-enters this handler, which then fires the item-changed
                    ' event for the valid value.
                    txtMarks.Text = "1"
                End If
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        Try
            If txtMarks.Text.Trim = String.Empty Then
                MessageBox.Show("A value must be assigned to the Marks field. Marks can be turned off in the Document Settings with Show Marks = No.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' A blank Marks field is never left behind, because it becomes 1 on exit.
                txtMarks.Text = "1"
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        ' These three handlers keep CurrentTextBox pointing at the last focused box for the
        ' toolbar's cut, copy and paste.
        CurrentTextBox = txtMarks
    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.GotFocus
        CurrentTextBox = txtAnswer
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Private Sub txtAnswer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtQuestion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub cboAnswerLength_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAnswerLength.SelectedIndexChanged
        FireItemChangedEvent()
    End Sub

#End Region

#Region " Overloads "

    ''' <summary>
    ''' Moving focus to the question box also updates CurrentTextBox through its GotFocus handler.
    ''' </summary>
    Public Overrides Sub SetFocus()
        Try
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region


End Class
End Namespace
