Namespace ZallaLor.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartPage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartPage))
        Me.pnlBorder = New System.Windows.Forms.Panel
        Me.pnlText = New System.Windows.Forms.Panel
        Me.PictureBoxEvaluation = New System.Windows.Forms.PictureBox
        Me.lblText4 = New System.Windows.Forms.Label
        Me.lnkHelpDesk = New System.Windows.Forms.LinkLabel
        Me.picboxHelpDesk = New System.Windows.Forms.PictureBox
        Me.PictureBoxWatermark = New System.Windows.Forms.PictureBox
        Me.picArrows = New System.Windows.Forms.PictureBox
        Me.lnkNew = New System.Windows.Forms.LinkLabel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlLine1 = New System.Windows.Forms.Panel
        Me.picThumbnailForums = New System.Windows.Forms.PictureBox
        Me.picThumbnailWebsite = New System.Windows.Forms.PictureBox
        Me.lblText1 = New System.Windows.Forms.Label
        Me.lnkForums = New System.Windows.Forms.LinkLabel
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel
        Me.PanelBottomBar1 = New System.Windows.Forms.Panel
        Me.PanelBottomBar2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.pnlBorder.SuspendLayout()
        Me.pnlText.SuspendLayout()
        CType(Me.PictureBoxEvaluation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxHelpDesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picArrows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThumbnailForums, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThumbnailWebsite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBorder
        '
        Me.pnlBorder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBorder.Controls.Add(Me.pnlText)
        Me.pnlBorder.Controls.Add(Me.PanelBottomBar1)
        Me.pnlBorder.Controls.Add(Me.PanelBottomBar2)
        Me.pnlBorder.Controls.Add(Me.Panel3)
        Me.pnlBorder.Controls.Add(Me.Panel6)
        Me.pnlBorder.Controls.Add(Me.Panel8)
        Me.pnlBorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Size = New System.Drawing.Size(746, 786)
        Me.pnlBorder.TabIndex = 3
        '
        'pnlText
        '
        Me.pnlText.AutoScroll = True
        Me.pnlText.BackColor = System.Drawing.Color.White
        Me.pnlText.Controls.Add(Me.PictureBoxEvaluation)
        Me.pnlText.Controls.Add(Me.lblText4)
        Me.pnlText.Controls.Add(Me.lnkHelpDesk)
        Me.pnlText.Controls.Add(Me.picboxHelpDesk)
        Me.pnlText.Controls.Add(Me.PictureBoxWatermark)
        Me.pnlText.Controls.Add(Me.picArrows)
        Me.pnlText.Controls.Add(Me.lnkNew)
        Me.pnlText.Controls.Add(Me.PictureBox3)
        Me.pnlText.Controls.Add(Me.PictureBox1)
        Me.pnlText.Controls.Add(Me.pnlLine1)
        Me.pnlText.Controls.Add(Me.picThumbnailForums)
        Me.pnlText.Controls.Add(Me.picThumbnailWebsite)
        Me.pnlText.Controls.Add(Me.lblText1)
        Me.pnlText.Controls.Add(Me.lnkForums)
        Me.pnlText.Controls.Add(Me.lnkWebsite)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlText.Location = New System.Drawing.Point(0, 32)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(746, 738)
        Me.pnlText.TabIndex = 0
        '
        'PictureBoxEvaluation
        '
        Me.PictureBoxEvaluation.Image = My.Resources.Resources.startPage_evaluation
        Me.PictureBoxEvaluation.Location = New System.Drawing.Point(173, 117)
        Me.PictureBoxEvaluation.Name = "PictureBoxEvaluation"
        Me.PictureBoxEvaluation.Size = New System.Drawing.Size(200, 83)
        Me.PictureBoxEvaluation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxEvaluation.TabIndex = 97
        Me.PictureBoxEvaluation.TabStop = False
        Me.PictureBoxEvaluation.Visible = False
        '
        'lblText4
        '
        Me.lblText4.BackColor = System.Drawing.Color.Transparent
        Me.lblText4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblText4.Location = New System.Drawing.Point(30, 280)
        Me.lblText4.Name = "lblText4"
        Me.lblText4.Size = New System.Drawing.Size(466, 48)
        Me.lblText4.TabIndex = 95
        Me.lblText4.Text = resources.GetString("lblText4.Text")
        '
        'lnkHelpDesk
        '
        Me.lnkHelpDesk.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelpDesk.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkHelpDesk.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkHelpDesk.Location = New System.Drawing.Point(313, 417)
        Me.lnkHelpDesk.Name = "lnkHelpDesk"
        Me.lnkHelpDesk.Size = New System.Drawing.Size(118, 19)
        Me.lnkHelpDesk.TabIndex = 94
        Me.lnkHelpDesk.TabStop = True
        Me.lnkHelpDesk.Text = "Help Desk"
        Me.lnkHelpDesk.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picboxHelpDesk
        '
        Me.picboxHelpDesk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picboxHelpDesk.Image = My.Resources.Resources.StartPageSupport
        Me.picboxHelpDesk.Location = New System.Drawing.Point(313, 331)
        Me.picboxHelpDesk.Name = "picboxHelpDesk"
        Me.picboxHelpDesk.Size = New System.Drawing.Size(118, 83)
        Me.picboxHelpDesk.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picboxHelpDesk.TabIndex = 93
        Me.picboxHelpDesk.TabStop = False
        '
        'PictureBoxWatermark
        '
        Me.PictureBoxWatermark.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxWatermark.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxWatermark.Image = My.Resources.Resources.watermark
        Me.PictureBoxWatermark.Location = New System.Drawing.Point(640, 646)
        Me.PictureBoxWatermark.Name = "PictureBoxWatermark"
        Me.PictureBoxWatermark.Size = New System.Drawing.Size(90, 82)
        Me.PictureBoxWatermark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxWatermark.TabIndex = 90
        Me.PictureBoxWatermark.TabStop = False
        '
        'picArrows
        '
        Me.picArrows.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picArrows.Image = My.Resources.Resources.clicknew
        Me.picArrows.Location = New System.Drawing.Point(31, 117)
        Me.picArrows.Name = "picArrows"
        Me.picArrows.Size = New System.Drawing.Size(118, 83)
        Me.picArrows.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picArrows.TabIndex = 80
        Me.picArrows.TabStop = False
        '
        'lnkNew
        '
        Me.lnkNew.AutoSize = True
        Me.lnkNew.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkNew.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkNew.Location = New System.Drawing.Point(64, 200)
        Me.lnkNew.Name = "lnkNew"
        Me.lnkNew.Size = New System.Drawing.Size(55, 13)
        Me.lnkNew.TabIndex = 78
        Me.lnkNew.TabStop = True
        Me.lnkNew.Text = "Click New"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.faststart
        Me.PictureBox3.Location = New System.Drawing.Point(29, 46)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(123, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 77
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.titlejalbebexonline2
        Me.PictureBox1.Location = New System.Drawing.Point(29, 236)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(428, 31)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 75
        Me.PictureBox1.TabStop = False
        '
        'pnlLine1
        '
        Me.pnlLine1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLine1.BackColor = System.Drawing.Color.PowderBlue
        Me.pnlLine1.Location = New System.Drawing.Point(0, 229)
        Me.pnlLine1.Name = "pnlLine1"
        Me.pnlLine1.Size = New System.Drawing.Size(746, 1)
        Me.pnlLine1.TabIndex = 73
        '
        'picThumbnailForums
        '
        Me.picThumbnailForums.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThumbnailForums.Image = My.Resources.Resources.forums
        Me.picThumbnailForums.Location = New System.Drawing.Point(173, 331)
        Me.picThumbnailForums.Name = "picThumbnailForums"
        Me.picThumbnailForums.Size = New System.Drawing.Size(118, 83)
        Me.picThumbnailForums.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picThumbnailForums.TabIndex = 66
        Me.picThumbnailForums.TabStop = False
        '
        'picThumbnailWebsite
        '
        Me.picThumbnailWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThumbnailWebsite.Image = My.Resources.Resources.website
        Me.picThumbnailWebsite.Location = New System.Drawing.Point(33, 331)
        Me.picThumbnailWebsite.Name = "picThumbnailWebsite"
        Me.picThumbnailWebsite.Size = New System.Drawing.Size(118, 83)
        Me.picThumbnailWebsite.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picThumbnailWebsite.TabIndex = 63
        Me.picThumbnailWebsite.TabStop = False
        '
        'lblText1
        '
        Me.lblText1.BackColor = System.Drawing.Color.Transparent
        Me.lblText1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblText1.Location = New System.Drawing.Point(30, 88)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(444, 26)
        Me.lblText1.TabIndex = 1
        Me.lblText1.Text = "To get started, simply click the New button on the toolbar."
        '
        'lnkForums
        '
        Me.lnkForums.BackColor = System.Drawing.Color.Transparent
        Me.lnkForums.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkForums.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkForums.Location = New System.Drawing.Point(173, 417)
        Me.lnkForums.Name = "lnkForums"
        Me.lnkForums.Size = New System.Drawing.Size(118, 32)
        Me.lnkForums.TabIndex = 12
        Me.lnkForums.TabStop = True
        Me.lnkForums.Text = "Community Forums"
        Me.lnkForums.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lnkWebsite
        '
        Me.lnkWebsite.BackColor = System.Drawing.Color.Transparent
        Me.lnkWebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkWebsite.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkWebsite.Location = New System.Drawing.Point(31, 417)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(123, 19)
        Me.lnkWebsite.TabIndex = 11
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "Website"
        Me.lnkWebsite.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PanelBottomBar1
        '
        Me.PanelBottomBar1.BackColor = System.Drawing.Color.Lavender
        Me.PanelBottomBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottomBar1.Location = New System.Drawing.Point(0, 770)
        Me.PanelBottomBar1.Name = "PanelBottomBar1"
        Me.PanelBottomBar1.Size = New System.Drawing.Size(746, 4)
        Me.PanelBottomBar1.TabIndex = 94
        '
        'PanelBottomBar2
        '
        Me.PanelBottomBar2.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.PanelBottomBar2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottomBar2.Location = New System.Drawing.Point(0, 774)
        Me.PanelBottomBar2.Name = "PanelBottomBar2"
        Me.PanelBottomBar2.Size = New System.Drawing.Size(746, 12)
        Me.PanelBottomBar2.TabIndex = 93
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Lavender
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 26)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(746, 6)
        Me.Panel3.TabIndex = 5
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(206, Byte), Integer))
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(746, 20)
        Me.Panel6.TabIndex = 4
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(746, 6)
        Me.Panel8.TabIndex = 3
        '
        'StartPage
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlBorder)
        Me.Name = "StartPage"
        Me.Size = New System.Drawing.Size(746, 786)
        Me.pnlBorder.ResumeLayout(False)
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        CType(Me.PictureBoxEvaluation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxHelpDesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picArrows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThumbnailForums, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThumbnailWebsite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents lnkForums As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents picThumbnailWebsite As System.Windows.Forms.PictureBox
    Friend WithEvents picThumbnailForums As System.Windows.Forms.PictureBox
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkNew As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlLine1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxWatermark As System.Windows.Forms.PictureBox
    Friend WithEvents lnkHelpDesk As System.Windows.Forms.LinkLabel
    Friend WithEvents picboxHelpDesk As System.Windows.Forms.PictureBox
    Friend WithEvents lblText4 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxEvaluation As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents PanelBottomBar1 As System.Windows.Forms.Panel
    Friend WithEvents PanelBottomBar2 As System.Windows.Forms.Panel
    Friend WithEvents picArrows As System.Windows.Forms.PictureBox
End Class
End Namespace
