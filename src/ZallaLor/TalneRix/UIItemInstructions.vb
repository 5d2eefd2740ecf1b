' Edits the text of an instructions item. SetValues loads the item's trimmed text into
' txtInstructions, and SpellCheck runs that text through Utilities, writing the result back unless
' the check was canceled. The cut, copy and paste buttons act on CurrentTextBox, which the
' GotFocus handler sets to txtInstructions. Other toolbar buttons fire the update event or show
' PictureBox1's image in a modal window.
Namespace ZallaLor.TalneRix
Public Class UIItemInstructions
    Inherits UTestItem

    Public Sub New()
        Type = "Instructions"

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        ' DirectCast throws if objDataItem is not an ItemInstructions.
        Dim item As ItemInstructions = DirectCast(objDataItem, ItemInstructions)
        txtInstructions.Text = item.Text.Trim()
    End Sub

    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        Dim newText As String = String.Empty

        ' Blank or whitespace-only text skips the check and leaves spellCheckCanceled unchanged.
        If txtInstructions.Text.Trim() <> String.Empty Then
            If Utilities.PreSpellCheck(txtInstructions.Text.Trim()) Then
                txtInstructions.SelectionLength = 0
                txtInstructions.Focus()

                ' The highlight marks the box under check and is reset to white once
                ' SpellCheckItem returns.
                txtInstructions.BackColor = Color.LightGoldenrodYellow
                newText = txtInstructions.Text.Trim()
                Utilities.SpellCheckItem(newText, spellCheckCanceled)
                txtInstructions.BackColor = Color.White

                If spellCheckCanceled Then
                    ' On cancel the box keeps its original text, and focus and selection are not
                    ' reset.
                    Return
                Else
                    txtInstructions.Text = newText
                End If

                txtInstructions.Focus()
                txtInstructions.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub txtInstructions_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInstructions.GotFocus
        Me.CurrentTextBox = txtInstructions
    End Sub

    Public Overrides Sub SetFocus()
        txtInstructions.SelectionLength = 0
        txtInstructions.Focus()
    End Sub

    Private Sub ShowHelpBalloon()
        Dim exampleWindow As New ExampleWindow

        exampleWindow.PictureBox.Image = PictureBox1.Image
        exampleWindow.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        exampleWindow.Dispose()
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        ' The wait cursor stays up while the update event's handlers run.
        Cursor.Current = Cursors.WaitCursor
        Me.FireUpdateItemEvent()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        Me.CurrentTextBox.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        Me.CurrentTextBox.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        Me.CurrentTextBox.Paste()
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub

End Class
End Namespace
