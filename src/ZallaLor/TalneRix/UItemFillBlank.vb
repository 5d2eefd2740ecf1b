' Provides the editing panel for a fill-in-the-blank test item. It loads a question's marks, text,
' answer, image and list of blanked words, and raises item-change events as the user edits.
' Double-clicking a word in the question replaces it with a numbered marker and underscores,
' records the word in Words, and rebuilds the answer text from the markers. m_intEditNumbering
' must stay in step with Words.Items.Count so each new marker gets the next number. Reset and
' Clear both empty Words and set the counter back to zero so that numbering restarts at 1.
Namespace ZallaLor.TalneRix
Public Class UItemFillBlank
    Inherits UTestItem

    Public QuestionImage As Image
    ''' <summary>
    ''' Holds the blanked words in marker order: the item at index n is the word for marker "(n+1)"
    ''' in the question text.
    ''' </summary>
    Public Words As ListBox = New ListBox

    ''' <summary>
    ''' Number given to the most recently inserted marker; it is set from Words.Items.Count on load,
    ''' so new blanks continue the existing numbering.
    ''' </summary>
    Private m_intEditNumbering As Int32

#Region "Subs"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Clears selection and sets focus to the text box      
    Public Overrides Sub SetFocus()
        txtQuestion.SelectionLength = 0
        txtQuestion.Focus()
    End Sub

#End Region 'Subs

#Region "Interface Subs"

    'Overrides sub MyBase.SetValues()
    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)

        ' The cast throws if a DataItem of another kind is passed, so only ItemFillBlank data may
        ' be loaded here.
        Dim objDataItemFillBlank As ItemFillBlank = CType(objDataItem, ItemFillBlank)

        'Load values from DataItem into Textboxes
        Me.lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
        Me.txtMarks.Text = objDataItem.Marks
        Me.txtQuestion.Text = objDataItemFillBlank.Text
        Me.txtAnswer.Text = objDataItemFillBlank.Answer
        Words = objDataItemFillBlank.Words
        ' An item loaded with three blanked words starts at 3, so the next double-click inserts
        ' "(4)".
        m_intEditNumbering = Words.Items.Count

        ' When the data item has no image, QuestionImage and the thumbnail keep whatever they held
        ' before.
        If Not objDataItemFillBlank.QuestionImage Is Nothing Then
            Me.QuestionImage = objDataItemFillBlank.QuestionImage
            Me.pic1.Image = Utilities.ImageToThumbnail(Me.QuestionImage, 56, 56)

        End If

    End Sub

    'Overrides sub MyBase.SpellCheck()
    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)

        Dim strText As String = String.Empty

        'Check to see if Text has been entered
        If Me.txtQuestion.Text.Trim <> String.Empty AndAlso Utilities.PreSpellCheck(Me.txtQuestion.Text.Trim) Then
            'Perform Spell Check
            ' We are forcing the background color of the textbox to pick 
            ' up on the spellcheck red squiggly during the spell check 
            Me.txtQuestion.SelectionLength = 0
            Me.txtQuestion.Focus()

            ' The colour stays on only while SpellCheckItem runs and is set back to white right
            ' after it returns, even when the user cancels.
            Me.txtQuestion.BackColor = Color.LightGoldenrodYellow
            strText = Me.txtQuestion.Text.Trim
            Utilities.SpellCheckItem(strText, spellCheckCanceled)
            Me.txtQuestion.BackColor = Color.White

            ' On cancel the question text is left as it was, and the flag also reaches the caller
            ' through the ByRef parameter.
            If spellCheckCanceled Then Exit Sub

            ' The question is rewritten with strText as it stands after SpellCheckItem, so the box
            ' ends up holding the trimmed text.
            Me.txtQuestion.Text = strText
            Me.txtQuestion.Focus()
            Me.txtQuestion.SelectionLength = 0

        End If

    End Sub

#End Region 'Interface Subs

#Region "Event Handlers"

    'Sets tracking variable to textbox that currently has focus
