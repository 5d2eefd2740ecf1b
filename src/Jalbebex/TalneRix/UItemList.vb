' Edits one list-type question: SetValues copies a CItemList's number, marks, question text,
' fifteen list entries and optional image into the text boxes and a thumbnail, and later edits are
' reported only through FireItemChangedEvent from the change handlers. Each GotFocus handler
' records its box in CurrentTextBox, so the toolbar's cut, copy and paste act on the box that last
' had focus. SpellCheck walks the question box and the fifteen list boxes in order, writing
' corrected text back until the user cancels. Marks input is normalized and checked on every
' change and again when the box is left.
Imports Jalbebex
Imports System.ComponentModel
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class UItemList
    Inherits UTestItem

    ''' <summary>
    ''' Holds the full-size image, while pic1 shows only a 56x56 thumbnail of it; tbPic1 passes this
    ''' field to EditPicture and replaces it with the result.
    ''' </summary>
    Public QuestionImage As Image


    Public Sub New()
        MyBase.New()
        ' Sets the base-class Type tag before the designer controls are built.
        Type = "List"
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The cast fails for any other CDataItem subtype, and HandleException then catches it. If the
    ''' cast or any later lookup throws, the boxes already filled keep their new text. The remaining
    ''' boxes and the image keep whatever they held before.
    ''' </summary>
    Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            Dim objItemList As CItemList = CType(objDataItem, CItemList)

            ' A question number of 3 is shown as "3.".
            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            txtMarks.Text = objDataItem.Marks
            txtQuestion.Text = objItemList.Text.Trim
            txtListItem1.Text = objItemList.ListItems(0)
            txtListItem2.Text = objItemList.ListItems(1)
            txtListItem3.Text = objItemList.ListItems(2)
            txtListItem4.Text = objItemList.ListItems(3)
            txtListItem5.Text = objItemList.ListItems(4)
            txtListItem6.Text = objItemList.ListItems(5)
            txtListItem7.Text = objItemList.ListItems(6)
            txtListItem8.Text = objItemList.ListItems(7)
            txtListItem9.Text = objItemList.ListItems(8)
            txtListItem10.Text = objItemList.ListItems(9)
            txtListItem11.Text = objItemList.ListItems(10)
            txtListItem12.Text = objItemList.ListItems(11)
            txtListItem13.Text = objItemList.ListItems(12)
            txtListItem14.Text = objItemList.ListItems(13)
            txtListItem15.Text = objItemList.ListItems(14)

            ' With no image the previous QuestionImage and thumbnail are kept, not cleared.
            If Not objItemList.QuestionImage Is Nothing Then
                QuestionImage = objItemList.QuestionImage
                pic1.Image = ImageToThumbnail(QuestionImage, 56, 56)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The ByRef flag tells the caller whether the user cancelled, so it can stop checking further
    ''' items.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)

        Dim arrTextBoxes() As TextBox
        Dim i As Integer
        Dim strItem As String

        Try


            arrTextBoxes = New TextBox() {txtQuestion, txtListItem1, txtListItem2, txtListItem3, txtListItem4, _
            txtListItem5, txtListItem6, txtListItem7, txtListItem8, txtListItem9, _
            txtListItem10, txtListItem11, txtListItem12, txtListItem13, txtListItem14, _
            txtListItem15}
            i = 0
            strItem = String.Empty
            ' Indexes 0 to 15 cover all sixteen boxes: the question plus fifteen list items. Blank
            ' boxes are skipped, and PreSpellCheck decides which of the others are checked.
            For i = 0 To 15
                If arrTextBoxes(i).Text.Trim <> String.Empty Then
                    If PreSpellCheck(arrTextBoxes(i).Text.Trim) Then
                        arrTextBoxes(i).SelectionLength = 0
                        arrTextBoxes(i).Focus()
                        ' The yellow background marks the box being checked and is reset to white
                        ' once SpellCheckItem returns.
                        arrTextBoxes(i).BackColor = System.Drawing.Color.LightGoldenrodYellow
                        strItem = arrTextBoxes(i).Text.Trim
                        SpellCheckItem(strItem, blnSpellCheckCanceled)
                        arrTextBoxes(i).BackColor = System.Drawing.Color.White
                        ' On cancel the loop exits before the write-back, so this box keeps its
                        ' original text.
                        If blnSpellCheckCanceled Then Exit For
                        ' The trimmed, possibly corrected text replaces the box contents, so
                        ' leading and trailing spaces are dropped. The assignment also raises
                        ' TextChanged and therefore FireItemChangedEvent.
                        arrTextBoxes(i).Text = strItem
                        arrTextBoxes(i).Focus()
                        arrTextBoxes(i).SelectionLength = 0
                    End If
                End If
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every edit to the question, list or marks boxes raises the change notification. txtMarks
    ''' also has its own handler, so a numeric marks edit fires the event twice.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem15.TextChanged, txtListItem14.TextChanged, txtListItem13.TextChanged, _
    txtListItem12.TextChanged, txtListItem11.TextChanged, txtListItem10.TextChanged, _
    txtListItem9.TextChanged, txtListItem8.TextChanged, txtListItem7.TextChanged, _
    txtListItem6.TextChanged, txtListItem5.TextChanged, txtListItem4.TextChanged, _
    txtListItem3.TextChanged, txtListItem2.TextChanged, txtListItem1.TextChanged, _
    txtQuestion.TextChanged, txtMarks.TextChanged

        FireItemChangedEvent()

    End Sub

    Private Sub txtListItem15_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtListItem15.GotFocus
        ' CurrentTextBox is the target of the toolbar's Cut, Copy and Paste buttons.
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
    ''' Puts the caret in the question box with nothing selected.
    ''' </summary>
    Public Overrides Sub SetFocus()
        Try
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A balloon is built only when none is open or the old one was disposed, so repeated help
    ''' clicks do not stack balloons.
    ''' </summary>
    Private Sub ShowHelpBalloon()
        Try
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = PictureBox1.Image
                ' The image label sits at (10,45), and the balloon is the image size plus 20 wide
                ' and 80 high. A 200x100 image gives a 220x180 balloon.
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                ' The balloon is shown against the toolbar and then moved 48 pixels to the right.
                HelpBalloon.Show(ToolBar, True)
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub UItemList_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        Try
            If Not HelpBalloon Is Nothing Then
                ' Clearing the reference lets the next help click build a fresh balloon.
                HelpBalloon.Close()
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Setting Text here raises this handler again with the corrected value. Only the "." test
    ''' trims spaces; "," and "00" must match exactly.
    ''' </summary>
    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            If txtMarks.Text.Trim = "." Then
                txtMarks.Text = "0."
                ' The caret is placed after "0." so typing continues after the separator.
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "," Then
                txtMarks.Text = "0,"
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "00" Then
                txtMarks.Text = "0"
                txtMarks.SelectionStart = 1
            End If

            ' An empty box fires no event and shows no message; txtMarks_Leave deals with it
            ' instead.
            If txtMarks.Text.Trim <> String.Empty Then
                If IsNumeric(txtMarks.Text) Then
                    FireItemChangedEvent()
                Else
                    ' Text such as "1a" is rejected and replaced by "1". That assignment re-enters
                    ' this handler, which then fires the change event for the numeric value.
                    MessageBox.Show("Must be a numeric value.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtMarks.Text = "1"
                End If

            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        Try
            ' Leaving the box empty restores the value 1 after the warning.
            If txtMarks.Text.Trim = String.Empty Then
                MessageBox.Show("A value must be assigned to the Marks field. Marks can be turned off in the Document Settings with Show Marks = No.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtMarks.Text = "1"
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbPic1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
            ' EditPicture returns the edited image or Nothing, and Nothing clears the thumbnail.
            ' Either outcome is reported as a change.
            QuestionImage = EditPicture(QuestionImage)

            If Not QuestionImage Is Nothing Then
                pic1.Image = ImageToThumbnail(QuestionImage, 56, 56)

                FireItemChangedEvent()
            Else
                pic1.Image = Nothing
                FireItemChangedEvent()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim intPosition As Integer
            ' The toolbar is dispatched by button position: 0 updates the item, 2 to 4 cut, copy
            ' and paste in CurrentTextBox, and 6 shows help. Positions 1 and 5 do nothing.
            intPosition = ToolBar.Buttons.IndexOf(e.Button)

            Select Case intPosition
                Case 0
                    FireUpdateItemEvent()
                Case 1
                Case 2
                    CurrentTextBox.Cut()
                Case 3
                    CurrentTextBox.Copy()
                Case 4
                    CurrentTextBox.Paste()
                Case 5
                Case 6
                    ShowHelpBalloon()
            End Select

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            ' The cursor is restored in Finally, so it is reset even when an action throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub


End Class
End Namespace
