' A user control for editing one section-title item: SetValues loads a CItemSectionTitle's text
' and start-new-page flag into the text box and checkbox, and any edit to either raises the
' item-changed event. Toolbar buttons are dispatched by position to update, clipboard actions or
' an example help balloon. Spell checking works on the trimmed title. The shared HelpBalloon is
' created on demand and closed when the control loses focus, and errors go to HandleException with
' the control's name.
#Region "UItemSectionTitle"
Namespace Jalbebex.TalneRix

Partial Public Class UItemSectionTitle
    Inherits UTestItem

    Public Sub New()
        MyBase.New()
        Type = "Section"
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Event Declarations"

#End Region

#Region "Data Member Declarations"

#End Region

    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            Dim objItem As CItemSectionTitle

            ' An implicit narrowing cast, so a data item of another type throws and is reported by
            ' the Catch, leaving both fields unchanged.
            objItem = objDataItem

            txtSectionTitle.Text = objItem.Text
            chkNewPage.Checked = objItem.StartNewPage
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try
            Dim strText As String

            strText = String.Empty
            ' Blank or whitespace-only titles are skipped, and PreSpellCheck can also skip a
            ' title.
            If (txtSectionTitle.Text.Trim() <> String.Empty) Then
                If PreSpellCheck(txtSectionTitle.Text.Trim) Then
                    txtSectionTitle.SelectionLength = 0
                    txtSectionTitle.Focus()
                    txtSectionTitle.BackColor = Color.LightGoldenrodYellow
                    strText = txtSectionTitle.Text.Trim

                    SpellCheckItem(strText, blnSpellCheckCanceled)

                    ' The highlight is reset before the cancel check, so it is cleared either way.
                    txtSectionTitle.BackColor = Color.White
                    If blnSpellCheckCanceled Then Return
                    ' Writing strText back also drops the title's leading and trailing spaces.
                    txtSectionTitle.Text = strText
                    txtSectionTitle.Focus()
                    txtSectionTitle.SelectionLength = 0
                End If
            End If ' we have text
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Because SetValues assigns the text, loading an item also raises the changed event here.
    ''' </summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSectionTitle.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub chkNewPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNewPage.CheckedChanged
        FireItemChangedEvent()
    End Sub

    Public Overrides Sub SetFocus()
        Try
            txtSectionTitle.SelectionLength = 0
            txtSectionTitle.Focus()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ShowHelpBalloon()
        Try
            ' Only one balloon exists at a time, and a balloon that is still open is left as it
            ' is.
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height

                ' The balloon adds 20 px of width and 80 px of height to the image, so a 200x100
                ' image gives a 220x180 balloon.
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80

                HelpBalloon.Show(ToolBar, True)
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub UItemSection_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            ' Setting it to Nothing lets ShowHelpBalloon create a new balloon next time.
            If Not HelpBalloon Is Nothing Then
                HelpBalloon.Close()
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Dim intIndex As Integer
            Cursor.Current = Windows.Forms.Cursors.WaitCursor

            ' Actions depend on button position: indexes 1 and 5 are spacers, and reordering the
            ' buttons changes what each does.
            intIndex = ToolBar.Buttons.IndexOf(e.Button)

            Select Case intIndex
                Case 0 'update
                    FireUpdateItemEvent()

                Case 1 'spacer

                Case 2 'cut
                    CurrentTextBox.Cut()


                Case 3 'copy
                    CurrentTextBox.Copy()

                Case 4 'paste
                    CurrentTextBox.Paste()

                Case 5 'spacer

                Case 6 'example
                    ShowHelpBalloon()

            End Select

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            ' Runs even after an exception, so the wait cursor is always restored.
            Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class

End Namespace
#End Region
