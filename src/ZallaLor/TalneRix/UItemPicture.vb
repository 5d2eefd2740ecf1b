' Edit control for a picture item with a caption, built on UTestItem. SetValues loads the caption
' and image from an ItemPicture; the full image stays in Picture while pic1 shows a 56x56
' thumbnail. Caption edits and picture changes raise the item-changed event. Toolbar buttons edit
' the picture, request an update, show an example image, or cut, copy and paste in CurrentTextBox,
' which the caption box becomes when it gains focus.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Imaging

Namespace ZallaLor.TalneRix
Partial Public Class UItemPicture
    Inherits UTestItem


    ''' <summary>
    ''' Full-size image, kept apart from the thumbnail so EditPicture gets the original.
    ''' </summary>
    Public Picture As Image

    Sub New()
        Me.Type = "Picture"
        InitializeComponent()
    End Sub

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        ' Implicit narrowing cast: a DataItem that is not an ItemPicture throws here.
        Dim udtItem As ItemPicture = objDataItem

        Me.txtCaption.Text = udtItem.Text.Trim

        ' With no picture, the previous Picture and thumbnail are left as they were.
        If Not udtItem.Picture Is Nothing Then
            Me.Picture = udtItem.Picture
            Me.pic1.Image = Utilities.ImageToThumbnail(Picture, 56, 56)
        End If
    End Sub

    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        Dim strTemp As String = String.Empty

        ' Whitespace-only captions are not checked.
        If Me.txtCaption.Text.Trim <> String.Empty Then
            If Utilities.PreSpellCheck(Me.txtCaption.Text.Trim) Then
                Me.txtCaption.SelectionLength = 0
                Me.txtCaption.Focus()
                Me.txtCaption.BackColor = Color.LightGoldenrodYellow
                ' The check runs on a copy, so the caption changes only if the check is not
                ' cancelled.
                strTemp = Me.txtCaption.Text.Trim
                Utilities.SpellCheckItem(strTemp, spellCheckCanceled)
                ' The highlight is reset before the cancel test, so a cancelled check also
                ' restores the colour.
                Me.txtCaption.BackColor = Color.White
                If spellCheckCanceled Then Exit Sub
                ' The trimmed text is written back, dropping leading and trailing spaces.
                Me.txtCaption.Text = strTemp
                Me.txtCaption.Focus()
                Me.txtCaption.SelectionLength = 0
            End If
        End If
    End Sub

    Private Sub txtCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtCaption_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.GotFocus
        CurrentTextBox = Me.txtCaption
    End Sub

    Private Sub ShowHelpBalloon()
        Dim udtWindow As New ExampleWindow
        ' Shows the image in PictureBox1, not the item's own picture.
        udtWindow.PictureBox.Image = Me.PictureBox1.Image
        udtWindow.ShowDialog()
        udtWindow.Dispose()
    End Sub

    Private Sub ToolStripButtonPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPicture.Click
        ' EditPicture may return Nothing; the thumbnail is then cleared, and both branches raise
        ' the change event.
        Me.Picture = EditPicture(Me.Picture)
        If Not Me.Picture Is Nothing Then
            Me.pic1.Image = Utilities.ImageToThumbnail(Me.Picture, 56, 56)
            FireItemChangedEvent()
        Else
            Me.pic1.Image = Nothing
            FireItemChangedEvent()
        End If
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        Cursor.Current = Cursors.WaitCursor
        FireUpdateItemEvent()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        ' Acts on the text box that last gained focus.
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

    ''' <summary>
    ''' Clearing the selection first means focusing does not leave caption text highlighted.
    ''' </summary>
    Public Overrides Sub SetFocus()
        Me.txtCaption.SelectionLength = 0
        Me.txtCaption.Focus()
    End Sub

End Class
End Namespace
