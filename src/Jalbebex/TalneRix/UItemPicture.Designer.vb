Namespace Jalbebex.TalneRix
Partial Public Class UItemPicture
    Inherits UTestItem

    Private components As System.ComponentModel.IContainer

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    'Do not modify the following code with the code editor.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents btnUpdate As System.Windows.Forms.ToolBarButton
    Friend WithEvents sep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbPic1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnPicture As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlPic1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UItemPicture))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtCaption = New System.Windows.Forms.TextBox
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.btnUpdate = New System.Windows.Forms.ToolBarButton
        Me.sep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.tbPic1 = New System.Windows.Forms.ToolBar
        Me.btnPicture = New System.Windows.Forms.ToolBarButton
        Me.pnlPic1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlPic1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CurrentTextBox
        '
        Me.CurrentTextBox.Name = "CurrentTextBox"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
        '
        'pic1
        '
        Me.pic1.BackColor = System.Drawing.Color.White
        Me.pic1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic1.Location = New System.Drawing.Point(1, 1)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(56, 56)
        Me.pic1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pic1.TabIndex = 65
        Me.pic1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic1, "Picture Thumbnail")
        '
        'txtCaption
        '
        Me.txtCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCaption.BackColor = System.Drawing.Color.White
        Me.txtCaption.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtCaption.Location = New System.Drawing.Point(20, 10)
        Me.txtCaption.MaxLength = 200
        Me.txtCaption.Multiline = True
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCaption.Size = New System.Drawing.Size(530, 58)
        Me.txtCaption.TabIndex = 0
        Me.txtCaption.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtCaption, "Picture Caption")
        '
        'ToolBar
        '
        Me.ToolBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnUpdate, Me.sep2, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8})
        Me.ToolBar.Divider = False
        Me.ToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList1
        Me.ToolBar.Location = New System.Drawing.Point(421, 73)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(128, 26)
        Me.ToolBar.TabIndex = 1
        '
        'btnUpdate
        '
        Me.btnUpdate.ImageIndex = 4
        Me.btnUpdate.ToolTipText = "Update Item"
        '
        'sep2
        '
        Me.sep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.ToolTipText = "Cut"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.ToolTipText = "Copy"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 2
        Me.ToolBarButton6.ToolTipText = "Paste"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 3
        Me.ToolBarButton8.ToolTipText = "Example"
        '
        'tbPic1
        '
        Me.tbPic1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPic1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbPic1.AutoSize = False
        Me.tbPic1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnPicture})
        Me.tbPic1.Divider = False
        Me.tbPic1.Dock = System.Windows.Forms.DockStyle.None
        Me.tbPic1.DropDownArrows = True
        Me.tbPic1.ImageList = Me.ImageList1
        Me.tbPic1.Location = New System.Drawing.Point(620, 48)
        Me.tbPic1.Name = "tbPic1"
        Me.tbPic1.ShowToolTips = True
        Me.tbPic1.Size = New System.Drawing.Size(24, 22)
        Me.tbPic1.Wrappable = False
        Me.tbPic1.TabIndex = 3
        '
        'btnPicture
        '
        Me.btnPicture.ImageIndex = 5
        Me.btnPicture.ToolTipText = "Picture Editor"
        '
        'pnlPic1
        '
        Me.pnlPic1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPic1.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlPic1.Controls.Add(Me.pic1)
        Me.pnlPic1.DockPadding.All = 1
        Me.pnlPic1.Location = New System.Drawing.Point(560, 10)
        Me.pnlPic1.Name = "pnlPic1"
        Me.pnlPic1.Size = New System.Drawing.Size(58, 58)
        Me.pnlPic1.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 94)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 24)
        Me.PictureBox1.TabIndex = 61
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'UItemPicture
        '
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.tbPic1)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.PictureBox1)
        Me.DockPadding.All = 1
        Me.Name = "UItemPicture"
        Me.Size = New System.Drawing.Size(650, 131)
        Me.pnlPic1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
