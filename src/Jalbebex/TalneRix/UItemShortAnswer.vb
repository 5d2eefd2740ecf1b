' A Windows Forms control edits a short-answer test item: question text, model answer, marks,
' number of answer lines and an optional picture. SetValues loads a CItemShortAnswer into the
' controls. Later edits to any of these raise FireItemChangedEvent from the base UTestItem.
' GotFocus handlers record the last focused text box in CurrentTextBox so the toolbar's cut, copy
' and paste act on it. A help balloon is built on demand from the toolbar and closed when the
' control loses focus.
Namespace Jalbebex.TalneRix
Public Class UItemShortAnswer
    Inherits UTestItem

#Region " Class Variables "

    ''' <summary>
    ''' Holds the full-size picture, while pic1 shows only a 56x56 thumbnail of it; EditPicture
    ''' receives and replaces this field.
    ''' </summary>
    Public QuestionImage As Image

#End Region

#Region " Class Methods "

    Public Sub New()

        MyBase.New()

        Type = "Short Answer"

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The cast to CItemShortAnswer runs before any control is set, so a different CDataItem type
    ''' leaves the controls untouched and goes to the exception handler.
    ''' </summary>
    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            Dim objItem As CItemShortAnswer = CType(objDataItem, CItemShortAnswer)
            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            ' Assigning the text boxes raises their TextChanged handlers, so loading an item also
            ' fires item-changed events and the numeric check on marks.
            txtMarks.Text = objDataItem.Marks
            txtQuestion.Text = objItem.Text
            txtAnswer.Text = objItem.Answer

            ' NumberOfLines
            If objItem.NumberOfLines < 1 Then
                ' The answer-line count is clamped to 1 through 10; for example 0 shows as 1 and
                ' 15 shows as 10.
                updnAnswerLines.Text = "1"
            ElseIf objItem.NumberOfLines > 10 Then
                updnAnswerLines.Text = "10"
            Else
                updnAnswerLines.Text = objItem.NumberOfLines.ToString
            End If

            ' Image
            If Not objItem.QuestionImage Is Nothing Then
                ' When the item has no picture, the existing QuestionImage and thumbnail are left
                ' as they were.
                QuestionImage = objItem.QuestionImage
                pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The ByRef flag carries a cancel back to the caller; once it is set, the method returns
    ''' without writing the checked text back.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try

            Dim objTextBoxes() As TextBox = New TextBox() {txtQuestion, txtAnswer}

            Dim intTextBox As Integer
            Dim strTextOut As String = String.Empty
            ' The bound of 1 covers the two boxes at indexes 0 and 1, question first, then answer.
            For intTextBox = 0 To CLng(1)
                If objTextBoxes(intTextBox).Text.Trim <> String.Empty Then

                    Dim blnPreSpellCheck As Boolean = MUtilities.PreSpellCheck(objTextBoxes(intTextBox).Text.Trim)

                    '//If we no longer have text, don't bother with the spell check
                    If blnPreSpellCheck Then
                        objTextBoxes(intTextBox).SelectionLength = 0
                        objTextBoxes(intTextBox).Focus()
                        ' The yellow background marks the box being checked; it is reset to white
                        ' before the cancel test, so a cancelled box is restored too.
                        objTextBoxes(intTextBox).BackColor = Color.LightGoldenrodYellow
                        strTextOut = objTextBoxes(intTextBox).Text.Trim
                        MUtilities.SpellCheckItem(strTextOut, blnSpellCheckCanceled)
                        objTextBoxes(intTextBox).BackColor = Color.White

                        If blnSpellCheckCanceled Then
                            Return
                        End If

                        ' Writes back the trimmed, corrected text, which drops any leading or
                        ' trailing spaces and raises TextChanged again.
                        objTextBoxes(intTextBox).Text = strTextOut
                        objTextBoxes(intTextBox).Focus()
                        objTextBoxes(intTextBox).SelectionLength = 0
                    End If

                End If
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the three text boxes; txtMarks also has its own TextChanged handler below, so a
    ''' valid marks edit runs both.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged, txtAnswer.TextChanged, txtQuestion.TextChanged
        FireItemChangedEvent()
    End Sub
#End Region
#Region " Methods "

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        CurrentTextBox = txtMarks
    End Sub
    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.GotFocus
        CurrentTextBox = txtAnswer
    End Sub
    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Public Overrides Sub SetFocus()

        Try
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ShowHelpBalloon()
        Try
            ' A new balloon is built only when none exists or the old one is disposed, so repeated
            ' Help clicks don't stack balloons.
            If HelpBalloon Is Nothing OrElse (HelpBalloon IsNot Nothing AndAlso HelpBalloon.IsDisposed = True) Then
                HelpBalloon = New CHelpBalloon()
                HelpBalloon.Label.Image = Me.PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                ' The balloon is sized from the help image: the label sits at (10, 45), with 20
                ' pixels added to the width and 80 to the height.
                HelpBalloon.Label.Width = Me.PictureBox1.Image.Width
                HelpBalloon.Label.Height = Me.PictureBox1.Image.Height
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(Me.ToolBar, True)
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

    Private Sub UItemShortAnswer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            ' Setting the reference to Nothing lets ShowHelpBalloon build a fresh balloon next
            ' time.
            If Not HelpBalloon Is Nothing Then
                HelpBalloon.Close()
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub updnAnswerLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles updnAnswerLines.ValueChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            ' A lone "." or "," gets a leading zero, with the caret placed after it at position 2,
            ' so IsNumeric accepts it; "00" becomes "0". Only the "." test trims spaces.
            If txtMarks.Text.Trim = "." Then
                txtMarks.Text = "0."
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "," Then
                txtMarks.Text = "0,"
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "00" Then
                txtMarks.Text = "0"
                txtMarks.SelectionStart = 1
            End If
            ' Empty text is let through here and handled by txtMarks_Leave. Non-numeric text is
            ' replaced with "1", which runs this handler again and fires the change event for the
            ' new value.
            If txtMarks.Text.Trim <> String.Empty Then
                If IsNumeric(txtMarks.Text) Then
                    FireItemChangedEvent()
                Else
                    MessageBox.Show("Must be a numeric value.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtMarks.Text = "1"
                End If
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        Try
            ' An empty Marks field is not allowed once focus moves away; it is reset to the
            ' default of 1.
            If txtMarks.Text.Trim = String.Empty Then
                MessageBox.Show("A value must be assigned to the Marks field. Marks can be turned off in the Document Settings with Show Marks = No.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtMarks.Text = "1"
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbPic1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
            ' EditPicture returns the new image or Nothing; Nothing clears the thumbnail. Both
            ' branches report the item as changed.
            QuestionImage = EditPicture(QuestionImage)
            If Not QuestionImage Is Nothing Then
                Me.pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
                FireItemChangedEvent()
            Else
                Me.pic1.Image = Nothing
                FireItemChangedEvent()
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Buttons are handled by their position on the toolbar; indexes 1 and 5 are separators
            ' and do nothing. The Finally block restores the cursor on every path.
            Dim intIndex As Integer = ToolBar.Buttons.IndexOf(e.Button)
            Select Case intIndex
                Case 0 : FireUpdateItemEvent()
                Case 1 ': Separator
                Case 2 : CurrentTextBox.Cut()
                Case 3 : CurrentTextBox.Copy()
                Case 4 : CurrentTextBox.Paste()
                Case 5 ': Separator
                Case 6 : ShowHelpBalloon()
            End Select
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
End Namespace
