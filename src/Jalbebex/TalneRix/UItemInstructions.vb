' Edits an "Instructions" test item through one text box. SetValues loads trimmed data-item text
' into it, and every text change is reported through FireItemChangedEvent. The toolbar's clipboard
' buttons act on CurrentTextBox, which the text box's GotFocus handler sets. A help balloon is
' built on demand and closed when the control loses focus. Each handler catches exceptions and
' passes them to MExceptionHandler.
Imports Jalbebex


Namespace Jalbebex.TalneRix
Partial Public Class UItemInstructions
    Inherits UTestItem

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Type = "Instructions"

        InitializeComponent()

    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            ' If objDataItem is not a CItemInstructions, the cast throws, the catch reports it,
            ' and the box keeps its previous text.
            With CType(objDataItem, CItemInstructions)
                ' Assigning Text raises TextChanged, so loading values also fires the item-changed
                ' event.
                txtInstructions.Text = .Text.Trim
            End With
        Catch oExc As Exception
            MExceptionHandler.HandleException(Me.Name, oExc)
        End Try
    End Sub

    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        'this subroutine overrides the base method.
        Try
            Dim sItemText As String = String.Empty
            'if only numeric characters, don't bother checking spelling
            If txtInstructions.Text.Trim <> String.Empty Then
                If MUtilities.PreSpellCheck(txtInstructions.Text.Trim()) = True Then
                    txtInstructions.SelectionLength = 0
                    txtInstructions.Focus()
                    ' The yellow background shows which box is being checked while SpellCheckItem
                    ' runs; it is reset to White whether or not the check was canceled.
                    txtInstructions.BackColor = System.Drawing.Color.LightGoldenrodYellow
                    sItemText = txtInstructions.Text.Trim
                    MUtilities.SpellCheckItem(sItemText, blnSpellCheckCanceled)
                    txtInstructions.BackColor = System.Drawing.Color.White
                    ' The ByRef flag carries a cancel back to the caller; on cancel the box keeps
                    ' its old text instead of sItemText.
                    If blnSpellCheckCanceled Then
                        Exit Sub
                    Else
                        txtInstructions.Text = sItemText
                        txtInstructions.Focus()
                        txtInstructions.SelectionLength = 0
                    End If
                End If
            End If
        Catch oExc As Exception
            MExceptionHandler.HandleException(Me.Name, oExc)
        End Try
    End Sub

    Private Sub txtInstructions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstructions.GotFocus
        Me.CurrentTextBox = Me.txtInstructions
    End Sub

    Public Overrides Sub SetFocus()
        Try
            txtInstructions.SelectionLength = 0
            txtInstructions.Focus()
        Catch oExc As Exception
            MExceptionHandler.HandleException(Me.Name, oExc)
        End Try
    End Sub

    Private Sub ShowHelpBalloon()

        Try
            ' The balloon is built only when none is open, so clicking Help again while it is
            ' shown does nothing.
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = Me.PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = Me.PictureBox1.Image.Width
                HelpBalloon.Label.Height = Me.PictureBox1.Image.Height
                ' Label Left is 10, so adding 20 leaves a 10-pixel margin on each side; the height
                ' adds 45 above the label (its Top) and 35 below.
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(Me.ToolBar, True)
                ' Show places the balloon relative to the toolbar, and it is then moved 48 pixels
                ' to the right.
                HelpBalloon.Left += 48
            End If

        Catch exc As Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try

    End Sub


    Private Sub UItemInstructions_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        Try
            If HelpBalloon IsNot Nothing Then
                DirectCast(HelpBalloon, System.Windows.Forms.Form).Close()
                ' Clearing the reference makes the next Help click create a fresh balloon.
                HelpBalloon = Nothing
            End If
        Catch exc As Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

        Try
            Cursor.Current = Cursors.WaitCursor

            ' Cases match button positions, and 1 and 5 are separators with no action, so
            ' reordering the toolbar changes which action runs.
            Select Case ToolBar.Buttons.IndexOf(e.Button())
                Case 0 'Update
                    FireUpdateItemEvent()
                Case 1 'separator
                Case 2 'Cut
                    CurrentTextBox.Cut()
                Case 3 'copy
                    CurrentTextBox.Copy()
                Case 4 'paste
                    CurrentTextBox.Paste()
                Case 5 'separator
                Case 6 'Help
                    ShowHelpBalloon()
            End Select

        Catch exc As Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        Finally
            ' Finally restores the cursor even when an action throws.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub txtInstructions_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstructions.TextChanged
        FireItemChangedEvent()
    End Sub

End Class
End Namespace
