Option Strict Off
Option Explicit On
Namespace Jalbebex.TalneRix
Partial Class UItemMatching
    Inherits Jalbebex.TalneRix.UTestItem

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents txtMarks As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents txtQuestion As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtLeft9 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft8 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft7 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft6 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft5 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight9 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight8 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight7 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight6 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight5 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight4 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight3 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight1 As System.Windows.Forms.TextBox
    Friend WithEvents lblRight9 As System.Windows.Forms.Label
    Friend WithEvents lblRight8 As System.Windows.Forms.Label
    Friend WithEvents lblRight7 As System.Windows.Forms.Label
    Friend WithEvents lblRight6 As System.Windows.Forms.Label
    Friend WithEvents lblRight5 As System.Windows.Forms.Label
    Friend WithEvents lblRight4 As System.Windows.Forms.Label
    Friend WithEvents lblRight3 As System.Windows.Forms.Label
    Friend WithEvents lblRight2 As System.Windows.Forms.Label
    Friend WithEvents lblRight1 As System.Windows.Forms.Label
    Friend WithEvents btnRandomize As System.Windows.Forms.Button
    Friend WithEvents lblMatch1 As System.Windows.Forms.Label
    Friend WithEvents pnlMatch1 As System.Windows.Forms.Panel
    Friend WithEvents lblMatch2 As System.Windows.Forms.Label
    Friend WithEvents lblMatch3 As System.Windows.Forms.Label
    Friend WithEvents lblMatch4 As System.Windows.Forms.Label
    Friend WithEvents lblMatch5 As System.Windows.Forms.Label
    Friend WithEvents lblMatch6 As System.Windows.Forms.Label
    Friend WithEvents lblMatch7 As System.Windows.Forms.Label
    Friend WithEvents lblMatch8 As System.Windows.Forms.Label
    Friend WithEvents lblMatch9 As System.Windows.Forms.Label
    Friend WithEvents pnlMatch2 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch3 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch4 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch5 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch6 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch7 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch8 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch9 As System.Windows.Forms.Panel
    Friend WithEvents pnlMatch10 As System.Windows.Forms.Panel
    Friend WithEvents tbPic1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnPicture As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlPic1 As System.Windows.Forms.Panel
    Friend WithEvents pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnUpdate As System.Windows.Forms.ToolBarButton
    Friend WithEvents sep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents txtLeft15 As System.Windows.Forms.TextBox
    Friend WithEvents txtRight15 As System.Windows.Forms.TextBox
    Friend WithEvents lblRight15 As System.Windows.Forms.Label
    Friend WithEvents lblMatch15 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMatch14 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblMatch13 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblMatch12 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblMatch11 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblMatch10 As System.Windows.Forms.Label
    Friend WithEvents txtLeft14 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft13 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft12 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft11 As System.Windows.Forms.TextBox
    Friend WithEvents txtLeft10 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtRight14 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtRight13 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRight12 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRight11 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtRight10 As System.Windows.Forms.TextBox
    Friend WithEvents lblRight14 As System.Windows.Forms.Label
    Friend WithEvents lblRight13 As System.Windows.Forms.Label
    Friend WithEvents lblRight12 As System.Windows.Forms.Label
    Friend WithEvents lblRight11 As System.Windows.Forms.Label
    Friend WithEvents lblRight10 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UItemMatching))
        Me.txtMarks = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtLeft15 = New System.Windows.Forms.TextBox
        Me.txtLeft9 = New System.Windows.Forms.TextBox
        Me.txtLeft8 = New System.Windows.Forms.TextBox
        Me.txtLeft7 = New System.Windows.Forms.TextBox
        Me.txtLeft6 = New System.Windows.Forms.TextBox
        Me.txtLeft5 = New System.Windows.Forms.TextBox
        Me.txtLeft4 = New System.Windows.Forms.TextBox
        Me.txtLeft3 = New System.Windows.Forms.TextBox
        Me.txtLeft2 = New System.Windows.Forms.TextBox
        Me.txtLeft1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRight15 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtRight9 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRight8 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRight7 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtRight6 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRight5 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRight4 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRight3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRight2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRight1 = New System.Windows.Forms.TextBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.txtQuestion = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRandomize = New System.Windows.Forms.Button
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.txtLeft14 = New System.Windows.Forms.TextBox
        Me.txtLeft13 = New System.Windows.Forms.TextBox
        Me.txtLeft12 = New System.Windows.Forms.TextBox
        Me.txtLeft11 = New System.Windows.Forms.TextBox
        Me.txtLeft10 = New System.Windows.Forms.TextBox
        Me.txtRight14 = New System.Windows.Forms.TextBox
        Me.txtRight13 = New System.Windows.Forms.TextBox
        Me.txtRight12 = New System.Windows.Forms.TextBox
        Me.txtRight11 = New System.Windows.Forms.TextBox
        Me.txtRight10 = New System.Windows.Forms.TextBox
        Me.lblRight15 = New System.Windows.Forms.Label
        Me.lblRight9 = New System.Windows.Forms.Label
        Me.lblRight8 = New System.Windows.Forms.Label
        Me.lblRight7 = New System.Windows.Forms.Label
        Me.lblRight6 = New System.Windows.Forms.Label
        Me.lblRight5 = New System.Windows.Forms.Label
        Me.lblRight4 = New System.Windows.Forms.Label
        Me.lblRight3 = New System.Windows.Forms.Label
        Me.lblRight2 = New System.Windows.Forms.Label
        Me.lblRight1 = New System.Windows.Forms.Label
        Me.lblMatch1 = New System.Windows.Forms.Label
        Me.pnlMatch1 = New System.Windows.Forms.Panel
        Me.pnlMatch2 = New System.Windows.Forms.Panel
        Me.lblMatch2 = New System.Windows.Forms.Label
        Me.pnlMatch3 = New System.Windows.Forms.Panel
        Me.lblMatch3 = New System.Windows.Forms.Label
        Me.pnlMatch4 = New System.Windows.Forms.Panel
        Me.lblMatch4 = New System.Windows.Forms.Label
        Me.pnlMatch5 = New System.Windows.Forms.Panel
        Me.lblMatch5 = New System.Windows.Forms.Label
        Me.pnlMatch6 = New System.Windows.Forms.Panel
        Me.lblMatch6 = New System.Windows.Forms.Label
        Me.pnlMatch7 = New System.Windows.Forms.Panel
        Me.lblMatch7 = New System.Windows.Forms.Label
        Me.pnlMatch8 = New System.Windows.Forms.Panel
        Me.lblMatch8 = New System.Windows.Forms.Label
        Me.pnlMatch9 = New System.Windows.Forms.Panel
        Me.lblMatch9 = New System.Windows.Forms.Label
        Me.pnlMatch10 = New System.Windows.Forms.Panel
        Me.lblMatch15 = New System.Windows.Forms.Label
        Me.tbPic1 = New System.Windows.Forms.ToolBar
        Me.btnPicture = New System.Windows.Forms.ToolBarButton
        Me.pnlPic1 = New System.Windows.Forms.Panel
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.btnUpdate = New System.Windows.Forms.ToolBarButton
        Me.sep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblMatch14 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblMatch13 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblMatch12 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblMatch11 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lblMatch10 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblRight14 = New System.Windows.Forms.Label
        Me.lblRight13 = New System.Windows.Forms.Label
        Me.lblRight12 = New System.Windows.Forms.Label
        Me.lblRight11 = New System.Windows.Forms.Label
        Me.lblRight10 = New System.Windows.Forms.Label
        Me.pnlPic1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CurrentTextBox
        '
        Me.CurrentTextBox.Name = "CurrentTextBox"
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
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Magenta
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 513)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(44, 30)
        Me.PictureBox1.TabIndex = 94
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'txtLeft15
        '
        Me.txtLeft15.BackColor = System.Drawing.Color.White
        Me.txtLeft15.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft15.Location = New System.Drawing.Point(134, 476)
        Me.txtLeft15.MaxLength = 200
        Me.txtLeft15.Name = "txtLeft15"
        Me.txtLeft15.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft15.TabIndex = 90
        Me.txtLeft15.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft15, "Base Item")
        '
        'txtLeft9
        '
        Me.txtLeft9.BackColor = System.Drawing.Color.White
        Me.txtLeft9.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft9.Location = New System.Drawing.Point(134, 308)
        Me.txtLeft9.MaxLength = 200
        Me.txtLeft9.Name = "txtLeft9"
        Me.txtLeft9.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft9.TabIndex = 54
        Me.txtLeft9.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft9, "Base Item")
        '
        'txtLeft8
        '
        Me.txtLeft8.BackColor = System.Drawing.Color.White
        Me.txtLeft8.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft8.Location = New System.Drawing.Point(134, 280)
        Me.txtLeft8.MaxLength = 200
        Me.txtLeft8.Name = "txtLeft8"
        Me.txtLeft8.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft8.TabIndex = 48
        Me.txtLeft8.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft8, "Base Item")
        '
        'txtLeft7
        '
        Me.txtLeft7.BackColor = System.Drawing.Color.White
        Me.txtLeft7.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft7.Location = New System.Drawing.Point(134, 252)
        Me.txtLeft7.MaxLength = 200
        Me.txtLeft7.Name = "txtLeft7"
        Me.txtLeft7.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft7.TabIndex = 42
        Me.txtLeft7.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft7, "Base Item")
        '
        'txtLeft6
        '
        Me.txtLeft6.BackColor = System.Drawing.Color.White
        Me.txtLeft6.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft6.Location = New System.Drawing.Point(134, 224)
        Me.txtLeft6.MaxLength = 200
        Me.txtLeft6.Name = "txtLeft6"
        Me.txtLeft6.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft6.TabIndex = 36
        Me.txtLeft6.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft6, "Base Item")
        '
        'txtLeft5
        '
        Me.txtLeft5.BackColor = System.Drawing.Color.White
        Me.txtLeft5.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft5.Location = New System.Drawing.Point(134, 196)
        Me.txtLeft5.MaxLength = 200
        Me.txtLeft5.Name = "txtLeft5"
        Me.txtLeft5.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft5.TabIndex = 30
        Me.txtLeft5.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft5, "Base Item")
        '
        'txtLeft4
        '
        Me.txtLeft4.BackColor = System.Drawing.Color.White
        Me.txtLeft4.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft4.Location = New System.Drawing.Point(134, 168)
        Me.txtLeft4.MaxLength = 200
        Me.txtLeft4.Name = "txtLeft4"
        Me.txtLeft4.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft4.TabIndex = 24
        Me.txtLeft4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft4, "Base Item")
        '
        'txtLeft3
        '
        Me.txtLeft3.BackColor = System.Drawing.Color.White
        Me.txtLeft3.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft3.Location = New System.Drawing.Point(134, 139)
        Me.txtLeft3.MaxLength = 200
        Me.txtLeft3.Name = "txtLeft3"
        Me.txtLeft3.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft3.TabIndex = 18
        Me.txtLeft3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft3, "Base Item")
        '
        'txtLeft2
        '
        Me.txtLeft2.BackColor = System.Drawing.Color.White
        Me.txtLeft2.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft2.Location = New System.Drawing.Point(134, 112)
        Me.txtLeft2.MaxLength = 200
        Me.txtLeft2.Name = "txtLeft2"
        Me.txtLeft2.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft2.TabIndex = 12
        Me.txtLeft2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft2, "Base Item")
        '
        'txtLeft1
        '
        Me.txtLeft1.BackColor = System.Drawing.Color.White
        Me.txtLeft1.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft1.Location = New System.Drawing.Point(134, 85)
        Me.txtLeft1.MaxLength = 200
        Me.txtLeft1.Name = "txtLeft1"
        Me.txtLeft1.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft1.TabIndex = 6
        Me.txtLeft1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft1, "Base Item")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label10.Location = New System.Drawing.Point(90, 481)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 17)
        Me.Label10.TabIndex = 87
        Me.Label10.Text = "o."
        '
        'txtRight15
        '
        Me.txtRight15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight15.BackColor = System.Drawing.Color.White
        Me.txtRight15.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight15.Location = New System.Drawing.Point(294, 476)
        Me.txtRight15.MaxLength = 200
        Me.txtRight15.Multiline = True
        Me.txtRight15.Name = "txtRight15"
        Me.txtRight15.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight15.Size = New System.Drawing.Size(256, 22)
        Me.txtRight15.TabIndex = 92
        Me.txtRight15.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight15, "Matching Item")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label9.Location = New System.Drawing.Point(90, 313)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 17)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "i."
        '
        'txtRight9
        '
        Me.txtRight9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight9.BackColor = System.Drawing.Color.White
        Me.txtRight9.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight9.Location = New System.Drawing.Point(294, 308)
        Me.txtRight9.MaxLength = 200
        Me.txtRight9.Multiline = True
        Me.txtRight9.Name = "txtRight9"
        Me.txtRight9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight9.Size = New System.Drawing.Size(256, 22)
        Me.txtRight9.TabIndex = 56
        Me.txtRight9.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight9, "Matching Item")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label8.Location = New System.Drawing.Point(90, 285)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 17)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "h."
        '
        'txtRight8
        '
        Me.txtRight8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight8.BackColor = System.Drawing.Color.White
        Me.txtRight8.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight8.Location = New System.Drawing.Point(294, 280)
        Me.txtRight8.MaxLength = 200
        Me.txtRight8.Multiline = True
        Me.txtRight8.Name = "txtRight8"
        Me.txtRight8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight8.Size = New System.Drawing.Size(256, 22)
        Me.txtRight8.TabIndex = 50
        Me.txtRight8.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight8, "Matching Item")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label7.Location = New System.Drawing.Point(90, 257)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 17)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "g."
        '
        'txtRight7
        '
        Me.txtRight7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight7.BackColor = System.Drawing.Color.White
        Me.txtRight7.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight7.Location = New System.Drawing.Point(294, 252)
        Me.txtRight7.MaxLength = 200
        Me.txtRight7.Multiline = True
        Me.txtRight7.Name = "txtRight7"
        Me.txtRight7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight7.Size = New System.Drawing.Size(256, 22)
        Me.txtRight7.TabIndex = 44
        Me.txtRight7.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight7, "Matching Item")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label6.Location = New System.Drawing.Point(90, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 17)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "f."
        '
        'txtRight6
        '
        Me.txtRight6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight6.BackColor = System.Drawing.Color.White
        Me.txtRight6.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight6.Location = New System.Drawing.Point(294, 224)
        Me.txtRight6.MaxLength = 200
        Me.txtRight6.Multiline = True
        Me.txtRight6.Name = "txtRight6"
        Me.txtRight6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight6.Size = New System.Drawing.Size(256, 22)
        Me.txtRight6.TabIndex = 38
        Me.txtRight6.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight6, "Matching Item")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label5.Location = New System.Drawing.Point(90, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 17)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "e."
        '
        'txtRight5
        '
        Me.txtRight5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight5.BackColor = System.Drawing.Color.White
        Me.txtRight5.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight5.Location = New System.Drawing.Point(294, 196)
        Me.txtRight5.MaxLength = 200
        Me.txtRight5.Multiline = True
        Me.txtRight5.Name = "txtRight5"
        Me.txtRight5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight5.Size = New System.Drawing.Size(256, 22)
        Me.txtRight5.TabIndex = 32
        Me.txtRight5.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight5, "Matching Item")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label4.Location = New System.Drawing.Point(90, 173)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "d."
        '
        'txtRight4
        '
        Me.txtRight4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight4.BackColor = System.Drawing.Color.White
        Me.txtRight4.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight4.Location = New System.Drawing.Point(294, 168)
        Me.txtRight4.MaxLength = 200
        Me.txtRight4.Multiline = True
        Me.txtRight4.Name = "txtRight4"
        Me.txtRight4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight4.Size = New System.Drawing.Size(256, 22)
        Me.txtRight4.TabIndex = 26
        Me.txtRight4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight4, "Matching Item")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label3.Location = New System.Drawing.Point(90, 145)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "c."
        '
        'txtRight3
        '
        Me.txtRight3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight3.BackColor = System.Drawing.Color.White
        Me.txtRight3.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight3.Location = New System.Drawing.Point(294, 140)
        Me.txtRight3.MaxLength = 200
        Me.txtRight3.Multiline = True
        Me.txtRight3.Name = "txtRight3"
        Me.txtRight3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight3.Size = New System.Drawing.Size(256, 22)
        Me.txtRight3.TabIndex = 20
        Me.txtRight3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight3, "Matching Item")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label2.Location = New System.Drawing.Point(90, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "b."
        '
        'txtRight2
        '
        Me.txtRight2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight2.BackColor = System.Drawing.Color.White
        Me.txtRight2.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight2.Location = New System.Drawing.Point(294, 112)
        Me.txtRight2.MaxLength = 200
        Me.txtRight2.Multiline = True
        Me.txtRight2.Name = "txtRight2"
        Me.txtRight2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight2.Size = New System.Drawing.Size(256, 22)
        Me.txtRight2.TabIndex = 14
        Me.txtRight2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight2, "Matching Item")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label1.Location = New System.Drawing.Point(90, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "a."
        '
        'txtRight1
        '
        Me.txtRight1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight1.BackColor = System.Drawing.Color.White
        Me.txtRight1.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight1.Location = New System.Drawing.Point(294, 85)
        Me.txtRight1.MaxLength = 200
        Me.txtRight1.Multiline = True
        Me.txtRight1.Name = "txtRight1"
        Me.txtRight1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight1.Size = New System.Drawing.Size(256, 22)
        Me.txtRight1.TabIndex = 8
        Me.txtRight1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight1, "Matching Item")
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
        'btnRandomize
        '
        Me.btnRandomize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRandomize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRandomize.ImageIndex = 6
        Me.btnRandomize.Location = New System.Drawing.Point(134, 506)
        Me.btnRandomize.Name = "btnRandomize"
        Me.btnRandomize.Size = New System.Drawing.Size(77, 23)
        Me.btnRandomize.TabIndex = 93
        Me.btnRandomize.Text = "&Randomize"
        Me.ToolTip1.SetToolTip(Me.btnRandomize, "Randomize the order of the elements in the right column.")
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
        'txtLeft14
        '
        Me.txtLeft14.BackColor = System.Drawing.Color.White
        Me.txtLeft14.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft14.Location = New System.Drawing.Point(134, 448)
        Me.txtLeft14.MaxLength = 200
        Me.txtLeft14.Name = "txtLeft14"
        Me.txtLeft14.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft14.TabIndex = 84
        Me.txtLeft14.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft14, "Base Item")
        '
        'txtLeft13
        '
        Me.txtLeft13.BackColor = System.Drawing.Color.White
        Me.txtLeft13.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft13.Location = New System.Drawing.Point(134, 420)
        Me.txtLeft13.MaxLength = 200
        Me.txtLeft13.Name = "txtLeft13"
        Me.txtLeft13.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft13.TabIndex = 78
        Me.txtLeft13.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft13, "Base Item")
        '
        'txtLeft12
        '
        Me.txtLeft12.BackColor = System.Drawing.Color.White
        Me.txtLeft12.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft12.Location = New System.Drawing.Point(134, 392)
        Me.txtLeft12.MaxLength = 200
        Me.txtLeft12.Name = "txtLeft12"
        Me.txtLeft12.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft12.TabIndex = 72
        Me.txtLeft12.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft12, "Base Item")
        '
        'txtLeft11
        '
        Me.txtLeft11.BackColor = System.Drawing.Color.White
        Me.txtLeft11.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft11.Location = New System.Drawing.Point(134, 364)
        Me.txtLeft11.MaxLength = 200
        Me.txtLeft11.Name = "txtLeft11"
        Me.txtLeft11.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft11.TabIndex = 66
        Me.txtLeft11.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft11, "Base Item")
        '
        'txtLeft10
        '
        Me.txtLeft10.BackColor = System.Drawing.Color.White
        Me.txtLeft10.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtLeft10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLeft10.Location = New System.Drawing.Point(134, 336)
        Me.txtLeft10.MaxLength = 200
        Me.txtLeft10.Name = "txtLeft10"
        Me.txtLeft10.Size = New System.Drawing.Size(130, 22)
        Me.txtLeft10.TabIndex = 60
        Me.txtLeft10.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtLeft10, "Base Item")
        '
        'txtRight14
        '
        Me.txtRight14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight14.BackColor = System.Drawing.Color.White
        Me.txtRight14.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight14.Location = New System.Drawing.Point(294, 448)
        Me.txtRight14.MaxLength = 200
        Me.txtRight14.Multiline = True
        Me.txtRight14.Name = "txtRight14"
        Me.txtRight14.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight14.Size = New System.Drawing.Size(256, 22)
        Me.txtRight14.TabIndex = 86
        Me.txtRight14.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight14, "Matching Item")
        '
        'txtRight13
        '
        Me.txtRight13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight13.BackColor = System.Drawing.Color.White
        Me.txtRight13.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight13.Location = New System.Drawing.Point(294, 420)
        Me.txtRight13.MaxLength = 200
        Me.txtRight13.Multiline = True
        Me.txtRight13.Name = "txtRight13"
        Me.txtRight13.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight13.Size = New System.Drawing.Size(256, 22)
        Me.txtRight13.TabIndex = 80
        Me.txtRight13.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight13, "Matching Item")
        '
        'txtRight12
        '
        Me.txtRight12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight12.BackColor = System.Drawing.Color.White
        Me.txtRight12.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight12.Location = New System.Drawing.Point(294, 392)
        Me.txtRight12.MaxLength = 200
        Me.txtRight12.Multiline = True
        Me.txtRight12.Name = "txtRight12"
        Me.txtRight12.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight12.Size = New System.Drawing.Size(256, 22)
        Me.txtRight12.TabIndex = 74
        Me.txtRight12.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight12, "Matching Item")
        '
        'txtRight11
        '
        Me.txtRight11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight11.BackColor = System.Drawing.Color.White
        Me.txtRight11.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight11.Location = New System.Drawing.Point(294, 364)
        Me.txtRight11.MaxLength = 200
        Me.txtRight11.Multiline = True
        Me.txtRight11.Name = "txtRight11"
        Me.txtRight11.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight11.Size = New System.Drawing.Size(256, 22)
        Me.txtRight11.TabIndex = 68
        Me.txtRight11.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight11, "Matching Item")
        '
        'txtRight10
        '
        Me.txtRight10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRight10.BackColor = System.Drawing.Color.White
        Me.txtRight10.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtRight10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRight10.Location = New System.Drawing.Point(294, 336)
        Me.txtRight10.MaxLength = 200
        Me.txtRight10.Multiline = True
        Me.txtRight10.Name = "txtRight10"
        Me.txtRight10.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRight10.Size = New System.Drawing.Size(256, 22)
        Me.txtRight10.TabIndex = 62
        Me.txtRight10.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtRight10, "Matching Item")
        '
        'lblRight15
        '
        Me.lblRight15.AutoSize = True
        Me.lblRight15.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight15.Location = New System.Drawing.Point(272, 481)
        Me.lblRight15.Name = "lblRight15"
        Me.lblRight15.Size = New System.Drawing.Size(22, 17)
        Me.lblRight15.TabIndex = 91
        Me.lblRight15.Text = "15."
        '
        'lblRight9
        '
        Me.lblRight9.AutoSize = True
        Me.lblRight9.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight9.Location = New System.Drawing.Point(278, 313)
        Me.lblRight9.Name = "lblRight9"
        Me.lblRight9.Size = New System.Drawing.Size(15, 17)
        Me.lblRight9.TabIndex = 55
        Me.lblRight9.Text = "9."
        '
        'lblRight8
        '
        Me.lblRight8.AutoSize = True
        Me.lblRight8.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight8.Location = New System.Drawing.Point(278, 285)
        Me.lblRight8.Name = "lblRight8"
        Me.lblRight8.Size = New System.Drawing.Size(15, 17)
        Me.lblRight8.TabIndex = 49
        Me.lblRight8.Text = "8."
        '
        'lblRight7
        '
        Me.lblRight7.AutoSize = True
        Me.lblRight7.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight7.Location = New System.Drawing.Point(278, 257)
        Me.lblRight7.Name = "lblRight7"
        Me.lblRight7.Size = New System.Drawing.Size(15, 17)
        Me.lblRight7.TabIndex = 43
        Me.lblRight7.Text = "7."
        '
        'lblRight6
        '
        Me.lblRight6.AutoSize = True
        Me.lblRight6.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight6.Location = New System.Drawing.Point(278, 229)
        Me.lblRight6.Name = "lblRight6"
        Me.lblRight6.Size = New System.Drawing.Size(15, 17)
        Me.lblRight6.TabIndex = 37
        Me.lblRight6.Text = "6."
        '
        'lblRight5
        '
        Me.lblRight5.AutoSize = True
        Me.lblRight5.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight5.Location = New System.Drawing.Point(278, 201)
        Me.lblRight5.Name = "lblRight5"
        Me.lblRight5.Size = New System.Drawing.Size(15, 17)
        Me.lblRight5.TabIndex = 31
        Me.lblRight5.Text = "5."
        '
        'lblRight4
        '
        Me.lblRight4.AutoSize = True
        Me.lblRight4.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight4.Location = New System.Drawing.Point(278, 173)
        Me.lblRight4.Name = "lblRight4"
        Me.lblRight4.Size = New System.Drawing.Size(15, 17)
        Me.lblRight4.TabIndex = 25
        Me.lblRight4.Text = "4."
        '
        'lblRight3
        '
        Me.lblRight3.AutoSize = True
        Me.lblRight3.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight3.Location = New System.Drawing.Point(278, 145)
        Me.lblRight3.Name = "lblRight3"
        Me.lblRight3.Size = New System.Drawing.Size(15, 17)
        Me.lblRight3.TabIndex = 19
        Me.lblRight3.Text = "3."
        '
        'lblRight2
        '
        Me.lblRight2.AutoSize = True
        Me.lblRight2.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight2.Location = New System.Drawing.Point(278, 117)
        Me.lblRight2.Name = "lblRight2"
        Me.lblRight2.Size = New System.Drawing.Size(15, 17)
        Me.lblRight2.TabIndex = 13
        Me.lblRight2.Text = "2."
        '
        'lblRight1
        '
        Me.lblRight1.AutoSize = True
        Me.lblRight1.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight1.Location = New System.Drawing.Point(278, 90)
        Me.lblRight1.Name = "lblRight1"
        Me.lblRight1.Size = New System.Drawing.Size(15, 17)
        Me.lblRight1.TabIndex = 7
        Me.lblRight1.Text = "1."
        '
        'lblMatch1
        '
        Me.lblMatch1.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch1.ForeColor = System.Drawing.Color.Red
        Me.lblMatch1.Location = New System.Drawing.Point(106, 90)
        Me.lblMatch1.Name = "lblMatch1"
        Me.lblMatch1.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch1.TabIndex = 4
        Me.lblMatch1.Text = "1"
        Me.lblMatch1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch1
        '
        Me.pnlMatch1.BackColor = System.Drawing.Color.Black
        Me.pnlMatch1.Location = New System.Drawing.Point(106, 104)
        Me.pnlMatch1.Name = "pnlMatch1"
        Me.pnlMatch1.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch1.TabIndex = 5
        '
        'pnlMatch2
        '
        Me.pnlMatch2.BackColor = System.Drawing.Color.Black
        Me.pnlMatch2.Location = New System.Drawing.Point(106, 132)
        Me.pnlMatch2.Name = "pnlMatch2"
        Me.pnlMatch2.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch2.TabIndex = 11
        '
        'lblMatch2
        '
        Me.lblMatch2.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch2.ForeColor = System.Drawing.Color.Red
        Me.lblMatch2.Location = New System.Drawing.Point(106, 118)
        Me.lblMatch2.Name = "lblMatch2"
        Me.lblMatch2.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch2.TabIndex = 10
        Me.lblMatch2.Text = "2"
        Me.lblMatch2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch3
        '
        Me.pnlMatch3.BackColor = System.Drawing.Color.Black
        Me.pnlMatch3.Location = New System.Drawing.Point(106, 160)
        Me.pnlMatch3.Name = "pnlMatch3"
        Me.pnlMatch3.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch3.TabIndex = 17
        '
        'lblMatch3
        '
        Me.lblMatch3.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch3.ForeColor = System.Drawing.Color.Red
        Me.lblMatch3.Location = New System.Drawing.Point(106, 146)
        Me.lblMatch3.Name = "lblMatch3"
        Me.lblMatch3.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch3.TabIndex = 16
        Me.lblMatch3.Text = "3"
        Me.lblMatch3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch4
        '
        Me.pnlMatch4.BackColor = System.Drawing.Color.Black
        Me.pnlMatch4.Location = New System.Drawing.Point(106, 188)
        Me.pnlMatch4.Name = "pnlMatch4"
        Me.pnlMatch4.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch4.TabIndex = 23
        '
        'lblMatch4
        '
        Me.lblMatch4.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch4.ForeColor = System.Drawing.Color.Red
        Me.lblMatch4.Location = New System.Drawing.Point(106, 174)
        Me.lblMatch4.Name = "lblMatch4"
        Me.lblMatch4.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch4.TabIndex = 22
        Me.lblMatch4.Text = "4"
        Me.lblMatch4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch5
        '
        Me.pnlMatch5.BackColor = System.Drawing.Color.Black
        Me.pnlMatch5.Location = New System.Drawing.Point(106, 216)
        Me.pnlMatch5.Name = "pnlMatch5"
        Me.pnlMatch5.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch5.TabIndex = 29
        '
        'lblMatch5
        '
        Me.lblMatch5.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch5.ForeColor = System.Drawing.Color.Red
        Me.lblMatch5.Location = New System.Drawing.Point(106, 202)
        Me.lblMatch5.Name = "lblMatch5"
        Me.lblMatch5.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch5.TabIndex = 28
        Me.lblMatch5.Text = "5"
        Me.lblMatch5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch6
        '
        Me.pnlMatch6.BackColor = System.Drawing.Color.Black
        Me.pnlMatch6.Location = New System.Drawing.Point(106, 244)
        Me.pnlMatch6.Name = "pnlMatch6"
        Me.pnlMatch6.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch6.TabIndex = 35
        '
        'lblMatch6
        '
        Me.lblMatch6.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch6.ForeColor = System.Drawing.Color.Red
        Me.lblMatch6.Location = New System.Drawing.Point(106, 230)
        Me.lblMatch6.Name = "lblMatch6"
        Me.lblMatch6.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch6.TabIndex = 34
        Me.lblMatch6.Text = "6"
        Me.lblMatch6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch7
        '
        Me.pnlMatch7.BackColor = System.Drawing.Color.Black
        Me.pnlMatch7.Location = New System.Drawing.Point(106, 272)
        Me.pnlMatch7.Name = "pnlMatch7"
        Me.pnlMatch7.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch7.TabIndex = 41
        '
        'lblMatch7
        '
        Me.lblMatch7.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch7.ForeColor = System.Drawing.Color.Red
        Me.lblMatch7.Location = New System.Drawing.Point(106, 258)
        Me.lblMatch7.Name = "lblMatch7"
        Me.lblMatch7.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch7.TabIndex = 40
        Me.lblMatch7.Text = "7"
        Me.lblMatch7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch8
        '
        Me.pnlMatch8.BackColor = System.Drawing.Color.Black
        Me.pnlMatch8.Location = New System.Drawing.Point(106, 300)
        Me.pnlMatch8.Name = "pnlMatch8"
        Me.pnlMatch8.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch8.TabIndex = 47
        '
        'lblMatch8
        '
        Me.lblMatch8.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch8.ForeColor = System.Drawing.Color.Red
        Me.lblMatch8.Location = New System.Drawing.Point(106, 286)
        Me.lblMatch8.Name = "lblMatch8"
        Me.lblMatch8.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch8.TabIndex = 46
        Me.lblMatch8.Text = "8"
        Me.lblMatch8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch9
        '
        Me.pnlMatch9.BackColor = System.Drawing.Color.Black
        Me.pnlMatch9.Location = New System.Drawing.Point(106, 328)
        Me.pnlMatch9.Name = "pnlMatch9"
        Me.pnlMatch9.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch9.TabIndex = 53
        '
        'lblMatch9
        '
        Me.lblMatch9.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch9.ForeColor = System.Drawing.Color.Red
        Me.lblMatch9.Location = New System.Drawing.Point(106, 314)
        Me.lblMatch9.Name = "lblMatch9"
        Me.lblMatch9.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch9.TabIndex = 52
        Me.lblMatch9.Text = "9"
        Me.lblMatch9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMatch10
        '
        Me.pnlMatch10.BackColor = System.Drawing.Color.Black
        Me.pnlMatch10.Location = New System.Drawing.Point(106, 497)
        Me.pnlMatch10.Name = "pnlMatch10"
        Me.pnlMatch10.Size = New System.Drawing.Size(24, 1)
        Me.pnlMatch10.TabIndex = 89
        '
        'lblMatch15
        '
        Me.lblMatch15.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch15.ForeColor = System.Drawing.Color.Red
        Me.lblMatch15.Location = New System.Drawing.Point(106, 482)
        Me.lblMatch15.Name = "lblMatch15"
        Me.lblMatch15.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch15.TabIndex = 88
        Me.lblMatch15.Text = "15"
        Me.lblMatch15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.tbPic1.TabIndex = 96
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
        Me.pnlPic1.TabIndex = 95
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
        Me.ToolBar.TabIndex = 94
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
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(106, 468)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(24, 1)
        Me.Panel1.TabIndex = 83
        '
        'lblMatch14
        '
        Me.lblMatch14.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch14.ForeColor = System.Drawing.Color.Red
        Me.lblMatch14.Location = New System.Drawing.Point(106, 454)
        Me.lblMatch14.Name = "lblMatch14"
        Me.lblMatch14.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch14.TabIndex = 82
        Me.lblMatch14.Text = "14"
        Me.lblMatch14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(106, 440)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 1)
        Me.Panel2.TabIndex = 77
        '
        'lblMatch13
        '
        Me.lblMatch13.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch13.ForeColor = System.Drawing.Color.Red
        Me.lblMatch13.Location = New System.Drawing.Point(106, 426)
        Me.lblMatch13.Name = "lblMatch13"
        Me.lblMatch13.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch13.TabIndex = 76
        Me.lblMatch13.Text = "13"
        Me.lblMatch13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(106, 412)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(24, 1)
        Me.Panel3.TabIndex = 71
        '
        'lblMatch12
        '
        Me.lblMatch12.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch12.ForeColor = System.Drawing.Color.Red
        Me.lblMatch12.Location = New System.Drawing.Point(106, 398)
        Me.lblMatch12.Name = "lblMatch12"
        Me.lblMatch12.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch12.TabIndex = 70
        Me.lblMatch12.Text = "12"
        Me.lblMatch12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Black
        Me.Panel4.Location = New System.Drawing.Point(106, 384)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 1)
        Me.Panel4.TabIndex = 65
        '
        'lblMatch11
        '
        Me.lblMatch11.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch11.ForeColor = System.Drawing.Color.Red
        Me.lblMatch11.Location = New System.Drawing.Point(106, 370)
        Me.lblMatch11.Name = "lblMatch11"
        Me.lblMatch11.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch11.TabIndex = 64
        Me.lblMatch11.Text = "11"
        Me.lblMatch11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Black
        Me.Panel5.Location = New System.Drawing.Point(106, 356)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(24, 1)
        Me.Panel5.TabIndex = 59
        '
        'lblMatch10
        '
        Me.lblMatch10.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.lblMatch10.ForeColor = System.Drawing.Color.Red
        Me.lblMatch10.Location = New System.Drawing.Point(106, 342)
        Me.lblMatch10.Name = "lblMatch10"
        Me.lblMatch10.Size = New System.Drawing.Size(24, 14)
        Me.lblMatch10.TabIndex = 58
        Me.lblMatch10.Text = "10"
        Me.lblMatch10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label16.Location = New System.Drawing.Point(90, 453)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 17)
        Me.Label16.TabIndex = 81
        Me.Label16.Text = "n."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label17.Location = New System.Drawing.Point(90, 425)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(18, 17)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "m."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label18.Location = New System.Drawing.Point(90, 397)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(11, 17)
        Me.Label18.TabIndex = 69
        Me.Label18.Text = "l."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label19.Location = New System.Drawing.Point(90, 369)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(14, 17)
        Me.Label19.TabIndex = 63
        Me.Label19.Text = "k."
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.Label20.Location = New System.Drawing.Point(90, 341)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 17)
        Me.Label20.TabIndex = 57
        Me.Label20.Text = "j."
        '
        'lblRight14
        '
        Me.lblRight14.AutoSize = True
        Me.lblRight14.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight14.Location = New System.Drawing.Point(272, 453)
        Me.lblRight14.Name = "lblRight14"
        Me.lblRight14.Size = New System.Drawing.Size(22, 17)
        Me.lblRight14.TabIndex = 85
        Me.lblRight14.Text = "14."
        '
        'lblRight13
        '
        Me.lblRight13.AutoSize = True
        Me.lblRight13.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight13.Location = New System.Drawing.Point(272, 425)
        Me.lblRight13.Name = "lblRight13"
        Me.lblRight13.Size = New System.Drawing.Size(22, 17)
        Me.lblRight13.TabIndex = 79
        Me.lblRight13.Text = "13."
        '
        'lblRight12
        '
        Me.lblRight12.AutoSize = True
        Me.lblRight12.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight12.Location = New System.Drawing.Point(272, 397)
        Me.lblRight12.Name = "lblRight12"
        Me.lblRight12.Size = New System.Drawing.Size(22, 17)
        Me.lblRight12.TabIndex = 73
        Me.lblRight12.Text = "12."
        '
        'lblRight11
        '
        Me.lblRight11.AutoSize = True
        Me.lblRight11.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight11.Location = New System.Drawing.Point(272, 369)
        Me.lblRight11.Name = "lblRight11"
        Me.lblRight11.Size = New System.Drawing.Size(22, 17)
        Me.lblRight11.TabIndex = 67
        Me.lblRight11.Text = "11."
        '
        'lblRight10
        '
        Me.lblRight10.AutoSize = True
        Me.lblRight10.Font = MUtilities.GetDefaultInterfaceFont(9.0!)
        Me.lblRight10.Location = New System.Drawing.Point(272, 341)
        Me.lblRight10.Name = "lblRight10"
        Me.lblRight10.Size = New System.Drawing.Size(22, 17)
        Me.lblRight10.TabIndex = 61
        Me.lblRight10.Text = "10."
        '
        'UItemMatching
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblMatch14)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblMatch13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblMatch12)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.lblMatch11)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.lblMatch10)
        Me.Controls.Add(Me.txtLeft14)
        Me.Controls.Add(Me.txtLeft13)
        Me.Controls.Add(Me.txtLeft12)
        Me.Controls.Add(Me.txtLeft11)
        Me.Controls.Add(Me.txtLeft10)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtRight14)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtRight13)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtRight12)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtRight11)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtRight10)
        Me.Controls.Add(Me.lblRight14)
        Me.Controls.Add(Me.lblRight13)
        Me.Controls.Add(Me.lblRight12)
        Me.Controls.Add(Me.lblRight11)
        Me.Controls.Add(Me.lblRight10)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.tbPic1)
        Me.Controls.Add(Me.pnlPic1)
        Me.Controls.Add(Me.pnlMatch10)
        Me.Controls.Add(Me.lblMatch15)
        Me.Controls.Add(Me.pnlMatch9)
        Me.Controls.Add(Me.lblMatch9)
        Me.Controls.Add(Me.pnlMatch8)
        Me.Controls.Add(Me.lblMatch8)
        Me.Controls.Add(Me.pnlMatch7)
        Me.Controls.Add(Me.lblMatch7)
        Me.Controls.Add(Me.pnlMatch6)
        Me.Controls.Add(Me.lblMatch6)
        Me.Controls.Add(Me.pnlMatch5)
        Me.Controls.Add(Me.lblMatch5)
        Me.Controls.Add(Me.pnlMatch4)
        Me.Controls.Add(Me.lblMatch4)
        Me.Controls.Add(Me.pnlMatch3)
        Me.Controls.Add(Me.lblMatch3)
        Me.Controls.Add(Me.pnlMatch2)
        Me.Controls.Add(Me.lblMatch2)
        Me.Controls.Add(Me.pnlMatch1)
        Me.Controls.Add(Me.lblMatch1)
        Me.Controls.Add(Me.btnRandomize)
        Me.Controls.Add(Me.txtRight15)
        Me.Controls.Add(Me.txtMarks)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtLeft15)
        Me.Controls.Add(Me.txtLeft9)
        Me.Controls.Add(Me.txtLeft8)
        Me.Controls.Add(Me.txtLeft7)
        Me.Controls.Add(Me.txtLeft6)
        Me.Controls.Add(Me.txtLeft5)
        Me.Controls.Add(Me.txtLeft4)
        Me.Controls.Add(Me.txtLeft3)
        Me.Controls.Add(Me.txtLeft2)
        Me.Controls.Add(Me.txtLeft1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtRight9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtRight8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtRight7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtRight6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRight5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRight4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRight3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRight2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRight1)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtQuestion)
        Me.Controls.Add(Me.lblRight15)
        Me.Controls.Add(Me.lblRight9)
        Me.Controls.Add(Me.lblRight8)
        Me.Controls.Add(Me.lblRight7)
        Me.Controls.Add(Me.lblRight6)
        Me.Controls.Add(Me.lblRight5)
        Me.Controls.Add(Me.lblRight4)
        Me.Controls.Add(Me.lblRight3)
        Me.Controls.Add(Me.lblRight2)
        Me.Controls.Add(Me.lblRight1)
        Me.DockPadding.All = 1
        Me.Name = "UItemMatching"
        Me.Size = New System.Drawing.Size(650, 560)
        Me.pnlPic1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
