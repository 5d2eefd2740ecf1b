' Provides an editor for a two-choice (true/false) test item. SetValues copies a CItemTrueFalse's
' number, marks, question, the two choice texts, their selected flags and an optional image into
' the controls. Any later edit to a text box, radio button or the picture raises the base class's
' item-changed event. The GotFocus handlers record the last focused box in CurrentTextBox, and the
' toolbar's Cut, Copy and Paste act on that box. Each handler passes its exceptions to
' MExceptionHandler along with the control's name.
Option Strict On
Option Explicit On 

Imports Keyoti.RapidSpell
Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix

    Partial Public Class UItemTrueFalse
        Inherits UTestItem
        ''' <summary>
        ''' Full-size picture for the question, while pic1 only ever shows a 56x56 thumbnail of it;
        ''' the picture button hands this to EditPicture and stores whatever comes back.
        ''' </summary>
        Public QuestionImage As Image

#Region " Windows Form Designer generated code "
        '
        ' True False
        '
      Public Sub New()
            MyBase.New()
            ' The item type is set before InitializeComponent builds the child controls.
            Type = "True False"
            'This call is required by the Windows Form Designer.
            InitializeComponent()
            'Add any initialization after the InitializeComponent() call
         End Sub

#End Region

      Public Overrides Sub SetValues(ByVal objDataItem As TalneRix.CDataItem)
            '
            ' Assign this items values to the UI
            '
            Try
                Dim iAnswer As Integer = 0
                ' The cast throws if the item is not a CItemTrueFalse, and Choices must hold at
                ' least two entries; either failure lands in the Catch with the controls only
                ' partly filled.
                Dim objTrueFalse As CItemTrueFalse = CType(objDataItem, CItemTrueFalse)

                '
                ' Set number
                '
                lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
                '
                ' Marks
                '
                txtMarks.Text = objDataItem.Marks
                '
                ' Question
                '
                txtQuestion.Text = objTrueFalse.Text
                '
                ' Answer A
                '
                txtChoice1.Text = objTrueFalse.Choices(0).Text.Trim
                '
                ' Answer B
                '
                txtChoice2.Text = objTrueFalse.Choices(1).Text.Trim
                '
                ' Answers correct
                '
                opt1.Checked = objTrueFalse.Choices(0).Selected
                ' Assigning Text and Checked here can raise the TextChanged and CheckedChanged
                ' handlers below, so loading an item may itself fire item-changed events.
                opt2.Checked = objTrueFalse.Choices(1).Selected
                '
                ' Picture
                '
                If Not objTrueFalse.QuestionImage Is Nothing Then
                    ' When the item has no image, QuestionImage and pic1 are left as they were.
                    QuestionImage = objTrueFalse.QuestionImage
                    pic1.Image = MUtilities.ImageToThumbnail(QuestionImage, 56, 56)
                End If

            Catch ex As Exception
                MExceptionHandler.HandleException(Me.Name, ex)
            End Try
        End Sub

      ''' <summary>
      ''' Checks the question and both choices in that order; the ByRef flag is set by
      ''' SpellCheckItem and is how the caller learns the user stopped checking.
      ''' </summary>
      Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
            Dim objTextBoxes() As TextBox
            Dim iTextBoxCount As Integer
            Dim strText As String
            Const cntBOXES As Integer = 2

         Try

            ' ReDim takes an upper bound, so a bound of 2 gives the three slots 0 to 2, which is
            ' why the loop below runs while the index is <= cntBOXES.
            ReDim objTextBoxes(cntBOXES)

            objTextBoxes(0) = txtQuestion
            objTextBoxes(1) = txtChoice1
            objTextBoxes(2) = txtChoice2

            strText = String.Empty
            iTextBoxCount = 0

            While iTextBoxCount <= cntBOXES
               If objTextBoxes(iTextBoxCount).Text.Trim <> String.Empty Then
                  ' Boxes that are blank after trimming are skipped, and PreSpellCheck decides
                  ' whether a non-blank box is checked at all.
                  If MUtilities.PreSpellCheck(objTextBoxes(iTextBoxCount).Text.Trim) Then
                     objTextBoxes(iTextBoxCount).SelectionLength = 0
                     objTextBoxes(iTextBoxCount).Focus()
                     ' The yellow background marks the box under check while the spelling dialog
                     ' is open and is reset to white afterwards, even on cancel.
                     objTextBoxes(iTextBoxCount).BackColor = Color.LightGoldenrodYellow
                     strText = objTextBoxes(iTextBoxCount).Text.Trim

                     MUtilities.SpellCheckItem(strText, blnSpellCheckCanceled)

                     objTextBoxes(iTextBoxCount).BackColor = Color.White
                     If blnSpellCheckCanceled Then
                        ' On cancel the current box keeps its text and the remaining boxes are not
                        ' checked.
                        Exit Sub
                     End If
                     ' The corrected text is written back trimmed, so checking strips leading and
                     ' trailing spaces, and the assignment raises TextChanged.
                     objTextBoxes(iTextBoxCount).Text = strText
                     objTextBoxes(iTextBoxCount).Focus()
                     objTextBoxes(iTextBoxCount).SelectionLength = 0
                  End If
               End If
               iTextBoxCount += 1
            End While

         Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
         End Try
        End Sub

      Private Sub txtMarks_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMarks.GotFocus
         CurrentTextBox = txtMarks
        End Sub

      Private Sub txtQuestion_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuestion.GotFocus
         CurrentTextBox = txtQuestion
        End Sub

      Private Sub txtChoice1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice1.GotFocus
         CurrentTextBox = txtChoice1
        End Sub

      Private Sub txtChoice2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtChoice2.GotFocus
         CurrentTextBox = txtChoice2
        End Sub

      Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuestion.TextChanged, _
                                                                                                   txtMarks.TextChanged, _
                                                                                                   txtChoice1.TextChanged, _
                                                                                                   txtChoice2.TextChanged
            ' txtMarks is also handled by txtMarks_TextChanged, so a numeric Marks edit can raise
            ' the item-changed event from both handlers.
            FireItemChangedEvent()
        End Sub

      Private Sub RadioButtons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt2.CheckedChanged, opt1.CheckedChanged
            FireItemChangedEvent()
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

                ' Only one balloon exists at a time; while an undisposed one is showing, this does
                ' nothing.
                If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                    HelpBalloon = New CHelpBalloon()
                    HelpBalloon.Label.Image = PictureBox1.Image
                    HelpBalloon.Label.Left = 10
                    HelpBalloon.Label.Top = 45
                    ' The label is sized to the help image, and the balloon adds 20 to the width
                    ' and 80 to the height, so a 200x100 image gives a 220x180 balloon.
                    HelpBalloon.Label.Width = PictureBox1.Image.Width
                    HelpBalloon.Label.Height = PictureBox1.Image.Height
                    HelpBalloon.Width = HelpBalloon.Label.Width + 20
                    HelpBalloon.Height = HelpBalloon.Label.Height + 80
                    HelpBalloon.Show(ToolBar, True)
                    ' The offset is applied after Show, shifting the balloon 48 pixels to the
                    ' right of where it was placed against the toolbar.
                    HelpBalloon.Left += 48
                End If

            Catch ex As Exception
                MExceptionHandler.HandleException(Me.Name, ex)
            End Try
        End Sub

      Private Sub UItemTrueFalse_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
            Try

            ' Leaving the control closes the balloon and clears the reference, so the next help
            ' click builds a new one.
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

            ' A lone decimal separator gets a leading zero and the caret is placed after it: "."
            ' becomes "0." with SelectionStart 2. Each assignment re-enters this handler with the
            ' new text.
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
               ' Non-numeric text such as "abc" brings up a warning and is replaced by "1"; that
               ' assignment re-runs this handler, and because "1" is numeric it raises
               ' item-changed. Empty text is accepted here and only caught on Leave.
               If IsNumeric(txtMarks.Text) = True Then
                  FireItemChangedEvent()
               Else
                  MessageBox.Show("Must be a numeric value.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                  txtMarks.Text = "1"
               End If
            End If

            Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
            End Try
        End Sub

      Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
            Try

            ' Marks may not be left blank; it falls back to "1".
            If txtMarks.Text.Trim = String.Empty Then
               MessageBox.Show("A value must be assigned to the Marks field. Marks can be turned off in the Document Settings with Show Marks = No.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
               txtMarks.Text = "1"
            End If

            Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
            End Try
        End Sub

      Private Sub tbPic1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
            Try

            ' EditPicture's result replaces the stored image, and Nothing clears the thumbnail;
            ' both outcomes raise item-changed.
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

            ' Buttons are identified by their position, so reordering the toolbar buttons changes
            ' which action runs, and positions 1 and 5 do nothing.
            Select Case ToolBar.Buttons.IndexOf(e.Button)
               Case 0      'Update
                  FireUpdateItemEvent()
               Case 1      'Empty
                  ' Do Nothing
               Case 2      'Cut
                  ' CurrentTextBox is whichever of the four boxes last took focus through the
                  ' GotFocus handlers above.
                  CurrentTextBox.Cut()
               Case 3      'Copy
                  CurrentTextBox.Copy()
               Case 4      'Paste
                  CurrentTextBox.Paste()
               Case 5      'Empty
                  ' Do Nothing
               Case 6      'Example help
                  Me.ShowHelpBalloon()
            End Select

            Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
         Finally
            ' Finally restores the cursor even when an action throws.
            Cursor.Current = Cursors.Default
            End Try

        End Sub

    End Class

End Namespace
