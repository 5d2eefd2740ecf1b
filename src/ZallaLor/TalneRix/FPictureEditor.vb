' Lets the user load, paste, copy, cut, delete and rescale a single picture shown in a PictureBox,
' driven by toolbar buttons and Ctrl key shortcuts. Opening a file and pasting both store the
' picture in OriginalImage, first shrinking it through ReduceImage when either side exceeds 800
' pixels, and record its size in ImageWidth and ImageHeight. Resizing always redraws from
' OriginalImage at the tracked size, so repeated steps do not compound quality loss. Every
' operation ends by calling EnableDisableToolbarButtons, which derives each button's state from
' the shown image, the tracked size and the clipboard.
Namespace ZallaLor.TalneRix
Public Class FPictureEditor
    ''' <summary>
    ''' Source image for every resize; it must stay undisposed while a scaled copy is shown, because
    ''' the next resize draws from it again.
    ''' </summary>
    Public OriginalImage As System.Drawing.Image
    ''' <summary>
    ''' Tracked display size, changed by each resize step; these drive the button thresholds, not
    ''' the PictureBox image's own size.
    ''' </summary>
    Public ImageWidth As Integer
    Public ImageHeight As Integer

    ''' <summary>
    ''' The clipboard can change while another window has focus, so the paste button is rechecked
    ''' each time the form is activated.
    ''' </summary>
    Private Sub FPictureEditor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' If clipboard contains picture, enable paste
        If My.Computer.Clipboard.ContainsImage Then
            ToolStripButtonPaste.Enabled = True
        Else
            ToolStripButtonPaste.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' At load no image is shown yet, so this leaves only paste possibly enabled.
    ''' </summary>
    Private Sub FPictureEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableDisableToolbarButtons()
    End Sub

#Region " Toolbar Events "
    Private Sub ToolStripButtonOpen_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOpen.Click
        OpenPicture()
    End Sub
    Private Sub ToolStripButtonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonDelete.Click
        ' Delete image
        DeleteImage()
    End Sub
    Private Sub ToolStripButtonIncreaseSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonIncreaseSize.Click
        If PictureBox.Image IsNot Nothing Then ' Increase size image
            IncreaseSize()
        End If
    End Sub
    Private Sub ToolStripButtonDecreaseSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonDecreaseSize.Click
        If PictureBox.Image IsNot Nothing Then ' Decrease size image
            DecreaseSize()
        End If
    End Sub
    Private Sub ToolStripButtonCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCut.Click
        ' Cut image
        CutImage()
    End Sub
    Private Sub ToolStripButtonCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopy.Click
        ' Copy image
        CopyImage()
    End Sub
    Private Sub ToolStripButtonPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaste.Click
        PasteImage()
    End Sub
#End Region

#Region " Toolbar Functions "
    ''' <summary>
    ''' Recomputes every button from current state; callers invoke it after each change instead of
    ''' toggling buttons themselves.
    ''' </summary>
    Private Sub EnableDisableToolbarButtons()
        If PictureBox.Image Is Nothing Then
            ToolStripButtonDelete.Enabled = False
            ToolStripButtonIncreaseSize.Enabled = False
            ToolStripButtonDecreaseSize.Enabled = False
            ToolStripButtonCut.Enabled = False
            ToolStripButtonCopy.Enabled = False
        Else
            ToolStripButtonDelete.Enabled = True
            ToolStripButtonCut.Enabled = True
            ToolStripButtonCopy.Enabled = True
            ' Decrease size
            If ImageHeight > 100 Or ImageWidth > 100 Then ' If size of image is > 100 pixeles
                ToolStripButtonDecreaseSize.Enabled = True
            Else
                ToolStripButtonDecreaseSize.Enabled = False
            End If

            ' Increase size
            If ImageHeight < 800 And ImageWidth < 800 Then
                ToolStripButtonIncreaseSize.Enabled = True
            Else
                ToolStripButtonIncreaseSize.Enabled = False
            End If
        End If

        ' Paste
        ' Enable paste button if clipboard contains an image 
        If Clipboard.ContainsImage Then
            ToolStripButtonPaste.Enabled = True
        Else
            ToolStripButtonPaste.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Copies before deleting, because DeleteImage clears the PictureBox that CopyImage reads from.
    ''' </summary>
    Private Sub CutImage()
        If PictureBox.Image IsNot Nothing Then
            CopyImage()
            DeleteImage()
        End If
    End Sub
    Private Sub CopyImage()
        If PictureBox.Image IsNot Nothing Then
            ' Copies the currently shown (possibly rescaled) image, not OriginalImage.
            Clipboard.SetImage(PictureBox.Image) ' Copy image to clipboard
            ' Refreshes the paste button, which now has an image available on the clipboard.
            EnableDisableToolbarButtons()
        End If
    End Sub
    ''' <summary>
    ''' A clipboard image replaces the current one and becomes the new resize source; the tracked
    ''' size resets to the pasted image's size.
    ''' </summary>
    Private Sub PasteImage()
        ' Paste image into picturebox
        If My.Computer.Clipboard.ContainsImage Then
            OriginalImage = My.Computer.Clipboard.GetImage
            ' Leaves the current image untouched when the clipboard yields nothing.
            If OriginalImage Is Nothing Then
                Exit Sub
            Else
                Try

                    ' Resize picture when it is larger than 800 pixels
                    If OriginalImage.Height > 800 Or OriginalImage.Width > 800 Then
                        OriginalImage = ReduceImage(OriginalImage)
                    End If

                    PictureBox.Image = OriginalImage
                    ImageWidth = PictureBox.Image.Width
                    ImageHeight = PictureBox.Image.Height
                Catch ex As System.NullReferenceException

                Catch ex As System.ArgumentException

                End Try
            End If
        End If
        EnableDisableToolbarButtons()
    End Sub
    ''' <summary>
    ''' Clearing both references makes every image-dependent button disable on the refresh below.
    ''' </summary>
    Private Sub DeleteImage()
        ' Delete image
        PictureBox.Image = Nothing
        OriginalImage = Nothing
        EnableDisableToolbarButtons()
    End Sub
    ''' <summary>
    ''' Each step removes 10% of the tracked size and redraws OriginalImage at the result, e.g.
    ''' 500x300 becomes 450x270.
    ''' </summary>
    Private Sub DecreaseSize()
        ' Decrease size by 10% of current size
        Dim bitMap As Bitmap
        ' Matches the rule that enables the decrease button, so a keyboard-free call cannot shrink
        ' below that threshold.
        If ImageWidth > 100 Or ImageHeight > 100 Then ' If size of image is > 100 pixeles
            ImageWidth = ImageWidth - CInt(ImageWidth * 0.1)
            ImageHeight = ImageHeight - CInt(ImageHeight * 0.1)

            ' Create bitmap to draw the image to at the needed size  
            bitMap = New Bitmap(OriginalImage, ImageWidth, ImageHeight)

            ' Set Image to the dimentions we need  
            Dim shownImage As Image = PictureBox.Image
            PictureBox.Image = bitMap
            ' The old scaled bitmap is released, but OriginalImage is kept because later steps
            ' draw from it.
            If shownImage IsNot Nothing AndAlso shownImage IsNot OriginalImage Then shownImage.Dispose()
        End If
        EnableDisableToolbarButtons()
    End Sub
    ''' <summary>
    ''' Each step adds 10% of the tracked size, e.g. 500x300 becomes 550x330, again drawn fresh from
    ''' OriginalImage.
    ''' </summary>
    Private Sub IncreaseSize()
        ' Increase size by 10% of current size
        Dim bitMap As Bitmap
        ' This check passes when either side is below 800, while the button itself is enabled only
        ' when both are.
        If ImageWidth < 800 Or ImageHeight < 800 Then
            ImageWidth = ImageWidth + CInt(ImageWidth * 0.1)
            ImageHeight = ImageHeight + CInt(ImageHeight * 0.1)

            ' Create bitmap to draw the image to at the needed size  
            bitMap = New Bitmap(OriginalImage, ImageWidth, ImageHeight)

            ' Set Image to the dimentions we need  
            Dim shownImage As Image = PictureBox.Image
            PictureBox.Image = bitMap
            ' Same disposal rule as DecreaseSize: release only bitmaps created by earlier resizes.
            If shownImage IsNot Nothing AndAlso shownImage IsNot OriginalImage Then shownImage.Dispose()
        End If
        EnableDisableToolbarButtons()
    End Sub
    ''' <summary>
    ''' Loads a picture chosen through a file dialog, shrinking it to fit 800 pixels if needed and
    ''' reporting unreadable files with a warning box.
    ''' </summary>
    Private Sub OpenPicture()
        Dim dialog As New OpenFileDialog ' Open picturefile using dialog

        ' The text before the pipe is the label shown in the dialog; the part after it lists the
        ' extensions actually matched.
        dialog.Filter = "Pictures (*.bmp;*.gif;*.jpg;*.png;*.tif;*.wmf;*.emf)" + _
                        "|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff;*.wmf;*.emf"

        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim file As String = dialog.FileName
            If file Is Nothing Then Exit Sub

            ' The dialog is disposed before loading so it is gone from the screen before the image
            ' is decoded.
            dialog.Dispose()
            Utilities.PauseForEvents(100)

            If System.IO.File.Exists(file) Then
                Try
                    ' True asks GDI+ to apply embedded colour management data from the file while
                    ' loading.
                    OriginalImage = System.Drawing.Image.FromFile(file, True)

                    ' Resize picture when it is larger than 800 pixels
                    If OriginalImage.Height > 800 Or OriginalImage.Width > 800 Then
                        ' The full-size loaded image is kept in a local so it can be disposed once
                        ' the reduced copy replaces it.
                        Dim loadedImage As Image = OriginalImage
                        OriginalImage = ReduceImage(OriginalImage)
                        loadedImage.Dispose()
                    End If

                    PictureBox.Image = OriginalImage
                    ImageWidth = PictureBox.Image.Width
                    ImageHeight = PictureBox.Image.Height
                Catch ex As OutOfMemoryException
                    ' Image.FromFile reports unsupported or corrupt image formats as
                    ' OutOfMemoryException, so it gets the same message as the other failures.
                    MessageBox.Show(My.Resources.stringPictureFileCannotBeOpened, _
                                    My.Application.Info.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button1, _
                                    Utilities.GetMessageBoxOptions())
                Catch ex As ArgumentException
                    MessageBox.Show(My.Resources.stringPictureFileCannotBeOpened, _
                                    My.Application.Info.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button1, _
                                    Utilities.GetMessageBoxOptions())
                Catch ex As NullReferenceException
                    MessageBox.Show(My.Resources.stringPictureFileCannotBeOpened, _
                                    My.Application.Info.ProductName, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning, _
                                    MessageBoxDefaultButton.Button1, _
                                    Utilities.GetMessageBoxOptions())
                End Try
            End If
            EnableDisableToolbarButtons()
        End If
    End Sub

    ''' <summary>
    ''' Scales an image so its longer side is 800 pixels, keeping the aspect ratio, and returns a
    ''' new bitmap that the caller owns.
    ''' </summary>
    Private Function ReduceImage(oldImage As Image) As Image
        Try
            ' Resize image so that its longer side is 800 pixels
            Dim NewWidth As Integer = 0
            Dim NewHeight As Integer = 0

            ' Square images take the portrait branch; 1000x1000 becomes 800x800.
            If oldImage.Width > oldImage.Height Then
                ' Landscape picture
                NewWidth = 800
                ' 800 is divided first to get the scale factor, e.g. 1600x1200 gives 800/1600*1200
                ' = 600, so the result is 800x600.
                NewHeight = CInt(800 / oldImage.Width * oldImage.Height)
            Else
                ' Portrait picture
                NewHeight = 800
                ' For 900x1200 the width becomes 800/1200*900 = 600, giving 600x800.
                NewWidth = CInt(800 / oldImage.Height * oldImage.Width)
            End If

            Dim NewImage As New Bitmap(NewWidth, NewHeight)
            Dim cropped As New RectangleF(0, 0, oldImage.Width, oldImage.Height)
            Dim desired As New RectangleF(0, 0, NewWidth, NewHeight)
            Dim g As Graphics = Graphics.FromImage(NewImage)
            ' Draws the whole source rectangle into the whole target rectangle, which performs the
            ' scaling.
            g.DrawImage(oldImage, desired, cropped, GraphicsUnit.Pixel)
            g.Dispose()

            Return NewImage

        Catch ex As Exception
            ' Any failure goes to the shared exception handler and the caller receives Nothing
            ' instead of an image.
            ExceptionHandler.HandleException(ex)
            Return Nothing
        End Try
    End Function
#End Region

#Region " KeyCodes "
    ''' <summary>
    ''' Ctrl combinations are checked first, so Ctrl+Delete does nothing; a plain Delete clears the
    ''' image.
    ''' </summary>
    Private Sub FPictureEditor_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.Control = True Then
            Select Case e.KeyCode
                Case Keys.C
                    CopyImage()
                Case Keys.V
                    PasteImage()
                Case Keys.X
                    CutImage()
            End Select
        ElseIf e.KeyCode = Keys.Delete Then
            DeleteImage()
        End If
    End Sub

#End Region

End Class
End Namespace
