' A Windows Forms editor control for one multiple-choice test item: a question, a marks value, six
' answer choices with a checkbox each marking it correct, and an optional picture. SetValues fills
' the controls from a CItemMultipleChoice, and from then on text, checkbox and picture edits call
' FireItemChangedEvent, while the Update button and Randomize call FireUpdateItemEvent. The
' GotFocus handlers record the last focused text box in CurrentTextBox so the toolbar's cut, copy
' and paste act on it. HelpBalloon is shared between the help button, which creates it, and the
' control's Leave handler, which closes it.
Namespace Jalbebex.TalneRix
Public Class UItemMultipleChoice
    Inherits UTestItem

    ''' <summary>
    ''' Full-size picture for the question; pic1 only ever shows a 56 by 56 thumbnail of it.
    ''' </summary>
    Public QuestionImage As Image

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Public Methods "
    ''' <summary>
    ''' Takes the base CDataItem but casts it to CItemMultipleChoice, so any other item type throws
    ''' at the cast and goes to the exception handler with no control changed.
    ''' </summary>
    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try

            Dim i As Integer = 0
            Dim objItemMultipleChoice As CItemMultipleChoice = DirectCast(objDataItem, CItemMultipleChoice)
            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            txtMarks.Text = objDataItem.Marks
            txtQuestion.Text = objItemMultipleChoice.Text.Trim

            Dim txtChoices() As TextBox = {txtChoice1, txtChoice2, txtChoice3, txtChoice4, txtChoice5, txtChoice6}
            Dim chkAnswers() As CheckBox = {chk1, chk2, chk3, chk4, chk5, chk6}

            ' Reads Choices(0) to Choices(5), so the item needs at least six choices; with fewer,
            ' the loop throws partway and the earlier boxes keep their new values.
            For i = 0 To 5
                txtChoices(i).Text = objItemMultipleChoice.Choices(i).Text.Trim
                chkAnswers(i).Checked = objItemMultipleChoice.Choices(i).Selected
            Next

            ' With no image on the item, QuestionImage and pic1 are left as they were rather than
            ' cleared.
            If Not objItemMultipleChoice.QuestionImage Is Nothing Then
                QuestionImage = objItemMultipleChoice.QuestionImage
                pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try
            ' The question box comes first, then the six choices, so c runs 0 to 6 over seven
            ' boxes.
            Dim txtItemTextBoxes() As TextBox = {txtQuestion, txtChoice1, txtChoice2, txtChoice3, txtChoice4, txtChoice5, txtChoice6}
            Dim c As Integer = 0
            Dim strSpellCheckedText As String = String.Empty
            For c = 0 To 6
                If txtItemTextBoxes(c).Text.Trim <> String.Empty Then
                    ' Blank boxes and boxes that PreSpellCheck rejects are skipped without focus
                    ' or highlighting.
                    If MUtilities.PreSpellCheck(txtItemTextBoxes(c).Text.Trim) Then
                        txtItemTextBoxes(c).SelectionLength = 0
                        txtItemTextBoxes(c).Focus()
                        txtItemTextBoxes(c).BackColor = Color.LightGoldenrodYellow
                        strSpellCheckedText = txtItemTextBoxes(c).Text.Trim
                        MUtilities.SpellCheckItem(strSpellCheckedText, blnSpellCheckCanceled)
                        ' The highlight is removed before the cancel test, so a cancelled box does
                        ' not stay yellow.
                        txtItemTextBoxes(c).BackColor = Color.White
                        If blnSpellCheckCanceled Then
                            ' On cancel, the current box keeps its old text and the boxes after it
                            ' are not checked.
                            Exit Sub
                        Else
                            ' Writes back whatever SpellCheckItem left in strSpellCheckedText,
                            ' trimmed of the outer spaces the original had.
                            txtItemTextBoxes(c).Text = strSpellCheckedText
                            txtItemTextBoxes(c).Focus()
                            txtItemTextBoxes(c).SelectionLength = 0
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ShowHelpBalloon()
        Try
            ' Builds a balloon only when none is open, so repeated help clicks do not stack
            ' balloons.
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height

                'Set size and location of balloon.
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                ' The label sits 10 px from the left and 45 px from the top, hence 20 extra width
                ' and 80 extra height; a 200 by 100 image gives a 220 by 180 balloon.
                HelpBalloon.Height = HelpBalloon.Label.Height + 80

                'Show help balloon
                HelpBalloon.Show(Me.ToolBar, True)
                ' Shifts the balloon 48 px right of where Show placed it next to the toolbar.
                HelpBalloon.Left += 48

            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub UItemMultipleChoice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        Try
            If Not HelpBalloon Is Nothing Then
                'Hide balloon
                HelpBalloon.Close()
                ' Cleared so the next help click in ShowHelpBalloon builds a new balloon.
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            ' A lone separator gets a leading zero and the caret goes after it, so typing "."
            ' gives "0." and the user keeps typing decimals; only the "." test trims spaces.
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
            ' Empty text is accepted here while typing; txtMarks_Leave requires a value once focus
            ' moves away.
            If txtMarks.Text.Trim <> String.Empty Then
                If IsNumeric(txtMarks.Text) Then
                    FireItemChangedEvent()
                Else
                    MessageBox.Show("Must be a numeric value.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Setting the text raises TextChanged again; "1" is numeric, so that second
                    ' pass calls FireItemChangedEvent. txtMarks.TextChanged is also handled by
                    ' txtItem_TextChanged.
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
                txtMarks.Text = "1"
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub
#End Region

#Region " Command Buttons "

    Private Sub tbPic1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
            ' EditPicture gets the current image and its result replaces it; a Nothing result
            ' removes the picture.
            QuestionImage = EditPicture(QuestionImage)
            If Not QuestionImage Is Nothing Then
                pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
                FireItemChangedEvent()
            Else
                pic1.Image = Nothing
                FireItemChangedEvent()
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub


    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Buttons are picked by position, so the cases follow toolbar order and indexes 1 and
            ' 5 are separators that do nothing.
            Select Case ToolBar.Buttons.IndexOf(e.Button)
                Case 0 'update
                    FireUpdateItemEvent()
                Case 1 'separator
                Case 2 'cut
                    CurrentTextBox.Cut()
                Case 3 'copy
                    CurrentTextBox.Copy()
                Case 4 'paste
                    CurrentTextBox.Paste()
                Case 5 'separator
                    'nothing
                Case 6 'help
                    ShowHelpBalloon()
            End Select
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            ' Runs even after an exception, so the wait cursor never stays on.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region " Private Methods "

    Private Sub btnRandomize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRandomize.Click
        Try
            Dim i As Integer = 0
            ' The ListBox is only a list of objects for RandomizeObjects and is never shown.
            Dim TempCollection As New ListBox
            Dim TempObject As CMultipleChoiceItem

            Dim txtChoices() As TextBox = {txtChoice1, txtChoice2, txtChoice3, txtChoice4, txtChoice5, txtChoice6}
            Dim chkAnswers() As CheckBox = {chk1, chk2, chk3, chk4, chk5, chk6}

            'Place fields in temp list box
            For i = 0 To txtChoices.Length - 1
                ' Blank choices are dropped, so after the shuffle the filled choices move to the
                ' top boxes; filled boxes 1, 3 and 5 end up in boxes 1 to 3 in some order.
                If txtChoices(i).Text.Trim <> String.Empty Then
                    TempObject = New CMultipleChoiceItem
                    TempObject.Text = txtChoices(i).Text.Trim
                    ' Each choice's text and checkbox state move as a pair, so shuffling keeps
                    ' which answers are correct.
                    TempObject.Checked = chkAnswers(i).Checked
                    TempCollection.Items.Add(TempObject)
                End If
            Next

            'Empty Controls
            For i = 0 To txtChoices.Length - 1
                ' Each clear raises the TextChanged and CheckedChanged handlers, which call
                ' FireItemChangedEvent.
                txtChoices(i).Text = String.Empty
                chkAnswers(i).Checked = False
            Next

            TempCollection = MUtilities.RandomizeObjects(TempCollection)

            'Re-fill the control in random order.
            For i = 0 To TempCollection.Items.Count - 1
                TempObject = DirectCast(TempCollection.Items(i), CMultipleChoiceItem)
                txtChoices(i).Text = TempObject.Text
                chkAnswers(i).Checked = TempObject.Checked
            Next

            TempCollection = Nothing
            FireUpdateItemEvent()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged, txtQuestion.TextChanged, txtChoice1.TextChanged, txtChoice2.TextChanged, txtChoice3.TextChanged, txtChoice4.TextChanged, txtChoice5.TextChanged, txtChoice6.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub CheckBoxes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.CheckedChanged, chk2.CheckedChanged, chk3.CheckedChanged, chk4.CheckedChanged, chk5.CheckedChanged, chk6.CheckedChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        ' These GotFocus handlers keep CurrentTextBox on the last focused box for cut, copy and
        ' paste.
        CurrentTextBox = txtMarks
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Private Sub txtChoice1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoice1.GotFocus
        CurrentTextBox = txtChoice1
    End Sub

    Private Sub txtChoice2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoice2.GotFocus
        CurrentTextBox = txtChoice2
    End Sub

    Private Sub txtChoice3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoice3.GotFocus
        CurrentTextBox = txtChoice3
    End Sub

    Private Sub txtChoice4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoice4.GotFocus
        CurrentTextBox = txtChoice4
    End Sub

    Private Sub txtChoice5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoice5.GotFocus
        CurrentTextBox = txtChoice5
    End Sub

    Private Sub txtChoice6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChoice6.GotFocus
        CurrentTextBox = txtChoice6
    End Sub

    Public Overrides Sub SetFocus()
        Try
            ' Clears the selection so focusing does not leave the question text highlighted.
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
