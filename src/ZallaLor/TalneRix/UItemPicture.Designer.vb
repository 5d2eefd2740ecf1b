Namespace ZallaLor.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UItemPicture
    Inherits UTestItem

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPic1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents PanelToolStrip2 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonPicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelToolStrip1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UItemPicture))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtCaption = New System.Windows.Forms.TextBox
        Me.pnlPic1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PanelToolStrip2 = New System.Windows.Forms.Panel
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonPicture = New System.Windows.Forms.ToolStripButton
        Me.PanelToolStrip1 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonUpdate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonCut = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCopy = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonHelp = New System.Windows.Forms.ToolStripButton
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPic1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolStrip2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelToolStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ToolTip1.SetToolTip(Me.pic1, My.Resources.stringPictureThumbnail)
        '
        'txtCaption
        '
        Me.txtCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCaption.BackColor = System.Drawing.Color.White
        Me.txtCaption.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtCaption.Location = New System.Drawing.Point(20, 10)
        Me.txtCaption.MaxLength = 200
        Me.txtCaption.Multiline = True
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCaption.Size = New System.Drawing.Size(530, 58)
        Me.txtCaption.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCaption, My.Resources.stringPictureCaption)
        '
        'pnlPic1
        '
        Me.pnlPic1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPic1.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlPic1.Controls.Add(Me.pic1)
        Me.pnlPic1.Location = New System.Drawing.Point(560, 10)
        Me.pnlPic1.Name = "pnlPic1"
        Me.pnlPic1.Padding = New System.Windows.Forms.Padding(1)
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
        'PanelToolStrip2
        '
        Me.PanelToolStrip2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelToolStrip2.Controls.Add(Me.ToolStrip2)
        Me.PanelToolStrip2.Location = New System.Drawing.Point(620, 48)
        Me.PanelToolStrip2.Name = "PanelToolStrip2"
        Me.PanelToolStrip2.Size = New System.Drawing.Size(28, 25)
        Me.PanelToolStrip2.TabIndex = 87
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AllowMerge = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonPicture})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(2)
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(28, 27)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButtonPicture
        '
        Me.ToolStripButtonPicture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPicture.Image = My.Resources.Image_16x16
        Me.ToolStripButtonPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPicture.Name = "ToolStripButtonPicture"
        Me.ToolStripButtonPicture.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPicture.Text = "Picture"
        '
        'PanelToolStrip1
        '
        Me.PanelToolStrip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelToolStrip1.Controls.Add(Me.ToolStrip1)
        Me.PanelToolStrip1.Location = New System.Drawing.Point(415, 74)
        Me.PanelToolStrip1.Name = "PanelToolStrip1"
        Me.PanelToolStrip1.Size = New System.Drawing.Size(135, 27)
        Me.PanelToolStrip1.TabIndex = 118
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonUpdate, Me.ToolStripSeparator1, Me.ToolStripButtonCut, Me.ToolStripButtonCopy, Me.ToolStripButtonPaste, Me.ToolStripSeparator2, Me.ToolStripButtonHelp})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(2, 2, 2, 4)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(135, 29)
        Me.ToolStrip1.TabIndex = 85
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonUpdate
        '
        Me.ToolStripButtonUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonUpdate.Image = My.Resources.Update_16x16
        Me.ToolStripButtonUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonUpdate.Name = "ToolStripButtonUpdate"
        Me.ToolStripButtonUpdate.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonUpdate.Text = "Update"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonCut
        '
        Me.ToolStripButtonCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCut.Image = My.Resources.Cut_16x16
        Me.ToolStripButtonCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCut.Name = "ToolStripButtonCut"
        Me.ToolStripButtonCut.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCut.Text = "Cut"
        '
        'ToolStripButtonCopy
        '
        Me.ToolStripButtonCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCopy.Image = My.Resources.Copy_16x16
        Me.ToolStripButtonCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCopy.Name = "ToolStripButtonCopy"
        Me.ToolStripButtonCopy.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCopy.Text = "Copy"
        '
        'ToolStripButtonPaste
        '
        Me.ToolStripButtonPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPaste.Image = My.Resources.Paste_16x16
        Me.ToolStripButtonPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPaste.Name = "ToolStripButtonPaste"
        Me.ToolStripButtonPaste.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPaste.Text = "Paste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButtonHelp
        '
        Me.ToolStripButtonHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonHelp.Image = My.Resources.Help_16x16
        Me.ToolStripButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonHelp.Name = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonHelp.Text = "Help"
        '
        'UItemPicture
        '
        Me.Controls.Add(Me.PanelToolStrip1)
        Me.Controls.Add(Me.PanelToolStrip2)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "UItemPicture"
        Me.Size = New System.Drawing.Size(650, 131)
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPic1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolStrip2.ResumeLayout(False)
        Me.PanelToolStrip2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelToolStrip1.ResumeLayout(False)
        Me.PanelToolStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
