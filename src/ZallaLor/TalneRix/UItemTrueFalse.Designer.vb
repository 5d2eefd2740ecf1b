Namespace ZallaLor.TalneRix
Partial Class UItemTrueFalse
    Inherits UTestItem

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlPic1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtMarks As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtChoice2 As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice1 As System.Windows.Forms.TextBox
    Friend WithEvents PanelToolStrip1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonUpdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelToolStrip2 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonPicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtQuestion As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UItemTrueFalse))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtMarks = New System.Windows.Forms.TextBox
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.txtChoice2 = New System.Windows.Forms.TextBox
        Me.txtChoice1 = New System.Windows.Forms.TextBox
        Me.txtQuestion = New System.Windows.Forms.TextBox
        Me.pnlPic1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.PanelToolStrip1 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonUpdate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonCut = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCopy = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonHelp = New System.Windows.Forms.ToolStripButton
        Me.PanelToolStrip2 = New System.Windows.Forms.Panel
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonPicture = New System.Windows.Forms.ToolStripButton
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPic1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelToolStrip2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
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
        Me.ToolTip1.SetToolTip(Me.pic1, My.Resources.Resources.stringPictureThumbnail)
        '
        'txtMarks
        '
        Me.txtMarks.BackColor = System.Drawing.Color.White
        Me.txtMarks.Location = New System.Drawing.Point(7, 10)
        Me.txtMarks.MaxLength = 3
        Me.txtMarks.Name = "txtMarks"
        Me.txtMarks.Size = New System.Drawing.Size(29, 20)
        Me.txtMarks.TabIndex = 0
        Me.txtMarks.Text = "1"
        Me.txtMarks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMarks, My.Resources.Resources.stringMarks)
        '
        'opt2
        '
        Me.opt2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.opt2.Location = New System.Drawing.Point(2, 40)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(36, 19)
        Me.opt2.TabIndex = 1
        Me.opt2.Text = "b."
        Me.ToolTip1.SetToolTip(Me.opt2, My.Resources.Resources.stringCorrectAnswer)
        '
        'opt1
        '
        Me.opt1.Checked = True
        Me.opt1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.opt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt1.Location = New System.Drawing.Point(2, 14)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(36, 16)
        Me.opt1.TabIndex = 0
        Me.opt1.TabStop = True
        Me.opt1.Text = "a."
        Me.ToolTip1.SetToolTip(Me.opt1, My.Resources.Resources.stringCorrectAnswer)
        '
        'txtChoice2
        '
        Me.txtChoice2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice2.BackColor = System.Drawing.Color.White
        Me.txtChoice2.Location = New System.Drawing.Point(129, 112)
        Me.txtChoice2.MaxLength = 50
        Me.txtChoice2.Multiline = True
        Me.txtChoice2.Name = "txtChoice2"
        Me.txtChoice2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice2.Size = New System.Drawing.Size(421, 22)
        Me.txtChoice2.TabIndex = 5
        Me.txtChoice2.Text = "False"
        Me.ToolTip1.SetToolTip(Me.txtChoice2, My.Resources.Resources.stringChoice)
        '
        'txtChoice1
        '
        Me.txtChoice1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice1.BackColor = System.Drawing.Color.White
        Me.txtChoice1.Location = New System.Drawing.Point(129, 85)
        Me.txtChoice1.MaxLength = 50
        Me.txtChoice1.Multiline = True
        Me.txtChoice1.Name = "txtChoice1"
        Me.txtChoice1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice1.Size = New System.Drawing.Size(421, 22)
        Me.txtChoice1.TabIndex = 4
        Me.txtChoice1.Text = "True"
        Me.ToolTip1.SetToolTip(Me.txtChoice1, My.Resources.Resources.stringChoice)
        '
        'txtQuestion
        '
        Me.txtQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestion.BackColor = System.Drawing.Color.White
        Me.txtQuestion.Location = New System.Drawing.Point(90, 10)
        Me.txtQuestion.MaxLength = 2000
        Me.txtQuestion.Multiline = True
        Me.txtQuestion.Name = "txtQuestion"
        Me.txtQuestion.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestion.Size = New System.Drawing.Size(460, 58)
        Me.txtQuestion.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtQuestion, My.Resources.Resources.stringQuestion)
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
        Me.pnlPic1.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opt2)
        Me.Panel2.Controls.Add(Me.opt1)
        Me.Panel2.Location = New System.Drawing.Point(91, 78)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(35, 67)
        Me.Panel2.TabIndex = 3
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 158)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 24)
        Me.PictureBox1.TabIndex = 75
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.Location = New System.Drawing.Point(37, 15)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(47, 18)
        Me.lblNumber.TabIndex = 1
        Me.lblNumber.Text = "1."
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelToolStrip1
        '
        Me.PanelToolStrip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelToolStrip1.Controls.Add(Me.ToolStrip1)
        Me.PanelToolStrip1.Location = New System.Drawing.Point(415, 140)
        Me.PanelToolStrip1.Name = "PanelToolStrip1"
        Me.PanelToolStrip1.Size = New System.Drawing.Size(135, 27)
        Me.PanelToolStrip1.TabIndex = 86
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
        Me.ToolStripButtonUpdate.Image = My.Resources.Resources.Update_16x16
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
        Me.ToolStripButtonCut.Image = My.Resources.Resources.Cut_16x16
        Me.ToolStripButtonCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCut.Name = "ToolStripButtonCut"
        Me.ToolStripButtonCut.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCut.Text = "Cut"
        '
        'ToolStripButtonCopy
        '
        Me.ToolStripButtonCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCopy.Image = My.Resources.Resources.Copy_16x16
        Me.ToolStripButtonCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCopy.Name = "ToolStripButtonCopy"
        Me.ToolStripButtonCopy.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonCopy.Text = "Copy"
        '
        'ToolStripButtonPaste
        '
        Me.ToolStripButtonPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPaste.Image = My.Resources.Resources.Paste_16x16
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
        Me.ToolStripButtonHelp.Image = My.Resources.Resources.Help_16x16
        Me.ToolStripButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonHelp.Name = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonHelp.Text = "Help"
        '
        'PanelToolStrip2
        '
        Me.PanelToolStrip2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelToolStrip2.Controls.Add(Me.ToolStrip2)
        Me.PanelToolStrip2.Location = New System.Drawing.Point(621, 48)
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
        Me.ToolStripButtonPicture.Image = My.Resources.Resources.Image_16x16
        Me.ToolStripButtonPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPicture.Name = "ToolStripButtonPicture"
        Me.ToolStripButtonPicture.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPicture.Text = "Picture"
        '
        'UItemTrueFalse
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.PanelToolStrip2)
        Me.Controls.Add(Me.PanelToolStrip1)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.txtMarks)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtChoice2)
        Me.Controls.Add(Me.txtChoice1)
        Me.Controls.Add(Me.txtQuestion)
        Me.Name = "UItemTrueFalse"
        Me.Size = New System.Drawing.Size(650, 189)
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPic1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelToolStrip1.ResumeLayout(False)
        Me.PanelToolStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelToolStrip2.ResumeLayout(False)
        Me.PanelToolStrip2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
