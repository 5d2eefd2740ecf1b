' An editor panel for a list question with a question, a marks value, up to fifteen list entries
' and an optional picture. SetValues copies an ItemList into the text boxes and a 56x56 thumbnail.
' From then on, any edit, picture change or valid marks change raises FireItemChangedEvent. Each
' box's GotFocus handler records that box in CurrentTextBox, which is the box the toolbar's cut,
' copy and paste buttons act on. SpellCheck goes through the question and list boxes in order and
' writes back corrected text until the user cancels.
Namespace ZallaLor.TalneRix
Public Class UIItemList
    Inherits UTestItem

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        ' The inherited Type is set before InitializeComponent builds the child controls.
        Type = "List"

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds the full-size picture, while pic1 shows only a thumbnail of it.
    ''' ToolStripButtonPicture_Click passes this to EditPicture and replaces it with the result.
    ''' </summary>
    Public QuestionImage As Image

#End Region

#Region " Methods "

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)

        ' CType throws InvalidCastException if the item is not an ItemList, so callers must pass
        ' the matching item kind.
        Dim item As ItemList = CType(objDataItem, ItemList)

        lblNumber.Text = objDataItem.QuestionNumber.ToString & "."

        ' Assigning Text raises TextChanged, so loading values runs the marks validation and also
        ' fires item-changed events from inside SetValues.
        txtMarks.Text = objDataItem.Marks
        txtQuestion.Text = item.Text.Trim

        ' ListItems must hold at least fifteen entries, indexes 0 to 14, or these reads fail with
        ' an index error.
        txtListItem1.Text = item.ListItems(0)
        txtListItem2.Text = item.ListItems(1)
        txtListItem3.Text = item.ListItems(2)
        txtListItem4.Text = item.ListItems(3)
        txtListItem5.Text = item.ListItems(4)
        txtListItem6.Text = item.ListItems(5)
        txtListItem7.Text = item.ListItems(6)
        txtListItem8.Text = item.ListItems(7)
        txtListItem9.Text = item.ListItems(8)
        txtListItem10.Text = item.ListItems(9)
        txtListItem11.Text = item.ListItems(10)
        txtListItem12.Text = item.ListItems(11)
        txtListItem13.Text = item.ListItems(12)
        txtListItem14.Text = item.ListItems(13)
        txtListItem15.Text = item.ListItems(14)

        ' With no image, QuestionImage and pic1 keep whatever they held before, because nothing is
        ' cleared here.
        If Not item.QuestionImage Is Nothing Then
            QuestionImage = item.QuestionImage
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
        End If

    End Sub

    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        ' txtMarks is left out, so the numeric marks are never spell checked. The array order sets
        ' the order in which boxes are checked.
        Dim allTextBoxes() As TextBox = {txtQuestion,
                                        txtListItem1,
                                        txtListItem2,
                                        txtListItem3,
                                        txtListItem4,
                                        txtListItem5,
                                        txtListItem6,
                                        txtListItem7,
                                        txtListItem8,
                                        txtListItem9,
                                        txtListItem10,
                                        txtListItem11,
                                        txtListItem12,
                                        txtListItem13,
                                        txtListItem14,
                                        txtListItem15}

        Dim strTemp As String = String.Empty

        For i As Integer = 0 To allTextBoxes.Length - 1
            ' Blank boxes are skipped, and so are boxes whose trimmed text PreSpellCheck rejects.
            If allTextBoxes(i).Text.Trim <> String.Empty AndAlso Utilities.PreSpellCheck(allTextBoxes(i).Text.Trim) Then
                allTextBoxes(i).SelectionLength = 0
                allTextBoxes(i).Focus()
                ' The box is highlighted while its text is being checked. The color goes back to
                ' White before the cancel test, so a canceled check does not leave it yellow.
                allTextBoxes(i).BackColor = Color.LightGoldenrodYellow
                strTemp = allTextBoxes(i).Text.Trim

                Utilities.SpellCheckItem(strTemp, spellCheckCanceled)

                allTextBoxes(i).BackColor = Color.White

                ' On cancel, the current box keeps its original text and the later boxes are not
                ' checked. spellCheckCanceled is ByRef, so the caller sees the flag.
                If spellCheckCanceled Then Exit For

                ' Writes back whatever strTemp now holds, trimmed. If this changes the text,
                ' TextChanged raises an item-changed event.
                allTextBoxes(i).Text = strTemp
                allTextBoxes(i).Focus()
                allTextBoxes(i).SelectionLength = 0
            End If
        Next i

    End Sub

    ''' <summary>
    ''' One handler serves every box. txtMarks also has txtMarks_TextChanged, so a valid marks edit
    ''' raises FireItemChangedEvent from both handlers.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtQuestion.TextChanged,
        txtMarks.TextChanged,
        txtListItem1.TextChanged,
        txtListItem2.TextChanged,
        txtListItem3.TextChanged,
        txtListItem4.TextChanged,
        txtListItem5.TextChanged,
        txtListItem6.TextChanged,
        txtListItem7.TextChanged,
        txtListItem8.TextChanged,
        txtListItem9.TextChanged,
        txtListItem10.TextChanged,
        txtListItem11.TextChanged,
        txtListItem12.TextChanged,
        txtListItem13.TextChanged,
        txtListItem14.TextChanged,
        txtListItem15.TextChanged

        FireItemChangedEvent()

    End Sub

    ''' <summary>
    ''' These GotFocus handlers keep CurrentTextBox pointing at the last focused box, including
    ''' txtQuestion and txtMarks. The cut, copy and paste buttons depend on it.
    ''' </summary>
    Private Sub txtListItem15_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem15.GotFocus
        CurrentTextBox = txtListItem15
    End Sub

    Private Sub txtListItem14_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem14.GotFocus
        CurrentTextBox = txtListItem14
    End Sub

    Private Sub txtListItem13_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem13.GotFocus
        CurrentTextBox = txtListItem13
    End Sub

    Private Sub txtListItem12_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem12.GotFocus
        CurrentTextBox = txtListItem12
    End Sub

    Private Sub txtListItem11_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem11.GotFocus
        CurrentTextBox = txtListItem11
    End Sub

    Private Sub txtListItem10_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem10.GotFocus
        CurrentTextBox = txtListItem10
    End Sub

    Private Sub txtListItem1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem1.GotFocus
        CurrentTextBox = txtListItem1
    End Sub

    Private Sub txtListItem2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem2.GotFocus
        CurrentTextBox = txtListItem2
    End Sub

    Private Sub txtListItem3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem3.GotFocus
        CurrentTextBox = txtListItem3
    End Sub

    Private Sub txtListItem4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem4.GotFocus
        CurrentTextBox = txtListItem4
    End Sub

    Private Sub txtListItem5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem5.GotFocus
        CurrentTextBox = txtListItem5
    End Sub

    Private Sub txtListItem6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem6.GotFocus
        CurrentTextBox = txtListItem6
    End Sub

    Private Sub txtListItem7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem7.GotFocus
        CurrentTextBox = txtListItem7
    End Sub

    Private Sub txtListItem8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem8.GotFocus
        CurrentTextBox = txtListItem8
    End Sub

    Private Sub txtListItem9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem9.GotFocus
        CurrentTextBox = txtListItem9
    End Sub

    Private Sub txtQuestion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
        CurrentTextBox = txtQuestion
    End Sub

    Private Sub txtMarks_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
        CurrentTextBox = txtMarks
    End Sub

    ''' <summary>
    ''' Focusing txtQuestion also runs txtQuestion_GotFocus, which makes it the CurrentTextBox.
    ''' </summary>
    Public Overrides Sub SetFocus()

        txtQuestion.SelectionLength = 0
        txtQuestion.Focus()

    End Sub

    ''' <summary>
    ''' Shows PictureBox1's image in a modal ExampleWindow. Using disposes the dialog once it
    ''' closes.
    ''' </summary>
    Private Sub ShowHelpBalloon()
        Using dlg As New ExampleWindow

            dlg.PictureBox.Image = Me.PictureBox1.Image
            dlg.ShowDialog()
        End Using
    End Sub

    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged

        ' A lone separator is expanded, for example "." becomes stringNumber0 followed by ".", and
        ' "00" becomes stringNumber0. Each assignment re-enters this handler, but the new text no
        ' longer matches, so it does not loop. SelectionStart 2 and 1 put the caret at the end
        ' only when stringNumber0 is one character long.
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

        ' Empty text is ignored here and is handled on Leave. Non-numeric text such as "abc" shows
        ' a message and resets to stringNumber1, which re-enters this handler and fires the change
        ' if that value is numeric.
        If txtMarks.Text.Trim <> String.Empty Then
            If Not IsNumeric(txtMarks.Text) Then
                MessageBox.Show(My.Resources.stringMustBeNumericValue, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                txtMarks.Text = My.Resources.stringNumber1
            Else
                FireItemChangedEvent()
            End If
        End If

    End Sub

    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave

        ' Leaving the box empty is not allowed. Resetting to stringNumber1 raises TextChanged
        ' again, which runs the numeric check and the change event.
        If txtMarks.Text.Trim = String.Empty Then
            MessageBox.Show(My.Resources.stringValueMustBeAssignedToMarks, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
            txtMarks.Text = My.Resources.stringNumber1
        End If

    End Sub

    Private Sub ToolStripButtonPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPicture.Click

        ' EditPicture receives the current image and returns the new one, or Nothing, which clears
        ' the thumbnail. Both branches fire the change event.
        QuestionImage = EditPicture(QuestionImage)

        If Not QuestionImage Is Nothing Then
            pic1.Image = Utilities.ImageToThumbnail(QuestionImage, 56, 56)
            FireItemChangedEvent()
        Else
            pic1.Image = Nothing
            FireItemChangedEvent()
        End If

    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        ' The wait cursor is shown only while FireUpdateItemEvent runs.
        Cursor.Current = Cursors.WaitCursor

        FireUpdateItemEvent()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        ' The clipboard buttons act on the box that last had focus, as recorded by the GotFocus
        ' handlers.
        CurrentTextBox.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        CurrentTextBox.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        CurrentTextBox.Paste()
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub

#End Region

End Class
End Namespace
