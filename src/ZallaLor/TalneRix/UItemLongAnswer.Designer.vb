Namespace ZallaLor.TalneRix

Partial Class UItemLongAnswer
    Inherits UTestItem

    ' dispose: free any additional resources we've allocated
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboAnswerLength As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnswerLength As System.Windows.Forms.Label
    Friend WithEvents pnlPic1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtMarks As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtAnswer As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UItemLongAnswer))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboAnswerLength = New System.Windows.Forms.ComboBox
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtMarks = New System.Windows.Forms.TextBox
        Me.txtAnswer = New System.Windows.Forms.TextBox
        Me.txtQuestion = New System.Windows.Forms.TextBox
        Me.lblAnswerLength = New System.Windows.Forms.Label
        Me.pnlPic1 = New System.Windows.Forms.Panel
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
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelToolStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelToolStrip2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboAnswerLength
        '
        Me.cboAnswerLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnswerLength.Location = New System.Drawing.Point(168, 370)
        Me.cboAnswerLength.Name = "cboAnswerLength"
        Me.cboAnswerLength.Size = New System.Drawing.Size(96, 21)
        Me.cboAnswerLength.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboAnswerLength, My.Resources.stringAnswerLength)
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
        'txtMarks
        '
        Me.txtMarks.BackColor = System.Drawing.Color.White
        Me.txtMarks.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtMarks.Location = New System.Drawing.Point(7, 10)
        Me.txtMarks.MaxLength = 3
        Me.txtMarks.Name = "txtMarks"
        Me.txtMarks.Size = New System.Drawing.Size(29, 22)
        Me.txtMarks.TabIndex = 0
        Me.txtMarks.Text = "1"
        Me.txtMarks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMarks, My.Resources.stringMarks)
        '
        'txtAnswer
        '
        Me.txtAnswer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAnswer.BackColor = System.Drawing.Color.White
        Me.txtAnswer.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtAnswer.ForeColor = System.Drawing.Color.Red
        Me.txtAnswer.Location = New System.Drawing.Point(90, 85)
        Me.txtAnswer.MaxLength = 3000
        Me.txtAnswer.Multiline = True
        Me.txtAnswer.Name = "txtAnswer"
        Me.txtAnswer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAnswer.Size = New System.Drawing.Size(460, 274)
        Me.txtAnswer.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtAnswer, My.Resources.stringAnswer)
        '
        'txtQuestion
        '
        Me.txtQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestion.BackColor = System.Drawing.Color.White
        Me.txtQuestion.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtQuestion.Location = New System.Drawing.Point(90, 10)
        Me.txtQuestion.MaxLength = 2000
        Me.txtQuestion.Multiline = True
        Me.txtQuestion.Name = "txtQuestion"
        Me.txtQuestion.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestion.Size = New System.Drawing.Size(460, 58)
        Me.txtQuestion.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtQuestion, My.Resources.stringQuestion)
        '
        'lblAnswerLength
        '
        Me.lblAnswerLength.AutoSize = True
        Me.lblAnswerLength.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAnswerLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerLength.Location = New System.Drawing.Point(90, 372)
        Me.lblAnswerLength.Name = "lblAnswerLength"
        Me.lblAnswerLength.Size = New System.Drawing.Size(73, 13)
        Me.lblAnswerLength.TabIndex = 4
        Me.lblAnswerLength.Text = "Answer Lines:"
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
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(25, 395)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 24)
        Me.PictureBox1.TabIndex = 77
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'lblNumber
        '
        Me.lblNumber.Font = New System.Drawing.Font("Arial", 12.0!)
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
        Me.PanelToolStrip1.Location = New System.Drawing.Point(415, 365)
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
        Me.ToolStripButtonPicture.Image = My.Resources.Image_16x16
        Me.ToolStripButtonPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPicture.Name = "ToolStripButtonPicture"
        Me.ToolStripButtonPicture.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButtonPicture.Text = "Picture"
        '
        'UItemLongAnswer
        '
        Me.Controls.Add(Me.PanelToolStrip2)
        Me.Controls.Add(Me.PanelToolStrip1)
        Me.Controls.Add(Me.cboAnswerLength)
        Me.Controls.Add(Me.lblAnswerLength)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.txtMarks)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtAnswer)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtQuestion)
        Me.Name = "UItemLongAnswer"
        Me.Size = New System.Drawing.Size(650, 433)
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPic1.ResumeLayout(False)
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
