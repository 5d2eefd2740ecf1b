Namespace Jalbebex.TalneRix
Partial Class FPictureEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents pnlControls As System.Windows.Forms.Panel
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOk As System.Windows.Forms.Button
	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents pnlLineDark As System.Windows.Forms.Panel
	Friend WithEvents pnlLineLight As System.Windows.Forms.Panel
	Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
	Friend WithEvents barPicEditor As DevComponents.DotNetBar.Bar
	Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
	Friend WithEvents pnlToolbarLine As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FPictureEditor))
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.pnlControls = New System.Windows.Forms.Panel
		Me.pnlLineLight = New System.Windows.Forms.Panel
		Me.pnlLineDark = New System.Windows.Forms.Panel
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOk = New System.Windows.Forms.Button
		Me.PictureBox = New System.Windows.Forms.PictureBox
		Me.barPicEditor = New DevComponents.DotNetBar.Bar
		Me.pnlToolbar = New System.Windows.Forms.Panel
		Me.pnlToolbarLine = New System.Windows.Forms.Panel
		Me.pnlControls.SuspendLayout()
		Me.pnlToolbar.SuspendLayout()
		Me.SuspendLayout()
		'
		'ImageList1
		'
		Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
		'
		'pnlControls
		'
		Me.pnlControls.BackColor = System.Drawing.Color.Transparent
		Me.pnlControls.Controls.Add(Me.pnlLineLight)
		Me.pnlControls.Controls.Add(Me.pnlLineDark)
		Me.pnlControls.Controls.Add(Me.btnCancel)
		Me.pnlControls.Controls.Add(Me.btnOk)
		Me.pnlControls.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlControls.Location = New System.Drawing.Point(0, 311)
		Me.pnlControls.Name = "pnlControls"
		Me.pnlControls.Size = New System.Drawing.Size(501, 58)
		Me.pnlControls.TabIndex = 4
		'
		'pnlLineLight
		'
		Me.pnlLineLight.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.pnlLineLight.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlLineLight.Location = New System.Drawing.Point(0, 1)
		Me.pnlLineLight.Name = "pnlLineLight"
		Me.pnlLineLight.Size = New System.Drawing.Size(501, 1)
		Me.pnlLineLight.TabIndex = 12
		'
		'pnlLineDark
		'
		Me.pnlLineDark.BackColor = System.Drawing.SystemColors.ControlDark
		Me.pnlLineDark.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlLineDark.Location = New System.Drawing.Point(0, 0)
		Me.pnlLineDark.Name = "pnlLineDark"
		Me.pnlLineDark.Size = New System.Drawing.Size(501, 1)
		Me.pnlLineDark.TabIndex = 11
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(409, 18)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 22)
		Me.btnCancel.TabIndex = 9
		Me.btnCancel.Text = "Cancel"
		'
		'btnOk
		'
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOk.Location = New System.Drawing.Point(327, 18)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Size = New System.Drawing.Size(75, 22)
		Me.btnOk.TabIndex = 8
		Me.btnOk.Text = "OK"
		'
		'PictureBox
		'
		Me.PictureBox.BackColor = System.Drawing.Color.White
		Me.PictureBox.ContextMenu = Me.ContextMenu1
		Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PictureBox.Location = New System.Drawing.Point(0, 0)
		Me.PictureBox.Name = "PictureBox"
		Me.PictureBox.Size = New System.Drawing.Size(501, 311)
		Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBox.TabIndex = 55
		Me.PictureBox.TabStop = False
		'
		'barPicEditor
		'
		Me.barPicEditor.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
		Me.barPicEditor.BackColor = System.Drawing.SystemColors.Control
		Me.barPicEditor.BackgroundImageAlpha = CType(255, Byte)
		Me.barPicEditor.Dock = System.Windows.Forms.DockStyle.Fill
		Me.barPicEditor.DockSide = DevComponents.DotNetBar.eDockSide.Top
		Me.barPicEditor.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
		Me.barPicEditor.Images = Me.ImageList1
		Me.barPicEditor.Location = New System.Drawing.Point(0, 0)
		Me.barPicEditor.Name = "barPicEditor"
		Me.barPicEditor.PaddingBottom = 0
		Me.barPicEditor.PaddingTop = 2
		Me.barPicEditor.Size = New System.Drawing.Size(501, 24)
		Me.barPicEditor.Stretch = True
		Me.barPicEditor.TabIndex = 57
		Me.barPicEditor.TabStop = False
		Me.barPicEditor.Text = "Picture Editor"
		Me.barPicEditor.RecalcSize()
		'
		'pnlToolbar
		'
		Me.pnlToolbar.BackColor = System.Drawing.Color.Transparent
		Me.pnlToolbar.Controls.Add(Me.pnlToolbarLine)
		Me.pnlToolbar.Controls.Add(Me.barPicEditor)
		Me.pnlToolbar.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlToolbar.Location = New System.Drawing.Point(0, 0)
		Me.pnlToolbar.Name = "pnlToolbar"
		Me.pnlToolbar.Size = New System.Drawing.Size(501, 27)
		Me.pnlToolbar.TabIndex = 58
		'
		'pnlToolbarLine
		'
		Me.pnlToolbarLine.BackColor = System.Drawing.SystemColors.ControlDark
		Me.pnlToolbarLine.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlToolbarLine.Location = New System.Drawing.Point(0, 26)
		Me.pnlToolbarLine.Name = "pnlToolbarLine"
		Me.pnlToolbarLine.Size = New System.Drawing.Size(501, 1)
		Me.pnlToolbarLine.TabIndex = 11
		'
		'FPictureEditor
		'
		Me.AcceptButton = Me.btnOk
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(501, 369)
		Me.Controls.Add(Me.pnlToolbar)
		Me.Controls.Add(Me.PictureBox)
		Me.Controls.Add(Me.pnlControls)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(400, 300)
		Me.Name = "FPictureEditor"
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Picture Editor"
		Me.pnlControls.ResumeLayout(False)
		Me.pnlToolbar.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
