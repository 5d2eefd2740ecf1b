' Lets the user put one picture into a form, then insert, delete, cut, copy, paste and step-resize
' it through toolbar buttons, a context menu and key presses. The constructor builds the toolbar
' and Load builds the context menu; both must exist before EnableDisableToolbarButtons runs,
' because it touches every button and menu item. OriginalImage holds the source picture, capped at
' 800 pixels on its longer side. ImageWidth and ImageHeight hold the size currently shown. Each
' resize rescales OriginalImage to those sizes rather than rescaling the displayed bitmap.
Namespace Jalbebex.TalneRix
Public Class FPictureEditor
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Source for every resize; set by open and paste, cleared by delete.
	''' </summary>
	Public OriginalImage As Image
	''' <summary>
	''' Displayed width, kept in step with PictureBox.Image so the 100 and 800 limits can be checked
	''' without reading the image.
	''' </summary>
	Public ImageWidth As Integer = 0
	Public ImageHeight As Integer = 0
	''' <summary>
	''' Toolbar buttons are created in SetUpToolBar; the shared click handler tells them apart by
	''' the name passed to each constructor, not by these fields.
	''' </summary>
	Private WithEvents btnPicEditor1 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnPicEditor2 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnPicEditor3 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnPicEditor4 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnPicEditor5 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnPicEditor6 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnPicEditor7 As DevComponents.DotNetBar.ButtonItem
	''' <summary>
	''' Created in Load, so they are Nothing until the form has loaded.
	''' </summary>
	Private miCut As MenuItem
	Private miCopy As MenuItem
	Private miPaste As MenuItem
	Private miDel As MenuItem
#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		SetUpToolBar()

	End Sub

