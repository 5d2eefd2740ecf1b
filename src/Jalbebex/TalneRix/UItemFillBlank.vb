' Edits a fill-in-the-blank test item. Double-clicking a word in the question box appends that
' word to the Words list and replaces it in the question with a numbered marker "(n)" plus
' underscores. The answer box is then rebuilt from the question, with each marker followed by its
' word. SetValues loads a CItemFillBlank and takes over its Words list, and the numbering counter
' must keep pace with that list so marker n always matches entry n-1. Reset restores the text
' without blanks, Clear empties everything, and edits to marks, question or picture raise the
' item-changed event.
Imports System.Text.RegularExpressions

Namespace Jalbebex.TalneRix
Partial Public Class UItemFillBlank
    Inherits Jalbebex.TalneRix.UTestItem
    ''' <summary>
    ''' Full-size question picture. pic1 shows only a 56 by 56 thumbnail of it, and this becomes
    ''' Nothing when EditPicture returns no image.
    ''' </summary>
    Public QuestionImage As Image
    ''' <summary>
    ''' Words chosen as blanks, in blank order: entry i answers the marker "(i+1)". After SetValues
    ''' this is the data item's own list box object, so new blanks change the item's list as well.
    ''' </summary>
    Public Words As New ListBox

    ''' <summary>
    ''' Number of the most recent blank. It is raised before each new marker is written and reset to
    ''' 0 whenever the Words list is cleared.
    ''' </summary>
    Dim m_intEditNumbering As Integer = 0
    Dim m_intAnswerNumbering As Integer = 0

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' The item must be a CItemFillBlank. Any other type makes the conversion throw, and the
    ''' handler then leaves the boxes partly filled. When the item has no picture, the current
    ''' picture and thumbnail are kept.
    ''' </summary>
    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            Dim objItemFillBlank As CItemFillBlank = objDataItem
            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            txtMarks.Text = objDataItem.Marks
            txtQuestion.Text = objItemFillBlank.Text
            txtAnswer.Text = objItemFillBlank.Answer
            Words = objItemFillBlank.Words
            ' Blanks already made keep their numbers; the next one is numbered after them.
            m_intEditNumbering = Words.Items.Count
            If Not objItemFillBlank.QuestionImage Is Nothing Then
                Me.QuestionImage = objItemFillBlank.QuestionImage
                pic1.Image = MUtilities.ImageToThumbnail(Me.QuestionImage, 56, 56)
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the trimmed question box is checked, and only when it is non-blank and PreSpellCheck
    ''' allows it. The yellow background marks the box while SpellCheckItem runs.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try
            Dim strText As String = String.Empty
            If txtQuestion.Text.Trim <> String.Empty Then
                If MUtilities.PreSpellCheck(txtQuestion.Text.Trim) = True Then
                    txtQuestion.SelectionLength = 0
                    txtQuestion.Focus()
                    txtQuestion.BackColor = Color.LightGoldenrodYellow
                    strText = Me.txtQuestion.Text.Trim
                    MUtilities.SpellCheckItem(strText, blnSpellCheckCanceled)
                    txtQuestion.BackColor = Color.White
                    ' On cancel the box keeps its old text, and its background has already gone
                    ' back to white.
                    If blnSpellCheckCanceled = True Then Exit Sub
                    ' The checked text is written back trimmed, so leading and trailing spaces are
                    ' dropped from the question.
                    txtQuestion.Text = strText
                    txtQuestion.Focus()
                    txtQuestion.SelectionLength = 0
                End If
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        ' The toolbar's Cut, Copy and Paste act on CurrentTextBox, so each box records itself here
        ' when it gains focus.
        CurrentTextBox = txtMarks
    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.GotFocus
        CurrentTextBox = txtAnswer
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Private Sub ShowHelpBalloon()
        Try
            ' Only one balloon exists at a time, so another help click while it is open does
            ' nothing.
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon

                HelpBalloon.Label.Image = PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                ' The label takes the help picture's size and the balloon adds 20 pixels of width
                ' and 80 of height; a 200 by 100 image gives a 220 by 180 balloon.
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(Me.ToolBar, True)
                ' Shifted 48 pixels right after Show has placed it against the toolbar.
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub UItemFillBlank_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            ' Dropping the reference lets the next help click build a fresh balloon.
            If Not HelpBalloon Is Nothing Then
                HelpBalloon.Close()
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            ' A lone separator is completed to a number ("." becomes "0." with the caret after
            ' it), and "00" collapses to "0". Each assignment raises TextChanged again, and the
            ' new text then passes the numeric test.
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
            If txtMarks.Text.Trim <> String.Empty Then
                ' Empty text fires nothing here, because txtMarks_Leave fills it in. Non-numeric
                ' text is replaced by 1, which re-enters this handler and fires the change there.
                If IsNumeric(txtMarks.Text) = True Then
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
            ' Whether EditPicture returns an image or Nothing, the thumbnail is updated and the
            ' item is marked changed.
            Me.QuestionImage = Me.EditPicture(Me.QuestionImage)
            If Not Me.QuestionImage Is Nothing Then
                pic1.Image = MUtilities.ImageToThumbnail(Me.QuestionImage, 56, 56)
                Me.FireItemChangedEvent()
            Else
                pic1.Image = Nothing
                Me.FireItemChangedEvent()
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            ' The Finally block restores the cursor even when a case exits early.
            Cursor.Current = Cursors.WaitCursor
            ' Buttons are matched by position: 0 updates the item, 2 to 4 cut, copy and paste in
            ' the last focused box, 6 shows help, and 1 and 5 do nothing.
            Select Case ToolBar.Buttons.IndexOf(e.Button)
                Case 0 : FireUpdateItemEvent()
                Case 1 : Exit Sub
                Case 2 : CurrentTextBox.Cut()
                Case 3 : CurrentTextBox.Copy()
                Case 4 : CurrentTextBox.Paste()
                Case 5 : Exit Sub
                Case 6 : ShowHelpBalloon()
            End Select
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub txtQuestion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.DoubleClick
        Try
            Dim strWord As String
            Dim intStart As Integer = 0
            Dim intEnd As Integer = 0
            Dim intPosition As Integer = 0
            Dim intLength As Integer = 0
            Dim intBlankLength As Integer = 0
            ' Characters counted as part of a word, compared after lowercasing. Apostrophes and
            ' the hyphen are added below so that contractions and hyphenated words stay whole.
            Dim strValidChars As String = "aàâáãäæåbcçdeéêëèfghïiîìíjklmnñoòóôœøpqrstuùûúüvwxyzöüß0123456789"
            Dim intResult As Integer = 0
            Dim strPattern As String = String.Empty
            Dim strReplacement As String = String.Empty
            Dim intI As Integer = 0
            Dim strBlanks As String = String.Empty
            Dim strText As String = String.Empty
            Dim intSelectionStart As Integer = 0

            strWord = String.Empty
            intStart = 0
            intEnd = 0
            intPosition = 0
            strBlanks = String.Empty

            intSelectionStart = txtQuestion.SelectionStart()
            strValidChars = strValidChars + "'-’"
            strText = txtQuestion.Text
            intEnd = strText.Length - 1

            ' With the caret at the very end of the text there is no character under it, so
            ' Substring throws and the double-click is ignored.
            Try
                strWord = strText.Substring(intSelectionStart, 1)
            Catch
                Exit Sub
            End Try

            intResult = strValidChars.IndexOf(strWord.ToLower)

            If intResult = -1 Then Exit Sub

            ' Walks left to the first non-word character. If the word starts the text, the loop
            ' runs out and leaves intStart at -1, so intStart + 1 is still the first letter.
            For intStart = intSelectionStart To 0 Step -1
                strWord = strText.Substring(intStart, 1)
                intResult = strValidChars.IndexOf(strWord.ToLower)
                If intResult = -1 Then Exit For
            Next

            ' Walks right the same way, and running off the end leaves intEnd equal to the text
            ' length. The loop bound is read once, before intEnd starts changing.
            For intEnd = intSelectionStart To intEnd
                strWord = strText.Substring(intEnd, 1)
                intResult = strValidChars.IndexOf(strWord.ToLower)
                If intResult = -1 Then Exit For
            Next

            ' In "The cat sat" with the caret at 5, intStart stops at 3 and intEnd at 7, so the
            ' length is 7 - 1 - 3 = 3 and the word at 4 is "cat".
            intLength = intEnd - 1 - intStart
            strWord = strText.Substring(intStart + 1, intLength)
            If strWord.Trim = "" Then
                Exit Sub
            Else
                ' The counter rises just as the word is added, keeping blank n paired with Words
                ' entry n-1.
                m_intEditNumbering += 1
                Words.Items.Add(strWord)
                txtQuestion.SelectionStart = intStart + 1
                txtQuestion.SelectionLength = intLength
                txtAnswer.SelectionStart = intStart + 1
                txtAnswer.SelectionLength = intLength

                strPattern = String.Empty
                strReplacement = String.Empty
                strBlanks = String.Empty
                strBlanks = String.Empty
                ' Four more underscores than the word has letters, so "cat" gets 7 and the marker
                ' becomes "(1)_______".
                For intI = 0 To (strWord.Length - 1) + 4
                    strBlanks += "_"
                Next
                txtQuestion.SelectedText = "(" & m_intEditNumbering.ToString & ")" & strBlanks
                strText = txtQuestion.Text

                ' Rebuilds the whole answer from the question, putting every word back after its
                ' marker; "The (1)_______ sat" becomes "The (1)cat_______ sat".
                For intI = 0 To Words.Items.Count - 1
                    strPattern = "\(" & (intI + 1).ToString & "\)"
                    strReplacement = "(" & (intI + 1).ToString & ")" & Words.Items.Item(intI).ToString
                    strText = Regex.Replace(strText, strPattern, strReplacement, RegexOptions.ExplicitCapture)
                Next
                ' Stripping all underscores then gives "The (1)cat sat". Any underscores typed in
                ' the question are stripped from the answer as well.
                strPattern = "_"
                strText = Regex.Replace(strText, strPattern, String.Empty)
                txtAnswer.Text = strText
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Every question edit, including a marker inserted by a double-click, marks the item changed.
    ''' </summary>
    Private Sub txtQuestion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged
        Try
            Me.FireItemChangedEvent()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the blanking: each "(n)" becomes Words entry n-1 and every underscore is removed,
    ''' so "The (1)_______ sat" gives "The cat sat". Returns Nothing after a handled exception.
    ''' </summary>
    Private Function GetOriginalText(ByVal strText As String) As String
        Try
            Dim intI As Integer = 0
            Dim strPattern As String = String.Empty
            Dim strReplacement As String = String.Empty

            For intI = 0 To Words.Items.Count - 1
                strPattern = "\(" & (intI + 1).ToString & "\)"
                strReplacement = Words.Items.Item(intI).ToString
                strText = Regex.Replace(strText, strPattern, strReplacement)
            Next
            strPattern = "_"
            strText = Regex.Replace(strText, strPattern, String.Empty)
            GetOriginalText = strText
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
            Return Nothing
        End Try
    End Function

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try

            ' The restored question also becomes the answer, and with the list and counter
            ' emptied, numbering restarts at 1.
            txtQuestion.Text = GetOriginalText(txtQuestion.Text.Trim)
            txtAnswer.Text = txtQuestion.Text
            Words.Items.Clear()
            m_intEditNumbering = 0
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the boxes, list and counter together so that numbering and Words stay in step.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            txtQuestion.Text = String.Empty
            txtAnswer.Text = String.Empty
            Words.Items.Clear()
            m_intEditNumbering = 0
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the caret in the question box with no selection.
    ''' </summary>
    Public Overrides Sub SetFocus()
        Try
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

End Class
End Namespace
