#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Namespace ZallaLor.TalneRix
Public Class UItemSectionTitle
    Inherits UTestItem

#Region " Methods "

#Region " Public Methods "

    Public Sub New()
        MyBase.New()

        'Mark us as a section item
        Type = "Section"

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Throws on any item that is not an ItemSectionTitle. Both assignments go through the change
    ''' handlers, so loading values also fires the item-changed event.
    ''' </summary>
    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        Dim objDataItemSectionTitle As ItemSectionTitle = CType(objDataItem, ItemSectionTitle)

        'Set our title 
        txtSectionTitle.Text = objDataItemSectionTitle.Text
        chkNewPage.Checked = objDataItemSectionTitle.StartNewPage
    End Sub

#End Region

#End Region

#Region " Overridden Methods "

    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        Dim spellCheckText As String = String.Empty

        ' A blank or whitespace-only title skips spell checking and leaves spellCheckCanceled as
        ' the caller passed it.
        If (Not (txtSectionTitle.Text.Trim = String.Empty)) _
            AndAlso (Utilities.PreSpellCheck(txtSectionTitle.Text.Trim())) Then

            'Start the spell checking
            txtSectionTitle.SelectionLength = 0
            txtSectionTitle.Focus()


            txtSectionTitle.BackColor = Color.LightGoldenrodYellow
            spellCheckText = txtSectionTitle.Text.Trim()
            Utilities.SpellCheckItem(spellCheckText, spellCheckCanceled)
            ' The highlight is cleared before the cancel check, so the box returns to white even
            ' when checking is canceled.
            txtSectionTitle.BackColor = Color.White

            ' On cancel the box keeps its text and the caller sees the flag set.
            If spellCheckCanceled Then
                Exit Sub
            End If

            ' The checked text is the trimmed title, so leading and trailing spaces are dropped
            ' here. A changed value raises TextChanged and thus the item-changed event.
            txtSectionTitle.Text = spellCheckText
            txtSectionTitle.Focus()
            txtSectionTitle.SelectionLength = 0
        End If
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub txtSectionTitle_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles txtSectionTitle.GotFocus
        ' Cut, copy and paste act on CurrentTextBox, which is set only here.
        CurrentTextBox = txtSectionTitle
    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles txtSectionTitle.TextChanged
        'The Text of our item has changed.
        FireItemChangedEvent()
    End Sub

    Private Sub chkNewPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles chkNewPage.CheckedChanged
        'The state of our item has changed.
        FireItemChangedEvent()
    End Sub

    Public Overrides Sub SetFocus()
        ' Clearing the selection keeps the next keystroke from replacing selected text.
        txtSectionTitle.SelectionLength = 0
        txtSectionTitle.Focus()
    End Sub

    Private Sub ShowHelpBalloon()
        'Copy the help image over
        Dim objExampleWindow As New ExampleWindow
        ' PictureBox1 stays hidden and only holds the example image for this dialog.
        objExampleWindow.PictureBox.Image = PictureBox1.Image
        objExampleWindow.ShowDialog()
        objExampleWindow.Dispose()
    End Sub

    Private Sub ToolStripButtonUpdate_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles ToolStripButtonUpdate.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'Fire our update
        FireUpdateItemEvent()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripButtonCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles ToolStripButtonCut.Click
        '************************************************************************
        'DATE		: 10/30/2006										
        'PURPOSE	: Cut the highlighted area into the clipboard.
        'INPUTS		: ByVal sender As System.Object, ByVal e As System.EventArgs
        'RETURNS	: Nothing
        '************************************************************************
        CurrentTextBox.Cut()
    End Sub

    Private Sub ToolStripButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles ToolStripButtonCopy.Click
        '************************************************************************
        'DATE		: 10/30/2006										
        'PURPOSE	: Copies the highlighted area into the clipboard.
        'INPUTS		: ByVal sender As System.Object, ByVal e As System.EventArgs
        'RETURNS	: Nothing
        '************************************************************************
        CurrentTextBox.Copy()
    End Sub

    Private Sub ToolStripButtonPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles ToolStripButtonPaste.Click
        '************************************************************************
        'DATE		: 10/30/2006										
        'PURPOSE	: Paste the area in the clipboard into the text box
        'INPUTS		: ByVal sender As System.Object, ByVal e As System.EventArgs
        'RETURNS	: Nothing
        '************************************************************************
        CurrentTextBox.Paste()
    End Sub

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub

#End Region

End Class
End Namespace