#End Region

	Private Sub FPictureEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			miCut = New MenuItem("Cu&t")
			AddHandler miCut.Click, AddressOf MenuEditCutOnClick
			miCut.Shortcut = Shortcut.CtrlX
			miCut.Enabled = False
			ContextMenu1.MenuItems.Add(miCut)

			miCopy = New MenuItem("&Copy")
			AddHandler miCopy.Click, AddressOf MenuEditCopyOnClick
			miCopy.Shortcut = Shortcut.CtrlC
			miCopy.Enabled = False
			ContextMenu1.MenuItems.Add(miCopy)

			miPaste = New MenuItem("&Paste")
			AddHandler miPaste.Click, AddressOf MenuEditPasteOnClick
			miPaste.Shortcut = Shortcut.CtrlV
			miPaste.Enabled = False
			ContextMenu1.MenuItems.Add(miPaste)

			miDel = New MenuItem("&Delete")
			AddHandler miDel.Click, AddressOf MenuEditDelOnClick
			miDel.Shortcut = Shortcut.Del
			miDel.Enabled = False
			ContextMenu1.MenuItems.Add(miDel)

			' Paste starts enabled whatever the clipboard holds; EnableDisableToolbarButtons below
			' only ever turns paste on, so it stays available.
			btnPicEditor7.Enabled = True
			miPaste.Enabled = True

			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub SetUpToolBar()
		Try
			btnPicEditor1 = New DevComponents.DotNetBar.ButtonItem("btnInsert")
			btnPicEditor1.ImageIndex = 0
			btnPicEditor1.Tooltip = "Insert Image from File"
			btnPicEditor1.Enabled = True
			barPicEditor.Items.Add(btnPicEditor1)

			btnPicEditor2 = New DevComponents.DotNetBar.ButtonItem("btnDelete")
			btnPicEditor2.ImageIndex = 1
			btnPicEditor2.Tooltip = "Delete Image"
			btnPicEditor2.Enabled = False
			barPicEditor.Items.Add(btnPicEditor2)

			' An empty label with BeginGroup set draws a separator between button groups.
			Dim litem As DevComponents.DotNetBar.LabelItem
			litem = New DevComponents.DotNetBar.LabelItem()
			litem.BeginGroup = True
			barPicEditor.Items.Add(litem)

			btnPicEditor3 = New DevComponents.DotNetBar.ButtonItem("btnIncreaseSize")
			btnPicEditor3.ImageIndex = 2
			btnPicEditor3.Tooltip = "Increase Size"
			btnPicEditor3.Enabled = False
			barPicEditor.Items.Add(btnPicEditor3)

			btnPicEditor4 = New DevComponents.DotNetBar.ButtonItem("btnDecreaseSize")
			btnPicEditor4.ImageIndex = 3
			btnPicEditor4.Tooltip = "Decrease Size"
			btnPicEditor4.Enabled = False
			barPicEditor.Items.Add(btnPicEditor4)

			litem = New DevComponents.DotNetBar.LabelItem()
			litem.BeginGroup = True
			barPicEditor.Items.Add(litem)

			btnPicEditor5 = New DevComponents.DotNetBar.ButtonItem("btnCutImage")
			btnPicEditor5.ImageIndex = 4
			btnPicEditor5.Tooltip = "Cut Image"
			btnPicEditor5.Enabled = False
			barPicEditor.Items.Add(btnPicEditor5)

			btnPicEditor6 = New DevComponents.DotNetBar.ButtonItem("btnCopyImage")
			btnPicEditor6.ImageIndex = 5
			btnPicEditor6.Tooltip = "Copy Image"
			btnPicEditor6.Enabled = False
			barPicEditor.Items.Add(btnPicEditor6)

			btnPicEditor7 = New DevComponents.DotNetBar.ButtonItem("btnPasteImage")
			btnPicEditor7.ImageIndex = 6
			btnPicEditor7.Tooltip = "Paste Image"
			btnPicEditor7.Enabled = False
			barPicEditor.Items.Add(btnPicEditor7)
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	''' <summary>
	''' Dispatches on the item's Name, so each case string must match the name given in
	''' SetUpToolBar.
	''' </summary>
	Private Sub toolbarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicEditor1.Click, btnPicEditor2.Click, btnPicEditor7.Click, btnPicEditor6.Click, btnPicEditor5.Click, btnPicEditor4.Click, btnPicEditor3.Click
		Try
			Cursor.Current = Cursors.WaitCursor
			Dim btnPicEditor As DevComponents.DotNetBar.BaseItem

			btnPicEditor = DirectCast(sender, DevComponents.DotNetBar.BaseItem)
			Select Case btnPicEditor.Name
				Case "btnInsert"
					OpenPicture()
				Case "btnDelete"
					MenuEditDelOnClick(sender, e)
				Case "btnIncreaseSize"
					' Resizing needs an image, since both size methods rebuild from OriginalImage.
					If PictureBox.Image IsNot Nothing Then
						IncreaseSize()
					End If
				Case "btnDecreaseSize"
					If PictureBox.Image IsNot Nothing Then
						DecreaseSize()
					End If
				Case "btnCutImage"
					MenuEditCutOnClick(sender, e)
				Case "btnCopyImage"
					MenuEditCopyOnClick(sender, e)
				Case "btnPasteImage"
					MenuEditPasteOnClick(sender, e)
			End Select
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		Finally
			' Restores the cursor even when the action failed.
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Enables delete, cut and copy only when an image is shown, shrink only when either side
	''' exceeds 100, and grow only when both sides are under 800; for example, a 900 by 50 image can
	''' shrink but not grow.
	''' </summary>
	Private Sub EnableDisableToolbarButtons()
		Try
			If PictureBox.Image Is Nothing Then
				btnPicEditor2.Enabled = False
				miDel.Enabled = False
				btnPicEditor3.Enabled = False
				btnPicEditor4.Enabled = False
				btnPicEditor5.Enabled = False
				miCut.Enabled = False
				btnPicEditor6.Enabled = False
				miCopy.Enabled = False
			Else
				btnPicEditor2.Enabled = True
				miDel.Enabled = True
				btnPicEditor5.Enabled = True
				miCut.Enabled = True
				btnPicEditor6.Enabled = True
				miCopy.Enabled = True
				' Or means one side above 100 is enough, so a 150 by 40 image can still shrink.
				If ImageHeight > 100 Or ImageWidth > 100 Then
					btnPicEditor4.Enabled = True
				Else
					btnPicEditor4.Enabled = False
				End If
				If ImageHeight < 800 And ImageWidth < 800 Then
					btnPicEditor3.Enabled = True
				Else
					btnPicEditor3.Enabled = False
				End If

			End If
			' Paste is enabled only if the clipboard currently holds a bitmap; nothing here
			' disables it.
			Dim x As IDataObject
			x = Clipboard.GetDataObject()
			If x IsNot Nothing AndAlso x.GetDataPresent(GetType(Bitmap)) Then
				btnPicEditor7.Enabled = True
				miPaste.Enabled = True
			End If
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub MenuEditCutOnClick(ByVal obj As Object, ByVal ea As EventArgs)
		Try
			If PictureBox.Image IsNot Nothing Then
				' Copy must run before delete, because delete clears the image that copy reads.
				MenuEditCopyOnClick(obj, ea)
				MenuEditDelOnClick(obj, ea)
			End If
			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub MenuEditCopyOnClick(ByVal obj As Object, ByVal ea As EventArgs)
		Try
			If PictureBox.Image IsNot Nothing Then
				' Passing True keeps the bitmap on the clipboard after this application exits.
				Clipboard.SetDataObject(New DataObject(PictureBox.Image), True)
			End If
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub MenuEditPasteOnClick(ByVal obj As Object, ByVal ea As EventArgs)
		Try
			Dim dataObject As IDataObject = Clipboard.GetDataObject()
			If dataObject IsNot Nothing AndAlso dataObject.GetDataPresent(GetType(Bitmap)) Then
				OriginalImage = CType(dataObject.GetData(GetType(Bitmap)), Image)
				' A pasted image over 800 on either side is scaled down to 800 on its longer side
				' before it becomes the source.
				If OriginalImage.Height > 800 Or OriginalImage.Width > 800 Then
					OriginalImage = ReduceImage(OriginalImage)
				End If
				PictureBox.Image = OriginalImage
				Me.ImageWidth = PictureBox.Image.Width
				Me.ImageHeight = PictureBox.Image.Height
			End If
			' These checks also run when the clipboard held no bitmap, using whatever size was
			' stored before.
			If Me.ImageWidth > 100 Or Me.ImageHeight > 100 Then
				btnPicEditor4.Enabled = True
			End If
			If Me.ImageWidth < 800 And Me.ImageHeight < 800 Then
				btnPicEditor3.Enabled = True
			End If
			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub MenuEditDelOnClick(ByVal obj As Object, ByVal ea As EventArgs)
		Try
			' Clearing both the shown image and OriginalImage leaves nothing to resize; ImageWidth
			' and ImageHeight keep their old values.
			PictureBox.Image = Nothing
			OriginalImage = Nothing
			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub DecreaseSize()
		Try
			Dim bm As Bitmap
			' Each step takes off a tenth, rounded by CInt; for example, 500 by 300 becomes 450 by
			' 270, then 405 by 243.
			If Me.ImageWidth > 100 Or Me.ImageHeight > 100 Then
				Me.ImageWidth = Me.ImageWidth - CInt(Me.ImageWidth * 0.1)
				Me.ImageHeight = Me.ImageHeight - CInt(Me.ImageHeight * 0.1)
				' Scaling from OriginalImage rather than the shown bitmap keeps repeated steps
				' from piling up loss of detail.
				bm = New Bitmap(OriginalImage, ImageWidth, ImageHeight)
				' Mono gives a new bitmap no resolution, which saving the picture divides by.
				bm.SetResolution(OriginalImage.HorizontalResolution, OriginalImage.VerticalResolution)
				PictureBox.Image = bm
			End If
			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub IncreaseSize()
		Try
			Dim bm As Bitmap
			' Each step adds a tenth; for example, 750 by 500 becomes 825 by 550, after which the
			' grow button turns off because the width is no longer under 800.
			If Me.ImageWidth < 800 Or Me.ImageHeight < 800 Then
				Me.ImageWidth = Me.ImageWidth + CInt(Me.ImageWidth * 0.1)
				Me.ImageHeight = Me.ImageHeight + CInt(Me.ImageHeight * 0.1)
				bm = New Bitmap(OriginalImage, ImageWidth, ImageHeight)
				' Mono gives a new bitmap no resolution, which saving the picture divides by.
				bm.SetResolution(OriginalImage.HorizontalResolution, OriginalImage.VerticalResolution)
				PictureBox.Image = bm
			End If
			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Sub OpenPicture()
		Try
			Dim fileDialog As New OpenFileDialog
			' The description lists short extensions, but the pattern also accepts jpeg and tiff.
			fileDialog.Filter = "Pictures (*.bmp;*.gif;*.jpg;*.png;*.tif;*.wmf;*.emf)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff;*.wmf;*.emf"

			Dim strFileName As String
			' Cancelling the dialog or getting no file name leaves the current picture untouched.
			If fileDialog.ShowDialog() = DialogResult.OK Then
				strFileName = fileDialog.FileName
				If strFileName Is Nothing Then
					Return
				End If
			Else
				Return
			End If

			fileDialog.Dispose()
			MUtilities.PauseForEvents(100)

			' The inner Try turns an unreadable or unsupported file into a message box and still
			' refreshes the buttons afterwards.
			If System.IO.File.Exists(strFileName) Then
				Try
					' Image.FromFile keeps the file open while the image lives; the True argument
					' applies any colour management embedded in the file.
					OriginalImage = Image.FromFile(strFileName, True)
					If OriginalImage.Height > 800 Or OriginalImage.Width > 800 Then
						Dim imgLoaded As Image = OriginalImage
						OriginalImage = ReduceImage(OriginalImage)
						' Once the reduced copy exists, disposing the loaded image releases the
						' file.
						imgLoaded.Dispose()
					End If
					PictureBox.Image = OriginalImage
					ImageWidth = PictureBox.Image.Width
					ImageHeight = PictureBox.Image.Height
				Catch ex As Exception
					MessageBox.Show("Picture file cannot be opened. It may be corrupt or in the wrong format.", MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				End Try
			End If

			EnableDisableToolbarButtons()
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

	Private Function ReduceImage(ByVal oldImage As Image) As Image
		Dim newWidth As Integer = 0
		Dim newHeight As Integer = 0
		Try
			' Scales the longer side to exactly 800 and keeps the aspect ratio; for example, 1600
			' by 1200 becomes 800 by 600, while a square 1000 by 1000 takes the Else branch and
			' becomes 800 by 800.
			If oldImage.Width > oldImage.Height Then
				newWidth = 800
				newHeight = CInt((800 / oldImage.Width) * oldImage.Height)
			Else
				newHeight = 800
				newWidth = CInt((800 / oldImage.Height) * oldImage.Width)
			End If
			Dim newImage As New Bitmap(newWidth, newHeight)
			' Copies the source's resolution, so the new bitmap does not fall back to a default
			' resolution.
			newImage.SetResolution(oldImage.HorizontalResolution, oldImage.VerticalResolution)
			Dim oldRect As New RectangleF(0, 0, oldImage.Width, oldImage.Height)
			Dim newRect As New RectangleF(0, 0, newWidth, newHeight)
			Dim g As Graphics = Graphics.FromImage(newImage)
			' Draws the whole source rectangle into the whole new rectangle, which performs the
			' scaling.
			g.DrawImage(oldImage, newRect, oldRect, GraphicsUnit.Pixel)
			g.Dispose()
			Return newImage
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
			' On failure the error is reported and Nothing is returned to the caller.
			Return Nothing
		End Try
	End Function

	Private Sub FPictureEditor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Try
			' Gives Ctrl+C, Ctrl+V and Ctrl+X the same actions as the menu; Delete acts only when
			' Ctrl is not held.
			If e.Control Then
				Select Case e.KeyCode
					Case Keys.C
						MenuEditCopyOnClick(sender, e)
					Case Keys.V
						MenuEditPasteOnClick(sender, e)
					Case Keys.X
						MenuEditCutOnClick(sender, e)
				End Select
			Else
				If e.KeyCode = Keys.Delete Then
					MenuEditDelOnClick(sender, e)
				End If
			End If
		Catch ex As Exception
			MExceptionHandler.HandleException(Me.Name, ex)
		End Try
	End Sub

End Class
End Namespace
