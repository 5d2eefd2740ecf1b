Namespace Jalbebex.TalneRix
Partial Class UItemOrder
    Inherits Jalbebex.TalneRix.UTestItem

#Region "Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtListItem14 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem13 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem12 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem11 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem10 As System.Windows.Forms.TextBox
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
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtListItem15 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem9 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem8 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem7 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem6 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem5 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem4 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem3 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem2 As System.Windows.Forms.TextBox
    Friend WithEvents txtListItem1 As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtQuestion As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder2 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder3 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder4 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder5 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder6 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder7 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder8 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder9 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder10 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder11 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder12 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder13 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder14 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder15 As System.Windows.Forms.TextBox

    'REMINDER: The following procedures are required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UItemOrder))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtListItem14 = New System.Windows.Forms.TextBox
        Me.txtListItem13 = New System.Windows.Forms.TextBox
        Me.txtListItem12 = New System.Windows.Forms.TextBox
        Me.txtListItem11 = New System.Windows.Forms.TextBox
        Me.txtListItem10 = New System.Windows.Forms.TextBox
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtMarks = New System.Windows.Forms.TextBox
        Me.txtListItem15 = New System.Windows.Forms.TextBox
        Me.txtListItem9 = New System.Windows.Forms.TextBox
        Me.txtListItem8 = New System.Windows.Forms.TextBox
        Me.txtListItem7 = New System.Windows.Forms.TextBox
        Me.txtListItem6 = New System.Windows.Forms.TextBox
        Me.txtListItem5 = New System.Windows.Forms.TextBox
        Me.txtListItem4 = New System.Windows.Forms.TextBox
        Me.txtListItem3 = New System.Windows.Forms.TextBox
        Me.txtListItem2 = New System.Windows.Forms.TextBox
        Me.txtListItem1 = New System.Windows.Forms.TextBox
        Me.txtQuestion = New System.Windows.Forms.TextBox
        Me.txtOrder1 = New System.Windows.Forms.TextBox
        Me.txtOrder2 = New System.Windows.Forms.TextBox
        Me.txtOrder3 = New System.Windows.Forms.TextBox
        Me.txtOrder4 = New System.Windows.Forms.TextBox
        Me.txtOrder5 = New System.Windows.Forms.TextBox
        Me.txtOrder6 = New System.Windows.Forms.TextBox
        Me.txtOrder7 = New System.Windows.Forms.TextBox
        Me.txtOrder8 = New System.Windows.Forms.TextBox
        Me.txtOrder9 = New System.Windows.Forms.TextBox
        Me.txtOrder10 = New System.Windows.Forms.TextBox
        Me.txtOrder11 = New System.Windows.Forms.TextBox
        Me.txtOrder12 = New System.Windows.Forms.TextBox
        Me.txtOrder13 = New System.Windows.Forms.TextBox
        Me.txtOrder14 = New System.Windows.Forms.TextBox
        Me.txtOrder15 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.btnUpdate = New System.Windows.Forms.ToolBarButton
        Me.sep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.tbPic1 = New System.Windows.Forms.ToolBar
        Me.btnPicture = New System.Windows.Forms.ToolBarButton
        Me.pnlPic1 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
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
        'txtListItem14
        '
        Me.txtListItem14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem14.BackColor = System.Drawing.Color.White
        Me.txtListItem14.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem14.ForeColor = System.Drawing.Color.Red
        Me.txtListItem14.Location = New System.Drawing.Point(108, 448)
        Me.txtListItem14.MaxLength = 200
        Me.txtListItem14.Multiline = True
        Me.txtListItem14.Name = "txtListItem14"
        Me.txtListItem14.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem14.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem14.TabIndex = 30
        Me.txtListItem14.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem14, "Answer")
        '
        'txtListItem13
        '
        Me.txtListItem13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem13.BackColor = System.Drawing.Color.White
        Me.txtListItem13.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem13.ForeColor = System.Drawing.Color.Red
        Me.txtListItem13.Location = New System.Drawing.Point(108, 420)
        Me.txtListItem13.MaxLength = 200
        Me.txtListItem13.Multiline = True
        Me.txtListItem13.Name = "txtListItem13"
        Me.txtListItem13.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem13.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem13.TabIndex = 28
        Me.txtListItem13.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem13, "Answer")
        '
        'txtListItem12
        '
        Me.txtListItem12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem12.BackColor = System.Drawing.Color.White
        Me.txtListItem12.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem12.ForeColor = System.Drawing.Color.Red
        Me.txtListItem12.Location = New System.Drawing.Point(108, 392)
        Me.txtListItem12.MaxLength = 200
        Me.txtListItem12.Multiline = True
        Me.txtListItem12.Name = "txtListItem12"
        Me.txtListItem12.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem12.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem12.TabIndex = 26
        Me.txtListItem12.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem12, "Answer")
        '
        'txtListItem11
        '
        Me.txtListItem11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem11.BackColor = System.Drawing.Color.White
        Me.txtListItem11.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem11.ForeColor = System.Drawing.Color.Red
        Me.txtListItem11.Location = New System.Drawing.Point(108, 364)
        Me.txtListItem11.MaxLength = 200
        Me.txtListItem11.Multiline = True
        Me.txtListItem11.Name = "txtListItem11"
        Me.txtListItem11.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem11.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem11.TabIndex = 24
        Me.txtListItem11.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem11, "Answer")
        '
        'txtListItem10
        '
        Me.txtListItem10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem10.BackColor = System.Drawing.Color.White
        Me.txtListItem10.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem10.ForeColor = System.Drawing.Color.Red
        Me.txtListItem10.Location = New System.Drawing.Point(108, 336)
        Me.txtListItem10.MaxLength = 200
        Me.txtListItem10.Multiline = True
        Me.txtListItem10.Name = "txtListItem10"
        Me.txtListItem10.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem10.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem10.TabIndex = 22
        Me.txtListItem10.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem10, "Answer")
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
        Me.txtMarks.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtMarks.Location = New System.Drawing.Point(7, 10)
        Me.txtMarks.MaxLength = 3
        Me.txtMarks.Name = "txtMarks"
        Me.txtMarks.Size = New System.Drawing.Size(29, 22)
        Me.txtMarks.TabIndex = 0
        Me.txtMarks.Text = "1"
        Me.txtMarks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMarks, "Marks")
        '
        'txtListItem15
        '
        Me.txtListItem15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem15.BackColor = System.Drawing.Color.White
        Me.txtListItem15.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem15.ForeColor = System.Drawing.Color.Red
        Me.txtListItem15.Location = New System.Drawing.Point(108, 476)
        Me.txtListItem15.MaxLength = 200
        Me.txtListItem15.Multiline = True
        Me.txtListItem15.Name = "txtListItem15"
        Me.txtListItem15.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem15.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem15.TabIndex = 32
        Me.txtListItem15.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem15, "Answer")
        '
        'txtListItem9
        '
        Me.txtListItem9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem9.BackColor = System.Drawing.Color.White
        Me.txtListItem9.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem9.ForeColor = System.Drawing.Color.Red
        Me.txtListItem9.Location = New System.Drawing.Point(108, 308)
        Me.txtListItem9.MaxLength = 200
        Me.txtListItem9.Multiline = True
        Me.txtListItem9.Name = "txtListItem9"
        Me.txtListItem9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem9.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem9.TabIndex = 20
        Me.txtListItem9.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem9, "Answer")
        '
        'txtListItem8
        '
        Me.txtListItem8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem8.BackColor = System.Drawing.Color.White
        Me.txtListItem8.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem8.ForeColor = System.Drawing.Color.Red
        Me.txtListItem8.Location = New System.Drawing.Point(108, 280)
        Me.txtListItem8.MaxLength = 200
        Me.txtListItem8.Multiline = True
        Me.txtListItem8.Name = "txtListItem8"
        Me.txtListItem8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem8.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem8.TabIndex = 17
        Me.txtListItem8.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem8, "Answer")
        '
        'txtListItem7
        '
        Me.txtListItem7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem7.BackColor = System.Drawing.Color.White
        Me.txtListItem7.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem7.ForeColor = System.Drawing.Color.Red
        Me.txtListItem7.Location = New System.Drawing.Point(108, 252)
        Me.txtListItem7.MaxLength = 200
        Me.txtListItem7.Multiline = True
        Me.txtListItem7.Name = "txtListItem7"
        Me.txtListItem7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem7.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem7.TabIndex = 16
        Me.txtListItem7.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem7, "Answer")
        '
        'txtListItem6
        '
        Me.txtListItem6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem6.BackColor = System.Drawing.Color.White
        Me.txtListItem6.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem6.ForeColor = System.Drawing.Color.Red
        Me.txtListItem6.Location = New System.Drawing.Point(108, 224)
        Me.txtListItem6.MaxLength = 200
        Me.txtListItem6.Multiline = True
        Me.txtListItem6.Name = "txtListItem6"
        Me.txtListItem6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem6.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem6.TabIndex = 14
        Me.txtListItem6.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem6, "Answer")
        '
        'txtListItem5
        '
        Me.txtListItem5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem5.BackColor = System.Drawing.Color.White
        Me.txtListItem5.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem5.ForeColor = System.Drawing.Color.Red
        Me.txtListItem5.Location = New System.Drawing.Point(108, 196)
        Me.txtListItem5.MaxLength = 200
        Me.txtListItem5.Multiline = True
        Me.txtListItem5.Name = "txtListItem5"
        Me.txtListItem5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem5.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem5.TabIndex = 12
        Me.txtListItem5.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem5, "Answer")
        '
        'txtListItem4
        '
        Me.txtListItem4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem4.BackColor = System.Drawing.Color.White
        Me.txtListItem4.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem4.ForeColor = System.Drawing.Color.Red
        Me.txtListItem4.Location = New System.Drawing.Point(108, 168)
        Me.txtListItem4.MaxLength = 200
        Me.txtListItem4.Multiline = True
        Me.txtListItem4.Name = "txtListItem4"
        Me.txtListItem4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem4.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem4.TabIndex = 10
        Me.txtListItem4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem4, "Answer")
        '
        'txtListItem3
        '
        Me.txtListItem3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem3.BackColor = System.Drawing.Color.White
        Me.txtListItem3.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem3.ForeColor = System.Drawing.Color.Red
        Me.txtListItem3.Location = New System.Drawing.Point(108, 140)
        Me.txtListItem3.MaxLength = 200
        Me.txtListItem3.Multiline = True
        Me.txtListItem3.Name = "txtListItem3"
        Me.txtListItem3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem3.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem3.TabIndex = 8
        Me.txtListItem3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem3, "Answer")
        '
        'txtListItem2
        '
        Me.txtListItem2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem2.BackColor = System.Drawing.Color.White
        Me.txtListItem2.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem2.ForeColor = System.Drawing.Color.Red
        Me.txtListItem2.Location = New System.Drawing.Point(108, 112)
        Me.txtListItem2.MaxLength = 200
        Me.txtListItem2.Multiline = True
        Me.txtListItem2.Name = "txtListItem2"
        Me.txtListItem2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem2.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem2.TabIndex = 6
        Me.txtListItem2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem2, "Answer")
        '
        'txtListItem1
        '
        Me.txtListItem1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtListItem1.BackColor = System.Drawing.Color.White
        Me.txtListItem1.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtListItem1.ForeColor = System.Drawing.Color.Red
        Me.txtListItem1.Location = New System.Drawing.Point(108, 85)
        Me.txtListItem1.MaxLength = 200
        Me.txtListItem1.Multiline = True
        Me.txtListItem1.Name = "txtListItem1"
        Me.txtListItem1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtListItem1.Size = New System.Drawing.Size(442, 22)
        Me.txtListItem1.TabIndex = 4
        Me.txtListItem1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtListItem1, "Answer")
        '
        'txtQuestion
        '
        Me.txtQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuestion.BackColor = System.Drawing.Color.White
        Me.txtQuestion.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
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
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label14.Location = New System.Drawing.Point(90, 397)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(11, 17)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "l."
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label15.Location = New System.Drawing.Point(90, 369)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 17)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "k."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label10.Location = New System.Drawing.Point(90, 341)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 17)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "j."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label9.Location = New System.Drawing.Point(90, 313)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 17)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "i."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label11.Location = New System.Drawing.Point(90, 481)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 17)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "o."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label12.Location = New System.Drawing.Point(90, 453)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 17)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "n."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label13.Location = New System.Drawing.Point(90, 425)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 17)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "m."
        '
        'ToolBar
        '
        Me.ToolBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnUpdate, Me.sep2, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5})
        Me.ToolBar.Divider = False
        Me.ToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList1
        Me.ToolBar.Location = New System.Drawing.Point(422, 506)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(128, 26)
        Me.ToolBar.TabIndex = 33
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
        Me.tbPic1.TabIndex = 35
        '
        'btnPicture
        '
        Me.btnPicture.ImageIndex = 4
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
        Me.pnlPic1.TabIndex = 34
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label8.Location = New System.Drawing.Point(90, 285)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 17)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "h."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label7.Location = New System.Drawing.Point(90, 257)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 17)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "g."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label6.Location = New System.Drawing.Point(90, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 17)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "f."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label5.Location = New System.Drawing.Point(90, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 17)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "e."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label4.Location = New System.Drawing.Point(90, 173)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "d."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label3.Location = New System.Drawing.Point(90, 145)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "c."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label2.Location = New System.Drawing.Point(90, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "b."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label1.Location = New System.Drawing.Point(90, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "a."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 520)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 24)
        Me.PictureBox1.TabIndex = 98
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'lblNumber
        '
        Me.lblNumber.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(12.0!)
        Me.lblNumber.Location = New System.Drawing.Point(37, 15)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(47, 18)
        Me.lblNumber.TabIndex = 1
        Me.lblNumber.Text = "1."
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOrder1
        '
        Me.txtOrder1.BackColor = System.Drawing.Color.White
        Me.txtOrder1.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder1.ForeColor = System.Drawing.Color.Red
        Me.txtOrder1.Location = New System.Drawing.Point(52, 85)
        Me.txtOrder1.MaxLength = 3
        Me.txtOrder1.Name = "txtOrder1"
        Me.txtOrder1.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder1.TabIndex = 101
        Me.txtOrder1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder1, "Order")
        '
        'txtOrder2
        '
        Me.txtOrder2.BackColor = System.Drawing.Color.White
        Me.txtOrder2.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder2.ForeColor = System.Drawing.Color.Red
        Me.txtOrder2.Location = New System.Drawing.Point(52, 112)
        Me.txtOrder2.MaxLength = 3
        Me.txtOrder2.Name = "txtOrder2"
        Me.txtOrder2.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder2.TabIndex = 102
        Me.txtOrder2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder2, "Order")
        '
        'txtOrder3
        '
        Me.txtOrder3.BackColor = System.Drawing.Color.White
        Me.txtOrder3.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder3.ForeColor = System.Drawing.Color.Red
        Me.txtOrder3.Location = New System.Drawing.Point(52, 140)
        Me.txtOrder3.MaxLength = 3
        Me.txtOrder3.Name = "txtOrder3"
        Me.txtOrder3.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder3.TabIndex = 103
        Me.txtOrder3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder3, "Order")
        '
        'txtOrder4
        '
        Me.txtOrder4.BackColor = System.Drawing.Color.White
        Me.txtOrder4.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder4.ForeColor = System.Drawing.Color.Red
        Me.txtOrder4.Location = New System.Drawing.Point(52, 168)
        Me.txtOrder4.MaxLength = 3
        Me.txtOrder4.Name = "txtOrder4"
        Me.txtOrder4.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder4.TabIndex = 104
        Me.txtOrder4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder4, "Order")
        '
        'txtOrder5
        '
        Me.txtOrder5.BackColor = System.Drawing.Color.White
        Me.txtOrder5.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder5.ForeColor = System.Drawing.Color.Red
        Me.txtOrder5.Location = New System.Drawing.Point(52, 196)
        Me.txtOrder5.MaxLength = 3
        Me.txtOrder5.Name = "txtOrder5"
        Me.txtOrder5.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder5.TabIndex = 105
        Me.txtOrder5.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder5, "Order")
        '
        'txtOrder6
        '
        Me.txtOrder6.BackColor = System.Drawing.Color.White
        Me.txtOrder6.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder6.ForeColor = System.Drawing.Color.Red
        Me.txtOrder6.Location = New System.Drawing.Point(52, 224)
        Me.txtOrder6.MaxLength = 3
        Me.txtOrder6.Name = "txtOrder6"
        Me.txtOrder6.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder6.TabIndex = 106
        Me.txtOrder6.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder6, "Order")
        '
        'txtOrder7
        '
        Me.txtOrder7.BackColor = System.Drawing.Color.White
        Me.txtOrder7.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder7.ForeColor = System.Drawing.Color.Red
        Me.txtOrder7.Location = New System.Drawing.Point(52, 252)
        Me.txtOrder7.MaxLength = 3
        Me.txtOrder7.Name = "txtOrder7"
        Me.txtOrder7.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder7.TabIndex = 107
        Me.txtOrder7.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder7, "Order")
        '
        'txtOrder8
        '
        Me.txtOrder8.BackColor = System.Drawing.Color.White
        Me.txtOrder8.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder8.ForeColor = System.Drawing.Color.Red
        Me.txtOrder8.Location = New System.Drawing.Point(52, 280)
        Me.txtOrder8.MaxLength = 3
        Me.txtOrder8.Name = "txtOrder8"
        Me.txtOrder8.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder8.TabIndex = 108
        Me.txtOrder8.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder8, "Order")
        '
        'txtOrder9
        '
        Me.txtOrder9.BackColor = System.Drawing.Color.White
        Me.txtOrder9.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder9.ForeColor = System.Drawing.Color.Red
        Me.txtOrder9.Location = New System.Drawing.Point(52, 308)
        Me.txtOrder9.MaxLength = 3
        Me.txtOrder9.Name = "txtOrder9"
        Me.txtOrder9.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder9.TabIndex = 109
        Me.txtOrder9.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder9, "Order")
        '
        'txtOrder10
        '
        Me.txtOrder10.BackColor = System.Drawing.Color.White
        Me.txtOrder10.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder10.ForeColor = System.Drawing.Color.Red
        Me.txtOrder10.Location = New System.Drawing.Point(52, 336)
        Me.txtOrder10.MaxLength = 3
        Me.txtOrder10.Name = "txtOrder10"
        Me.txtOrder10.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder10.TabIndex = 110
        Me.txtOrder10.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder10, "Order")
        '
        'txtOrder11
        '
        Me.txtOrder11.BackColor = System.Drawing.Color.White
        Me.txtOrder11.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder11.ForeColor = System.Drawing.Color.Red
        Me.txtOrder11.Location = New System.Drawing.Point(52, 364)
        Me.txtOrder11.MaxLength = 3
        Me.txtOrder11.Name = "txtOrder11"
        Me.txtOrder11.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder11.TabIndex = 111
        Me.txtOrder11.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder11, "Order")
        '
        'txtOrder12
        '
        Me.txtOrder12.BackColor = System.Drawing.Color.White
        Me.txtOrder12.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder12.ForeColor = System.Drawing.Color.Red
        Me.txtOrder12.Location = New System.Drawing.Point(52, 392)
        Me.txtOrder12.MaxLength = 3
        Me.txtOrder12.Name = "txtOrder12"
        Me.txtOrder12.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder12.TabIndex = 112
        Me.txtOrder12.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder12, "Order")
        '
        'txtOrder13
        '
        Me.txtOrder13.BackColor = System.Drawing.Color.White
        Me.txtOrder13.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder13.ForeColor = System.Drawing.Color.Red
        Me.txtOrder13.Location = New System.Drawing.Point(52, 420)
        Me.txtOrder13.MaxLength = 3
        Me.txtOrder13.Name = "txtOrder13"
        Me.txtOrder13.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder13.TabIndex = 113
        Me.txtOrder13.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder13, "Order")
        '
        'txtOrder14
        '
        Me.txtOrder14.BackColor = System.Drawing.Color.White
        Me.txtOrder14.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder14.ForeColor = System.Drawing.Color.Red
        Me.txtOrder14.Location = New System.Drawing.Point(52, 448)
        Me.txtOrder14.MaxLength = 3
        Me.txtOrder14.Name = "txtOrder14"
        Me.txtOrder14.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder14.TabIndex = 114
        Me.txtOrder14.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder14, "Order")
        '
        'txtOrder15
        '
        Me.txtOrder15.BackColor = System.Drawing.Color.White
        Me.txtOrder15.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder15.ForeColor = System.Drawing.Color.Red
        Me.txtOrder15.Location = New System.Drawing.Point(52, 476)
        Me.txtOrder15.MaxLength = 3
        Me.txtOrder15.Name = "txtOrder15"
        Me.txtOrder15.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder15.TabIndex = 115
        Me.txtOrder15.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder15, "Order")
        '
        'UItemOrder
        '
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtListItem14)
        Me.Controls.Add(Me.txtListItem13)
        Me.Controls.Add(Me.txtListItem12)
        Me.Controls.Add(Me.txtListItem11)
        Me.Controls.Add(Me.txtListItem10)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.tbPic1)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.txtMarks)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtListItem15)
        Me.Controls.Add(Me.txtListItem9)
        Me.Controls.Add(Me.txtListItem8)
        Me.Controls.Add(Me.txtListItem7)
        Me.Controls.Add(Me.txtListItem6)
        Me.Controls.Add(Me.txtListItem5)
        Me.Controls.Add(Me.txtListItem4)
        Me.Controls.Add(Me.txtListItem3)
        Me.Controls.Add(Me.txtListItem2)
        Me.Controls.Add(Me.txtListItem1)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtQuestion)
        Me.Controls.Add(Me.txtOrder1)
        Me.Controls.Add(Me.txtOrder2)
        Me.Controls.Add(Me.txtOrder3)
        Me.Controls.Add(Me.txtOrder4)
        Me.Controls.Add(Me.txtOrder5)
        Me.Controls.Add(Me.txtOrder6)
        Me.Controls.Add(Me.txtOrder7)
        Me.Controls.Add(Me.txtOrder8)
        Me.Controls.Add(Me.txtOrder9)
        Me.Controls.Add(Me.txtOrder10)
        Me.Controls.Add(Me.txtOrder11)
        Me.Controls.Add(Me.txtOrder12)
        Me.Controls.Add(Me.txtOrder13)
        Me.Controls.Add(Me.txtOrder14)
        Me.Controls.Add(Me.txtOrder15)
        Me.DockPadding.All = 1
        Me.Name = "UItemOrder"
        Me.Size = New System.Drawing.Size(650, 553)
        Me.pnlPic1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