#Region "Sets tracking variable to textbox that currently has focus"
    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus

        ' CurrentTextBox is the target of the Cut, Copy and Paste toolbar buttons, so those act on
        ' whichever of the three boxes last had focus.
        CurrentTextBox = txtMarks

    End Sub

    Private Sub txtAnswer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnswer.GotFocus

        CurrentTextBox = txtAnswer

    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus

        CurrentTextBox = txtQuestion

    End Sub

#End Region 'Sets tracking variable to textbox that currently has focus

    ' Show example window 
    Private Sub ShowHelpBalloon()
        ' The dialog shows PictureBox1's image as an example and is disposed when it closes.
        Using objExampleWindow As New ExampleWindow()
            objExampleWindow.PictureBox.Image = PictureBox1.Image
            objExampleWindow.ShowDialog()
        End Using
    End Sub

    'Handle Marks Update Events
#Region "Handle Marks Update Events"
    ''' <summary>
    ''' A lone "." or "," becomes "0." or "0," with the caret after the separator, and "00"
    ''' collapses to "0"; setting Text raises this handler again, which then sees the corrected
    ''' value.
    ''' </summary>
    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged

        'Check if value entered into text box is valid number
        If Me.txtMarks.Text.Trim = "." Then
            Me.txtMarks.Text = My.Resources.stringNumber0 & "."
            Me.txtMarks.SelectionStart = 2
        ElseIf Me.txtMarks.Text = "," Then
            Me.txtMarks.Text = My.Resources.stringNumber0 & ","
            Me.txtMarks.SelectionStart = 2
        ElseIf Me.txtMarks.Text = "00" Then
            Me.txtMarks.Text = My.Resources.stringNumber0
            Me.txtMarks.SelectionStart = 1
        End If

        If Me.txtMarks.Text.Trim <> String.Empty Then

            ' An empty box raises no change event here, and txtMarks_Leave deals with it when
            ' focus moves away.
            If IsNumeric(Me.txtMarks.Text) Then

                FireItemChangedEvent()

            Else
                MessageBox.Show(My.Resources.stringMustBeNumericValue, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                ' The replacement text raises TextChanged again; it then passes IsNumeric and
                ' raises the item-changed event.
                Me.txtMarks.Text = My.Resources.stringNumber1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Leaving the box empty is refused: a message is shown and the resource default value is put
    ''' back.
    ''' </summary>
    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        If Me.txtMarks.Text.Trim = String.Empty Then

            MessageBox.Show(My.Resources.stringValueMustBeAssignedToMarks, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
            Me.txtMarks.Text = My.Resources.stringNumber1

        End If

    End Sub
#End Region 'Handle Marks Update Events

    'Edit Picture
#Region "Edit Picture"
    Private Sub ToolStripButtonPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPicture.Click
        ' EditPicture may return Nothing, and in that case the thumbnail is cleared; the
        ' item-changed event fires on both paths.
        Me.QuestionImage = EditPicture(Me.QuestionImage)

        If Not Me.QuestionImage Is Nothing Then
            Me.pic1.Image = Utilities.ImageToThumbnail(Me.QuestionImage, 56, 56)
            FireItemChangedEvent()
        Else
            Me.pic1.Image = Nothing
            FireItemChangedEvent()
        End If
    End Sub
#End Region 'Edit Picture

    'Handle Toolbar Events
#Region "Handle Toolbar Events"
    Private Sub ToolStripButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        ' The wait cursor is set back to the default only after FireUpdateItemEvent returns.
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
#End Region 'Handle Toolbar Events 

    'Double-clicking in textbox selects and blanks out word, also update talen answer textbox (txtAnswer)
    Private Sub txtQuestion_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.DoubleClick

        Dim intCount As Int32

        Dim strChar As String = String.Empty
        Dim intStartSelection, intEndSelection As Int32
        Dim intLetterFound As Int32
        Dim intRightCounter As Int32
        Dim intLeftCounter As Int32
        Dim strLetterToLeft As String = String.Empty
        Dim intLength As Int32
        Dim strWordSelected As String

        'Legal characters that needs to be considered part of a word
        Dim strValidLetters As String = "aàâáãäæåbcçdeéêëèfghïiîìíjklmnñoòóôőœøpqrstuùûúüűvwxyzöüß0123456789"

        Dim strOldText As String = String.Empty
        Dim strNewText As String = String.Empty
        Dim intLoop As Int32 = 0
        Dim strWordInserted As String
        Dim strWordReplacement As String

        ' Find out where the selection starts. 
        intStartSelection = txtQuestion.SelectionStart
        ' Find out where the selection ends. 
        intEndSelection = intStartSelection + txtQuestion.SelectionLength

        ' Apostrophes, both hyphens, slash and backslash are added, so words such as "don't" or
        ' "and/or" are treated as one word.
        strValidLetters = strValidLetters + "'-’/\"

        Dim strText = txtQuestion.Text

        'Move to nearest word until it finds valid letter at intEndSelection
        'Not pretty but a lot better than cpu and memory drain

        Dim maxLength As Int32 = strText.Length - 1

        ' Moves forward from the selection start to the first word character; it returns when the
        ' position passes the end of the text or the end of the selection.
        Do
            Try
                strChar = strText.Substring(intStartSelection, 1)
            Catch ex As Exception
                Return
            End Try


            intLetterFound = strValidLetters.IndexOf(strChar.ToLower)
            If intLetterFound = -1 Then
                intStartSelection += 1
            End If

            If intStartSelection > intEndSelection Then Exit Sub
        Loop While intLetterFound = -1

        ' Search left for first space encountered
        For intLeftCounter = intStartSelection To 0 Step -1
            ' Walks left to the first space; a non-word character also stops the walk when the
            ' character to its left is a non-word character too. If no stop is found, the loop
            ' ends with intLeftCounter at -1, so the word starts at index 0.
            strChar = strText.Substring(intLeftCounter, 1)

            If strChar = " " Then
                Exit For
            Else
                intLetterFound = strValidLetters.IndexOf(strChar.ToLower)
                If intLetterFound = -1 AndAlso intLeftCounter - 1 > -1 Then
                    strLetterToLeft = strText.Substring(intLeftCounter - 1, 1)
                    If strValidLetters.IndexOf(strLetterToLeft.ToLower) = -1 Then Exit For
                End If
            End If

        Next intLeftCounter

        ' Search right for first space encountered
        For intRightCounter = intStartSelection To maxLength

            ' Walks right to the first space, or to a non-word character followed by another; for
            ' "cat." followed by a space, the walk stops on the dot, so the dot is left out of the
            ' word.
            strChar = strText.Substring(intRightCounter, 1)

            If strChar = " " Then
                Exit For
            ElseIf strText.Length - 1 < intRightCounter + 1 Then
                ' Include the last character of the text when it belongs to the word
                If strValidLetters.IndexOf(strChar.ToLower) <> -1 Then intRightCounter += 1
                ' At the last character, the counter is moved one past it when that character is
                ' part of the word, so the word runs to the end of the text.
                Exit For
            Else
                strLetterToLeft = strText.Substring(intRightCounter + 1, 1)

                intLetterFound = strValidLetters.IndexOf(strChar.ToLower)
                If intLetterFound = -1 And strValidLetters.IndexOf(strLetterToLeft.ToLower) = -1 Then
                    Exit For
                End If

            End If

        Next intRightCounter

        ' Get new length of selected area
        intLength = intRightCounter - 1 - intLeftCounter

        ' For "The cat sat" with "cat" double-clicked, the left walk stops at 3 and the right walk
        ' at 7, so the length is 7-1-3 = 3 and the word is Substring(4, 3) = "cat".
        strWordSelected = strText.Substring(intLeftCounter + 1, intLength)

        'Ignore this condition if word is empty
        If strWordSelected.Trim = "" Then Exit Sub

        ' Incrementing before the Add keeps the counter equal to the new word's position in Words,
        ' counted from 1.
        m_intEditNumbering += 1

        Me.Words.Items.Add(strWordSelected)

        Me.txtQuestion.SelectionStart = intLeftCounter + 1
        Me.txtQuestion.SelectionLength = intLength

        Me.txtAnswer.SelectionStart = intLeftCounter + 1
        Me.txtAnswer.SelectionLength = intLength

        strWordInserted = String.Empty
        strWordReplacement = String.Empty
        ' The loop writes the word length plus four underscores: "cat" gets 7 underscores, so the
        ' question becomes "The (1)_______ sat".
        For intLoop = 0 To strWordSelected.Length - 1 + 4   '4 for the "(1)"
            strWordInserted += "_"
        Next intLoop

        txtQuestion.SelectedText = "(" & m_intEditNumbering.ToString & ")" & strWordInserted

        strText = Me.txtQuestion.Text

        ' Each "(n)" marker is followed by its word from Words, turning "The (1)_______ sat" into
        ' "The (1)cat_______ sat"; the escaped parentheses make the pattern match the literal
        ' marker.
        For intCount = 0 To Me.Words.Items.Count - 1
            strWordInserted = "\(" & (intCount + 1).ToString & "\)"
            strWordReplacement = "(" & (intCount + 1).ToString & ")" & Me.Words.Items(intCount).ToString
            strText = System.Text.RegularExpressions.Regex.Replace(strText, strWordInserted, strWordReplacement, System.Text.RegularExpressions.RegexOptions.ExplicitCapture)
        Next intCount
        strWordInserted = "_"
        ' Every underscore in the text is removed, the marker padding along with any the user
        ' typed, which leaves "The (1)cat sat" as the answer.
        strText = System.Text.RegularExpressions.Regex.Replace(strText, strWordInserted, String.Empty)

        Me.txtAnswer.Text = strText

        Cursor.Current = Cursors.Default
    End Sub

    'Handle TextChanged Event 
    Private Sub txtQuestion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged

        'Fire event if any changes were made
        FireItemChangedEvent()

    End Sub

    'Get original text with original underscores i.e.(1) to (Number of words + 1)
    Private Function GetOriginalText(ByVal strText As String) As String
        Try

            Dim intCount As Int32 = 0
            Dim strWordInserted As String = String.Empty
            Dim strWordReplacement As String = String.Empty

            ' Each "(n)" marker is replaced by the nth word itself, which drops the numbering, so
            ' "The (1)_______ sat" becomes "The cat_______ sat".
            For intCount = 0 To Me.Words.Items.Count - 1
                strWordInserted = "\(" & (intCount + 1).ToString & "\)"
                strWordReplacement = Me.Words.Items(intCount).ToString
                strText = System.Text.RegularExpressions.Regex.Replace(strText, strWordInserted, strWordReplacement)
            Next intCount

            ' Removing every underscore then gives back "The cat sat"; if an error occurs, it is
            ' handled and Nothing is returned.
            strWordInserted = "_"
            strText = System.Text.RegularExpressions.Regex.Replace(strText, strWordInserted, String.Empty)

            Return strText

        Catch ex As Exception
            ExceptionHandler.HandleException(ex)
            Return Nothing
        End Try
    End Function

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        ' The question goes back to its text before any words were blanked, and the answer is set
        ' to that same text before the word list is emptied.
        txtQuestion.Text = GetOriginalText(txtQuestion.Text.Trim)
        txtAnswer.Text = txtQuestion.Text

        ' Clear WordList
        Words.Items.Clear()

        ' Reset Numbering 
        m_intEditNumbering = Nothing

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Unlike Reset, this discards the question text itself rather than restoring the original
        ' words.
        txtQuestion.Text = String.Empty
        txtAnswer.Text = String.Empty

        'Clear Listbox, WordList
        Words.Items.Clear()

        ' Reset Numbering 
        m_intEditNumbering = Nothing

    End Sub

#End Region 'Event Handlers

End Class
End Namespace
