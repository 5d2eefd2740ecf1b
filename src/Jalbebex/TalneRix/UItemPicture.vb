' UItemPicture is a control for editing a picture item, made of a caption text box and a
' thumbnail. SetValues loads a CItemPicture into the control. After that, caption edits, picture
' edits and toolbar actions raise item-changed or update events. The Picture field holds the
' full-size image, while pic1 only ever shows a 56x56 thumbnail made from it. CurrentTextBox is
' set when the caption gets focus, and the toolbar's cut, copy and paste act on it. The example
' balloon is created when it is asked for and closed when focus leaves the control.
Option Strict On
Option Explicit On 

Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Resources

Namespace Jalbebex.TalneRix
''' <summary>
''' Both fields start as empty strings rather than Nothing.
''' </summary>
Public Class COrderItem
    Public Text As String = String.Empty
    Public Order As String = String.Empty
End Class

Public Class UItemPicture

    ''' <summary>
    ''' Full-size image that is handed to EditPicture, so edits never work from the 56x56 thumbnail.
    ''' </summary>
    Public Picture As Image

    Public Sub New()
        Type = "Picture"
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' If objDataItem is not a CItemPicture, the cast throws and the handler receives it. A Nothing
    ''' picture leaves the previous Picture and thumbnail in place. Setting the caption text also
    ''' raises TextChanged, which fires the item-changed event.
    ''' </summary>
    Public Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            'set the data for the picture item
            Dim itemPicture As CItemPicture = CType(objDataItem, CItemPicture)
            'set the text
            txtCaption.Text = itemPicture.Text.Trim
            'set the picture
            If itemPicture.Picture IsNot Nothing Then
                Picture = itemPicture.Picture
                pic1.Image = MUtilities.ImageToThumbnail(Picture, 56, 56)
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' An empty caption, or one that PreSpellCheck rejects, jumps past the check. The caption is
    ''' replaced with strTemp only when the check is not canceled, and the cancel flag goes back to
    ''' the caller through ByRef.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Try
            Dim strTemp As String = String.Empty
            'picture caption
            If txtCaption.Text.Trim = String.Empty Then GoTo NextControl
            If Not MUtilities.PreSpellCheck(txtCaption.Text.Trim) Then GoTo NextControl
            'set text box format
            txtCaption.SelectionLength = 0
            txtCaption.Focus()
            txtCaption.BackColor = Color.LightGoldenrodYellow
            'start the spell check
            strTemp = txtCaption.Text.Trim
            MUtilities.SpellCheckItem(strTemp, blnSpellCheckCanceled)
            ' The highlight is reset before the cancel test, so the box turns white again whether
            ' or not the check was canceled.
            txtCaption.BackColor = Color.White
            'if the spell check is canceled exit this sub
            If blnSpellCheckCanceled Then Exit Try
            'set the spell checked text
            txtCaption.Text = strTemp
            'end spell check of this control
            txtCaption.Focus()
            txtCaption.SelectionLength = 0
NextControl:

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.TextChanged
        FireItemChangedEvent()
    End Sub

    Private Sub txtCaption_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.GotFocus
        ' Makes the caption the target of the toolbar's cut, copy and paste buttons.
        CurrentTextBox = txtCaption
    End Sub

    ''' <summary>
    ''' The balloon's label is sized to PictureBox1.Image, and the balloon adds 20 to the width and
    ''' 80 to the height. For example, a 200x100 image gives a 220x180 balloon. A balloon that is
    ''' still open is reused.
    ''' </summary>
    Private Sub ShowHelpBalloon()
        Try
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(ToolBar, True)
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub UItemPicture_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            ' Clearing the reference lets the next example click build a fresh balloon.
            If HelpBalloon Is Nothing Then Exit Try
            HelpBalloon.Close()
            HelpBalloon = Nothing
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbPic1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
            'get the picture
            Picture = Me.EditPicture(Picture)
            If Picture IsNot Nothing Then
                pic1.Image = MUtilities.ImageToThumbnail(Picture, 56, 56)
                Me.FireItemChangedEvent()
            Else
                pic1.Image = Nothing
                Me.FireItemChangedEvent()
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The button's position picks the action. Indices 1 and 5 do nothing.
            Select Case ToolBar.Buttons.IndexOf(e.Button)
                Case 0  'save
                    FireUpdateItemEvent()
                Case 1  'blank
                Case 2  'cut
                    Me.CurrentTextBox.Cut()
                Case 3  'copy
                    Me.CurrentTextBox.Copy()
                Case 4  'paste
                    Me.CurrentTextBox.Paste()
                Case 5  'blank
                Case 6  'example
                    Me.ShowHelpBalloon()
            End Select
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            ' Runs even after an exception, so the wait cursor is never left on.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Overrides Sub SetFocus()
        Try
            txtCaption.SelectionLength = 0
            txtCaption.Focus()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

End Class
End Namespace
