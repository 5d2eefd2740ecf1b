' Editor control for a two-choice true/false test item. SetValues loads a data item into the text
' boxes, radio buttons and thumbnail, and edits raise the base class's item-changed event. Each
' text box records itself as CurrentTextBox on focus, so the toolstrip's cut, copy and paste act
' on the last focused box. SpellCheck walks the question and both choices in order, and the marks
' box is corrected and validated as the user types and again when it loses focus.
Namespace ZallaLor.TalneRix
Public Class UItemTrueFalse
    Inherits UTestItem

    ''' <summary>
    ''' Full-size picture for the question; pic1 shows only a 56x56 thumbnail built from it, and the
    ''' picture button edits this original.
    ''' </summary>
    Public QuestionImage As System.Drawing.Image

    Public Sub New()
        Type = "True False"
        InitializeComponent()
    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        Dim objItem As ItemTrueFalse
        ' Implicit narrowing cast, so the passed item must really be an ItemTrueFalse or the
        ' assignment fails at run time.
        objItem = objDataItem

        lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
        txtMarks.Text = objDataItem.Marks

        txtQuestion.Text = objItem.Text
        ' Choices 0 and 1 map to the two choice boxes, so the item needs at least two choices.
        txtChoice1.Text = objItem.Choices(0).Text.Trim
        txtChoice2.Text = objItem.Choices(1).Text.Trim

        ' Assigning Checked and Text here raises the change handlers, so loading an item also
        ' fires item-changed events.
        opt1.Checked = objItem.Choices(0).Selected
        opt2.Checked = objItem.Choices(1).Selected

        ' With no image on the item, QuestionImage and pic1 keep what they held before.
        If Not objItem.QuestionImage Is Nothing Then
            QuestionImage = objItem.QuestionImage
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
        End If
    End Sub

    ''' <summary>
    ''' Utilities.SpellCheckItem sets the ByRef flag; once it is true the loop stops before writing
    ''' back the current box and skips the rest.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        Dim arrEntries() As TextBox = {txtQuestion, txtChoice1, txtChoice2}
        Dim i As Integer = 0
        Dim strText As String = String.Empty

        For i = 0 To 2
            If Not arrEntries(i).Text.Trim = String.Empty Then
                ' Blank boxes and boxes that PreSpellCheck rejects are passed over.
                If Utilities.PreSpellCheck(arrEntries(i).Text.Trim) Then
                    arrEntries(i).SelectionLength = 0
                    arrEntries(i).Focus()
                    arrEntries(i).BackColor = System.Drawing.Color.LightGoldenrodYellow
                    strText = arrEntries(i).Text.Trim
                    Utilities.SpellCheckItem(strText, spellCheckCanceled)
                    ' The colour is restored before the cancel check, so a cancelled box does not
                    ' stay highlighted.
                    arrEntries(i).BackColor = System.Drawing.Color.White
                    If spellCheckCanceled Then Exit Sub
                    ' Writing the checked text back stores it trimmed and raises TextChanged,
                    ' which marks the item changed.
                    arrEntries(i).Text = strText
                    arrEntries(i).Focus()
                    arrEntries(i).SelectionLength = 0
                End If
            End If
        Next
    End Sub

#Region "Event Handlers"

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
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

    ''' <summary>
    ''' txtMarks.TextChanged is also handled by txtMarks_TextChanged, so one edit to the marks can
    ''' fire the item-changed event twice.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged, txtQuestion.TextChanged, txtChoice1.TextChanged, txtChoice2.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub RadioButtons_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opt1.CheckedChanged, opt2.CheckedChanged
        FireItemChangedEvent()
    End Sub

#End Region

    Public Overrides Sub SetFocus()
        txtQuestion.SelectionLength = 0
        txtQuestion.Focus()
    End Sub

    ''' <summary>
    ''' Shows PictureBox1's image in a modal ExampleWindow and disposes the window once it closes.
    ''' </summary>
    Private Sub ShowHelpBalloon()
        Dim objFrmExampleWindow As ExampleWindow
        objFrmExampleWindow = New ExampleWindow
        objFrmExampleWindow.PictureBox.Image = Me.PictureBox1.Image
        objFrmExampleWindow.ShowDialog()
        objFrmExampleWindow.Dispose()
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        ' A lone separator gets the zero resource put in front of it, and "00" collapses to that
        ' resource. Each assignment re-enters this handler with the new text.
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

        ' Empty text passes here without complaint; the Leave handler deals with it.
        If Not txtMarks.Text.Trim = String.Empty Then
            If IsNumeric(txtMarks.Text) Then
                FireItemChangedEvent()
            Else
                MessageBox.Show(My.Resources.stringMustBeNumericValue, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                ' Replacing non-numeric input re-enters this handler with the new value.
                txtMarks.Text = My.Resources.stringNumber1
            End If
        End If
    End Sub

    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        If txtMarks.Text.Trim = String.Empty Then
            MessageBox.Show(My.Resources.stringValueMustBeAssignedToMarks, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
            txtMarks.Text = My.Resources.stringNumber1
        End If
    End Sub

#Region "ToolStrip"

    ''' <summary>
    ''' EditPicture can return Nothing, which clears the thumbnail; both branches mark the item
    ''' changed.
    ''' </summary>
    Private Sub ToolStripButtonPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPicture.Click
        QuestionImage = EditPicture(QuestionImage)
        If QuestionImage Is Nothing = False Then
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
            FireItemChangedEvent()
        Else
            pic1.Image = Nothing
            FireItemChangedEvent()
        End If
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        ' The wait cursor covers the synchronous update raised through FireUpdateItemEvent.
        Cursor.Current = Cursors.WaitCursor
        FireUpdateItemEvent()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        ' Acts on whichever box last had focus, including txtMarks.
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

#End Region
   
End Class
End Namespace
