' Provides a Windows Forms editor for a matching question: 15 rows, each with a left text box, a
' right text box and a match label. SetValues loads a CItemMatching into the question, marks, rows
' and picture. Edits in the text boxes raise FireItemChangedEvent, and the GotFocus handler
' records CurrentTextBox, which the toolbar's cut, copy and paste act on. SpellCheck walks the
' question, then the left boxes, then the right boxes. The randomize button realigns each right
' text to the row its label names, shuffles those texts, and rewrites the boxes and labels so the
' pairing is kept.
Imports System.Windows.Forms
Imports Jalbebex.TalneRix.MUtilities

Namespace Jalbebex.TalneRix
Public Class UItemMatching
    Inherits Jalbebex.TalneRix.UTestItem

    ''' <summary>
    ''' Holds the full-size picture, while pic1 shows only a 56 by 56 thumbnail of it. SetValues and
    ''' the picture toolbar button set it, and it becomes Nothing when the picture editor returns
    ''' Nothing.
    ''' </summary>
    Public QuestionImage As System.Drawing.Image

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The cast fails for anything that is not a CItemMatching, and the Catch reports it.
    ''' LeftColumn, RightColumn and Match are read at indexes 0 to 14, so each must hold at least 15
    ''' entries. Setting these texts raises the TextChanged handlers below, so loading can itself
    ''' fire FireItemChangedEvent.
    ''' </summary>
    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            Dim itemMatching As CItemMatching
            Dim leftTB() As TextBox
            Dim rightTB() As TextBox
            Dim matchlbl() As Label
            Dim i As Integer

            itemMatching = CType(objDataItem, CItemMatching)

            'Set the common fields
            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            txtMarks.Text = objDataItem.Marks
            txtQuestion.Text = itemMatching.Text.Trim

            'Set the specific values
            Dim items() As TextBox = New TextBox() {txtLeft1, txtLeft2, txtLeft3, txtLeft4, txtLeft5, txtLeft6, txtLeft7, _
                                                    txtLeft8, txtLeft9, txtLeft10, txtLeft11, txtLeft12, txtLeft13, _
                                                    txtLeft14, txtLeft15}
            leftTB = items
            items = New TextBox() {txtRight1, txtRight2, txtRight3, txtRight4, txtRight5, txtRight6, txtRight7, _
                                                    txtRight8, txtRight9, txtRight10, txtRight11, txtRight12, txtRight13, _
                                                    txtRight14, txtRight15}
            rightTB = items
            Dim labels() As Label = New Label() {lblMatch1, lblMatch2, lblMatch3, lblMatch4, lblMatch5, lblMatch6, lblMatch7, _
                                                    lblMatch8, lblMatch9, lblMatch10, lblMatch11, lblMatch12, lblMatch13, _
                                                    lblMatch14, lblMatch15}
            matchlbl = labels

            ' Index i in all three arrays refers to the same displayed row, number i + 1.
            For i = 0 To 14
                leftTB(i).Text = itemMatching.LeftColumn(i)
                rightTB(i).Text = itemMatching.RightColumn(i)
                matchlbl(i).Text = itemMatching.Match(i)
            Next

            ' When the item has no picture, QuestionImage and pic1 keep whatever they held before
            ' this call.
            If Not itemMatching.QuestionImage Is Nothing Then
                Me.QuestionImage = itemMatching.QuestionImage
                Me.pic1.Image = MUtilities.ImageToThumbnail(Me.QuestionImage, 56, 56)
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The boxes are checked in array order: question, left 1 to 15, then right 1 to 15. Match
    ''' labels and marks are not checked. Blank boxes, and boxes that PreSpellCheck rejects, are
    ''' skipped.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try
            Dim items() As TextBox
            Dim newString As String = String.Empty
            Dim index As Integer = 0

            items = New TextBox() {txtQuestion, txtLeft1, txtLeft2, txtLeft3, txtLeft4, txtLeft5, txtLeft6, txtLeft7, _
                                                    txtLeft8, txtLeft9, txtLeft10, txtLeft11, txtLeft12, txtLeft13, _
                                                    txtLeft14, txtLeft15, txtRight1, txtRight2, txtRight3, txtRight4, _
                                                    txtRight5, txtRight6, txtRight7, txtRight8, txtRight9, txtRight10, _
                                                    txtRight11, txtRight12, txtRight13, txtRight14, txtRight15}

            For index = 0 To items.Length - 1
                If Not items(index).Text.Trim = String.Empty Then
                    If MUtilities.PreSpellCheck(items(index).Text.Trim) Then
                        items(index).SelectionLength = 0
                        items(index).Focus()
                        ' The box is tinted while its text is being checked and set back to white
                        ' afterwards, even when the check is canceled.
                        items(index).BackColor = Color.LightGoldenrodYellow
                        newString = items(index).Text.Trim
                        MUtilities.SpellCheckItem(newString, blnSpellCheckCanceled)
                        items(index).BackColor = Color.White
                        ' On cancel the method returns before writing back, so this box keeps its
                        ' text and the remaining boxes are not checked. Otherwise the trimmed
                        ' result replaces the text, which drops leading and trailing spaces even
                        ' when no word changed.
                        If blnSpellCheckCanceled Then Return
                        items(index).Text = newString

                        items(index).Focus()
                        items(index).SelectionLength = 0
                    End If
                End If
            Next

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the question and all row boxes. txtMarks has its own TextChanged handler
    ''' below, which validates the value before reporting a change.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged, txtLeft1.TextChanged, txtLeft2.TextChanged, _
                                            txtLeft3.TextChanged, txtLeft4.TextChanged, txtLeft5.TextChanged, txtLeft6.TextChanged, _
                                            txtLeft7.TextChanged, txtLeft8.TextChanged, txtLeft9.TextChanged, _
                                            txtLeft10.TextChanged, txtLeft11.TextChanged, txtLeft12.TextChanged, txtLeft13.TextChanged, txtLeft14.TextChanged, _
                                            txtRight10.TextChanged, txtRight11.TextChanged, txtRight12.TextChanged, txtRight13.TextChanged, txtRight14.TextChanged, _
                                            txtLeft15.TextChanged, txtRight9.TextChanged, _
                                            txtRight8.TextChanged, txtRight7.TextChanged, txtRight6.TextChanged, txtRight5.TextChanged, _
                                            txtRight4.TextChanged, txtRight3.TextChanged, txtRight2.TextChanged, txtRight1.TextChanged, _
                                            txtRight15.TextChanged

        FireItemChangedEvent()
    End Sub

    ''' <summary>
    ''' CurrentTextBox is the box that ToolBar_ButtonClick cuts, copies and pastes on. Because
    ''' txtMarks is included here, those actions can also apply to the marks field.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus, txtLeft1.GotFocus, _
                        txtQuestion.GotFocus, txtRight15.GotFocus, txtLeft1.GotFocus, txtLeft2.GotFocus, _
                        txtLeft3.GotFocus, txtLeft4.GotFocus, txtLeft5.GotFocus, txtLeft6.GotFocus, _
                        txtLeft7.GotFocus, txtLeft8.GotFocus, txtLeft9.GotFocus, _
                        txtLeft10.GotFocus, txtLeft11.GotFocus, txtLeft12.GotFocus, txtLeft13.GotFocus, txtLeft14.GotFocus, txtLeft15.GotFocus, _
                        txtRight10.GotFocus, txtRight11.GotFocus, txtRight12.GotFocus, txtRight13.GotFocus, txtRight14.GotFocus, _
                        txtRight9.GotFocus, _
                        txtRight8.GotFocus, txtRight7.GotFocus, txtRight6.GotFocus, txtRight5.GotFocus, _
                        txtRight4.GotFocus, txtRight3.GotFocus, txtRight2.GotFocus, txtRight1.GotFocus

        CurrentTextBox = CType(sender, TextBox)
    End Sub

    Public Overrides Sub SetFocus()
        Try
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A new balloon is built only when none exists or the old one was disposed, so repeated clicks
    ''' do not stack balloons. Its size is the image plus margins. For example, a 200 by 100 image
    ''' gives a 220 by 180 balloon with the image placed at 10, 45. After it is shown against the
    ''' toolbar, it is moved 48 pixels to the right.
    ''' </summary>
    Private Sub ShowHelpBalloon()
        Try
            If (HelpBalloon Is Nothing) OrElse (HelpBalloon.IsDisposed) Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = Me.PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = Me.PictureBox1.Image.Width
                HelpBalloon.Label.Height = Me.PictureBox1.Image.Height
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(ToolBar, True)
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The balloon is reset to Nothing so that the next ShowHelpBalloon creates a fresh one instead
    ''' of reusing a closed one.
    ''' </summary>
    Private Sub UItemOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            If Not HelpBalloon Is Nothing Then
                HelpBalloon.Close()
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works in three stages: realign the right texts to the rows their labels name, shuffle them,
    ''' then write them back with relabelled matches. For example, suppose rows 1 and 2 have left
    ''' texts, labels 2 and 1, and right texts A and B. Realigning gives row 1 B and row 2 A. If the
    ''' shuffle then returns A before B, right 1 becomes A and label 2 becomes 1, while right 2
    ''' becomes B and label 1 becomes 2.
    ''' </summary>
    Private Sub btnRandomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRandomize.Click

        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim arrQuestionNumbers() As String
            Dim leftTB() As TextBox
            Dim rightTB() As TextBox
            Dim matchlbl() As Label
            Dim listRight As ListBox
            Dim objMatching As CMatchingItem
            Dim rightText As String = String.Empty
            Dim matchText As String = String.Empty
            ' Both arrays have 15 slots, indexes 0 to 14, one per row.
            Dim arrRightText() As String = New String(14) {}
            Dim arrNewText() As String = New String(14) {}

            ' The ListBox is used only as a list of objects to pass to RandomizeObjects. It is
            ' never placed on the form.
            listRight = New ListBox

            Dim items() As TextBox = New TextBox() {txtLeft1, txtLeft2, txtLeft3, txtLeft4, txtLeft5, txtLeft6, txtLeft7, _
                                                    txtLeft8, txtLeft9, txtLeft10, txtLeft11, txtLeft12, txtLeft13, _
                                                    txtLeft14, txtLeft15}
            leftTB = items
            items = New TextBox() {txtRight1, txtRight2, txtRight3, txtRight4, txtRight5, txtRight6, txtRight7, _
                                                    txtRight8, txtRight9, txtRight10, txtRight11, txtRight12, txtRight13, _
                                                    txtRight14, txtRight15}
            rightTB = items
            Dim labels() As Label = New Label() {lblMatch1, lblMatch2, lblMatch3, lblMatch4, lblMatch5, lblMatch6, lblMatch7, _
                                                    lblMatch8, lblMatch9, lblMatch10, lblMatch11, lblMatch12, lblMatch13, _
                                                    lblMatch14, lblMatch15}
            matchlbl = labels

            ' Each entry is a row number followed by a dot. Wherever the code needs the number, it
            ' drops the last character before parsing.
            arrQuestionNumbers = New String() {"1.", "2.", "3.", "4.", "5.", "6.", "7.", "8.", "9.", "10.", _
                                   "11.", "12.", "13.", "14.", "15."}

            ' The realigning loop reads the right texts from arrRightText and writes them into
            ' arrNewText. If row 1 matches 2 and row 2 matches 1, reading the array it writes
            ' would give row 2 the text just written into row 1.
            For i = 0 To 14
                arrRightText(i) = rightTB(i).Text
                arrNewText(i) = rightTB(i).Text
            Next

            For i = 0 To 14
                If leftTB(i).Text.Trim <> String.Empty Then
                    matchText = matchlbl(i).Text.Trim
                    For j = 0 To 14
                        rightText = arrQuestionNumbers(j)
                        ' Rows with a base item are realigned first, so row i holds the text its
                        ' match number points to. The number is parsed from the label, so a blank
                        ' or non-numeric label throws and the handler reports it. The boxes are only
                        ' rewritten after every row is parsed. A number outside 1 to 15 finds no slot, and
                        ' the row keeps its current text.
                        If Integer.Parse(matchText) = Integer.Parse((rightText.Substring(0, rightText.Length - 1))) Then
                            arrNewText(i) = arrRightText(j).Trim
                            Exit For
                        End If
                    Next
                End If
            Next

            For i = 0 To 14
                ' Empty right texts are left out, so the list can hold fewer than 15 entries. Only
                ' the first Count boxes receive entries, and the rest are cleared.
                If arrNewText(i) <> String.Empty Then
                    ' Each entry pairs a realigned right text with the number of the row it
                    ' belongs to, so the pairing survives the shuffle. Rows with a blank left box
                    ' still contribute their current right text.
                    objMatching = New CMatchingItem
                    objMatching.Right = arrNewText(i).Trim
                    objMatching.Match = arrQuestionNumbers(i).Substring(0, arrQuestionNumbers(i).Length - 1)
                    listRight.Items.Add(objMatching)
                End If
            Next

            'randomize the list
            listRight = MUtilities.RandomizeObjects(listRight)

            'Associate the match to the text(right) column
            For i = 0 To listRight.Items.Count - 1
                ' Here i is the entry's new position, so right box i + 1 receives its text.
                objMatching = CType(listRight.Items(i), CMatchingItem)
                rightTB(i).Text = objMatching.Right
                For j = 0 To 14
                    ' This finds the row whose number equals the entry's Match and sets that row's
                    ' label to the new position i + 1. Labels of rows whose realigned text was
                    ' empty are not touched here.
                    If Integer.Parse(arrQuestionNumbers(j).Substring(0, arrQuestionNumbers(j).Length - 1)) = Integer.Parse(objMatching.Match) Then
                        matchlbl(j).Text = arrQuestionNumbers(i).Substring(0, arrQuestionNumbers(i).Length - 1)
                        Exit For
                    End If
                Next
            Next

            ' Clears the boxes beyond the shuffled entries. With 15 entries, the range is empty
            ' and nothing is cleared.
            For i = listRight.Items.Count To 14
                rightTB(i).Text = String.Empty
            Next

            listRight = Nothing

            FireUpdateItemEvent()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Setting txtMarks.Text inside this handler raises it again, so each replacement is validated
    ''' on that second pass. A non-numeric entry is reset to 1, and that reset re-enters the handler
    ''' and fires the change. Empty text is allowed here and is dealt with in txtMarks_Leave.
    ''' </summary>
    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            'Replace the first zero with the selection cursor on the right of the decimal place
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

            If Not txtMarks.Text.Trim = String.Empty Then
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

    ''' <summary>
    ''' Blank marks are accepted while the user is typing but not when focus leaves the field.
    ''' Leaving it blank restores 1, which then passes through txtMarks_TextChanged.
    ''' </summary>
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

    ''' <summary>
    ''' EditPicture receives the current image and returns the image to keep. When it returns
    ''' Nothing, the thumbnail is cleared. Either way the item is reported as changed.
    ''' </summary>
    Private Sub tbPic1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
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

    ''' <summary>
    ''' The case is chosen by the clicked button's position in the toolbar. Positions 1 and 5 do
    ''' nothing. The Finally block restores the cursor even when an action throws.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Cursor.Current = Cursors.WaitCursor
            Select Case Me.ToolBar.Buttons.IndexOf(e.Button)
                Case 0
                    FireUpdateItemEvent()
                Case 1
                Case 2
                    Me.CurrentTextBox.Cut()
                Case 3
                    Me.CurrentTextBox.Copy()
                Case 4
                    Me.CurrentTextBox.Paste()
                Case 5
                Case 6
                    ShowHelpBalloon()
            End Select
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
