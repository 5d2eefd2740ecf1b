Namespace Jalbebex.TalneRix
Partial Class UItemMultipleChoice
    Inherits Jalbebex.TalneRix.UTestItem

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents btnUpdate As System.Windows.Forms.ToolBarButton
    Friend WithEvents sep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbPic1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnPicture As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlPic1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtMarks As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtChoice6 As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice5 As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice2 As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice1 As System.Windows.Forms.TextBox
    Friend WithEvents txtQuestion As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice4 As System.Windows.Forms.TextBox
    Friend WithEvents txtChoice3 As System.Windows.Forms.TextBox
    Friend WithEvents btnRandomize As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UItemMultipleChoice))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbPic1 = New System.Windows.Forms.ToolBar
        Me.btnPicture = New System.Windows.Forms.ToolBarButton
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtMarks = New System.Windows.Forms.TextBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.txtChoice6 = New System.Windows.Forms.TextBox
        Me.txtChoice5 = New System.Windows.Forms.TextBox
        Me.txtChoice2 = New System.Windows.Forms.TextBox
        Me.txtChoice1 = New System.Windows.Forms.TextBox
        Me.txtQuestion = New System.Windows.Forms.TextBox
        Me.txtChoice4 = New System.Windows.Forms.TextBox
        Me.txtChoice3 = New System.Windows.Forms.TextBox
        Me.btnRandomize = New System.Windows.Forms.Button
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.btnUpdate = New System.Windows.Forms.ToolBarButton
        Me.sep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.pnlPic1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblNumber = New System.Windows.Forms.Label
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
        'tbPic1
        '
        Me.tbPic1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPic1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbPic1.AutoSize = False
        Me.tbPic1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnPicture})
        Me.tbPic1.ButtonSize = New System.Drawing.Size(23, 22)
        Me.tbPic1.Divider = False
        Me.tbPic1.Dock = System.Windows.Forms.DockStyle.None
        Me.tbPic1.DropDownArrows = True
        Me.tbPic1.ImageList = Me.ImageList1
        Me.tbPic1.Location = New System.Drawing.Point(620, 48)
        Me.tbPic1.Name = "tbPic1"
        Me.tbPic1.ShowToolTips = True
        Me.tbPic1.Size = New System.Drawing.Size(24, 22)
        Me.tbPic1.Wrappable = False
        Me.tbPic1.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.tbPic1, "Picture Editor")
        '
        'btnPicture
        '
        Me.btnPicture.ImageIndex = 4
        Me.btnPicture.ToolTipText = "Picture Editor"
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
        'txtMarks
        '
        Me.txtMarks.BackColor = System.Drawing.Color.White
        Me.txtMarks.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtMarks.Location = New System.Drawing.Point(7, 10)
        Me.txtMarks.MaxLength = 3
        Me.txtMarks.Name = "txtMarks"
        Me.txtMarks.Size = New System.Drawing.Size(29, 22)
        Me.txtMarks.TabIndex = 0
        Me.txtMarks.Text = "1"
        Me.txtMarks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMarks, "Marks")
        '
        'chk6
        '
        Me.chk6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk6.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.chk6.Location = New System.Drawing.Point(90, 313)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(34, 24)
        Me.chk6.TabIndex = 13
        Me.chk6.Text = "f."
        Me.ToolTip1.SetToolTip(Me.chk6, "Correct Answer")
        '
        'chk5
        '
        Me.chk5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk5.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.chk5.Location = New System.Drawing.Point(90, 267)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(34, 24)
        Me.chk5.TabIndex = 11
        Me.chk5.Text = "e."
        Me.ToolTip1.SetToolTip(Me.chk5, "Correct Answer")
        '
        'chk4
        '
        Me.chk4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk4.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.chk4.Location = New System.Drawing.Point(90, 221)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(34, 24)
        Me.chk4.TabIndex = 9
        Me.chk4.Text = "d."
        Me.ToolTip1.SetToolTip(Me.chk4, "Correct Answer")
        '
        'chk3
        '
        Me.chk3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk3.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.chk3.Location = New System.Drawing.Point(90, 175)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(34, 24)
        Me.chk3.TabIndex = 7
        Me.chk3.Text = "c."
        Me.ToolTip1.SetToolTip(Me.chk3, "Correct Answer")
        '
        'chk2
        '
        Me.chk2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.chk2.Location = New System.Drawing.Point(90, 129)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(34, 24)
        Me.chk2.TabIndex = 5
        Me.chk2.Text = "b."
        Me.ToolTip1.SetToolTip(Me.chk2, "Correct Answer")
        '
        'chk1
        '
        Me.chk1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk1.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.chk1.Location = New System.Drawing.Point(90, 83)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(34, 24)
        Me.chk1.TabIndex = 3
        Me.chk1.Text = "a."
        Me.ToolTip1.SetToolTip(Me.chk1, "Correct Answer")
        '
        'txtChoice6
        '
        Me.txtChoice6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice6.BackColor = System.Drawing.Color.White
        Me.txtChoice6.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtChoice6.Location = New System.Drawing.Point(127, 313)
        Me.txtChoice6.MaxLength = 500
        Me.txtChoice6.Multiline = True
        Me.txtChoice6.Name = "txtChoice6"
        Me.txtChoice6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice6.Size = New System.Drawing.Size(423, 34)
        Me.txtChoice6.TabIndex = 14
        Me.txtChoice6.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtChoice6, "Choice")
        '
        'txtChoice5
        '
        Me.txtChoice5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice5.BackColor = System.Drawing.Color.White
        Me.txtChoice5.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtChoice5.Location = New System.Drawing.Point(127, 267)
        Me.txtChoice5.MaxLength = 500
        Me.txtChoice5.Multiline = True
        Me.txtChoice5.Name = "txtChoice5"
        Me.txtChoice5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice5.Size = New System.Drawing.Size(423, 34)
        Me.txtChoice5.TabIndex = 12
        Me.txtChoice5.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtChoice5, "Choice")
        '
        'txtChoice2
        '
        Me.txtChoice2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice2.BackColor = System.Drawing.Color.White
        Me.txtChoice2.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtChoice2.Location = New System.Drawing.Point(127, 129)
        Me.txtChoice2.MaxLength = 500
        Me.txtChoice2.Multiline = True
        Me.txtChoice2.Name = "txtChoice2"
        Me.txtChoice2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice2.Size = New System.Drawing.Size(423, 34)
        Me.txtChoice2.TabIndex = 6
        Me.txtChoice2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtChoice2, "Choice")
        '
        'txtChoice1
        '
        Me.txtChoice1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice1.BackColor = System.Drawing.Color.White
        Me.txtChoice1.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtChoice1.Location = New System.Drawing.Point(127, 83)
        Me.txtChoice1.MaxLength = 500
        Me.txtChoice1.Multiline = True
        Me.txtChoice1.Name = "txtChoice1"
        Me.txtChoice1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice1.Size = New System.Drawing.Size(423, 34)
        Me.txtChoice1.TabIndex = 4
        Me.txtChoice1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtChoice1, "Choice")
        '
        'txtQuestion
        '
        Me.txtQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestion.BackColor = System.Drawing.Color.White
        Me.txtQuestion.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtQuestion.Location = New System.Drawing.Point(90, 10)
        Me.txtQuestion.MaxLength = 2000
        Me.txtQuestion.Multiline = True
        Me.txtQuestion.Name = "txtQuestion"
        Me.txtQuestion.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuestion.Size = New System.Drawing.Size(460, 58)
        Me.txtQuestion.TabIndex = 2
        Me.txtQuestion.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtQuestion, "Question")
        '
        'txtChoice4
        '
        Me.txtChoice4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice4.BackColor = System.Drawing.Color.White
        Me.txtChoice4.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtChoice4.Location = New System.Drawing.Point(127, 221)
        Me.txtChoice4.MaxLength = 500
        Me.txtChoice4.Multiline = True
        Me.txtChoice4.Name = "txtChoice4"
        Me.txtChoice4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice4.Size = New System.Drawing.Size(423, 34)
        Me.txtChoice4.TabIndex = 10
        Me.txtChoice4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtChoice4, "Choice")
        '
        'txtChoice3
        '
        Me.txtChoice3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChoice3.BackColor = System.Drawing.Color.White
        Me.txtChoice3.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtChoice3.Location = New System.Drawing.Point(127, 175)
        Me.txtChoice3.MaxLength = 500
        Me.txtChoice3.Multiline = True
        Me.txtChoice3.Name = "txtChoice3"
        Me.txtChoice3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChoice3.Size = New System.Drawing.Size(423, 34)
        Me.txtChoice3.TabIndex = 8
        Me.txtChoice3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtChoice3, "Choice")
        '
        'btnRandomize
        '
        Me.btnRandomize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRandomize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRandomize.ImageIndex = 6
        Me.btnRandomize.Location = New System.Drawing.Point(127, 352)
        Me.btnRandomize.Name = "btnRandomize"
        Me.btnRandomize.Size = New System.Drawing.Size(77, 23)
        Me.btnRandomize.TabIndex = 15
        Me.btnRandomize.Text = "&Randomize"
        Me.ToolTip1.SetToolTip(Me.btnRandomize, "Randomize the order of the elements in the right column.")
        '
        'ToolBar
        '
        Me.ToolBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnUpdate, Me.sep2, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBar.Divider = False
        Me.ToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList1
        Me.ToolBar.Location = New System.Drawing.Point(418, 352)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(132, 26)
        Me.ToolBar.TabIndex = 16
        '
        'btnUpdate
        '
        Me.btnUpdate.ImageIndex = 5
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
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.ToolTipText = "Paste"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 3
        Me.ToolBarButton5.ToolTipText = "Example"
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
        Me.pnlPic1.TabIndex = 17
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(2, 370)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 24)
        Me.PictureBox1.TabIndex = 83
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'lblNumber
        '
        Me.lblNumber.Font = MUtilities.GetDefaultInterfaceFont(12.0!)
        Me.lblNumber.Location = New System.Drawing.Point(37, 15)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(47, 18)
        Me.lblNumber.TabIndex = 1
        Me.lblNumber.Text = "1."
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UItemMultipleChoice
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.tbPic1)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.txtMarks)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chk6)
        Me.Controls.Add(Me.chk5)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtChoice6)
        Me.Controls.Add(Me.txtChoice5)
        Me.Controls.Add(Me.txtChoice2)
        Me.Controls.Add(Me.txtChoice1)
        Me.Controls.Add(Me.txtQuestion)
        Me.Controls.Add(Me.txtChoice4)
        Me.Controls.Add(Me.txtChoice3)
        Me.Controls.Add(Me.btnRandomize)
        Me.DockPadding.All = 1
        Me.Name = "UItemMultipleChoice"
        Me.Size = New System.Drawing.Size(650, 430)
        Me.pnlPic1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
