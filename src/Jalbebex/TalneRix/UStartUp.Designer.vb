Namespace Jalbebex.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UStartUp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UStartUp))
        Me.pnlBorder = New System.Windows.Forms.Panel
        Me.pnlText = New System.Windows.Forms.Panel
        Me.picArrows = New System.Windows.Forms.PictureBox
        Me.picHeader = New System.Windows.Forms.PictureBox
        Me.lnkNew = New System.Windows.Forms.LinkLabel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.picThumbnailForums = New System.Windows.Forms.PictureBox
        Me.lblText4 = New System.Windows.Forms.Label
        Me.picThumbnailWebsite = New System.Windows.Forms.PictureBox
        Me.lblText1 = New System.Windows.Forms.Label
        Me.picWatermark = New System.Windows.Forms.PictureBox
        Me.lnkForums = New System.Windows.Forms.LinkLabel
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel
        Me.pnlLine1 = New System.Windows.Forms.Panel
        Me.pnlBorder.SuspendLayout()
        Me.pnlText.SuspendLayout()
        CType(Me.picArrows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThumbnailForums, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThumbnailWebsite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBorder
        '
        Me.pnlBorder.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlBorder.Controls.Add(Me.pnlText)
        Me.pnlBorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.pnlBorder.Size = New System.Drawing.Size(746, 786)
        Me.pnlBorder.TabIndex = 3
        '
        'pnlText
        '
        Me.pnlText.AutoScroll = True
        Me.pnlText.BackColor = System.Drawing.Color.White
        Me.pnlText.Controls.Add(Me.picArrows)
        Me.pnlText.Controls.Add(Me.picHeader)
        Me.pnlText.Controls.Add(Me.lnkNew)
        Me.pnlText.Controls.Add(Me.PictureBox3)
        Me.pnlText.Controls.Add(Me.PictureBox1)
        Me.pnlText.Controls.Add(Me.pnlLine1)
        Me.pnlText.Controls.Add(Me.picThumbnailForums)
        Me.pnlText.Controls.Add(Me.lblText4)
        Me.pnlText.Controls.Add(Me.picThumbnailWebsite)
        Me.pnlText.Controls.Add(Me.lblText1)
        Me.pnlText.Controls.Add(Me.picWatermark)
        Me.pnlText.Controls.Add(Me.lnkForums)
        Me.pnlText.Controls.Add(Me.lnkWebsite)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlText.Location = New System.Drawing.Point(0, 0)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(746, 785)
        Me.pnlText.TabIndex = 0
        '
        'picArrows
        '
        Me.picArrows.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picArrows.Image = CType(resources.GetObject("picArrows.Image"), System.Drawing.Image)
        Me.picArrows.Location = New System.Drawing.Point(31, 117)
        Me.picArrows.Name = "picArrows"
        Me.picArrows.Size = New System.Drawing.Size(118, 83)
        Me.picArrows.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picArrows.TabIndex = 80
        Me.picArrows.TabStop = False
        '
        'picHeader
        '
        Me.picHeader.BackColor = System.Drawing.Color.White
        Me.picHeader.BackgroundImage = CType(resources.GetObject("picHeader.BackgroundImage"), System.Drawing.Image)
        Me.picHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.picHeader.Location = New System.Drawing.Point(0, 0)
        Me.picHeader.Name = "picHeader"
        Me.picHeader.Size = New System.Drawing.Size(746, 40)
        Me.picHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picHeader.TabIndex = 79
        Me.picHeader.TabStop = False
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
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(29, 46)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(123, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 77
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(29, 236)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(428, 31)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 75
        Me.PictureBox1.TabStop = False
        '
        'picThumbnailForums
        '
        Me.picThumbnailForums.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThumbnailForums.Image = CType(resources.GetObject("picThumbnailForums.Image"), System.Drawing.Image)
        Me.picThumbnailForums.Location = New System.Drawing.Point(171, 318)
        Me.picThumbnailForums.Name = "picThumbnailForums"
        Me.picThumbnailForums.Size = New System.Drawing.Size(118, 83)
        Me.picThumbnailForums.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picThumbnailForums.TabIndex = 66
        Me.picThumbnailForums.TabStop = False
        '
        'lblText4
        '
        Me.lblText4.BackColor = System.Drawing.Color.Transparent
        Me.lblText4.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblText4.Location = New System.Drawing.Point(30, 277)
        Me.lblText4.Name = "lblText4"
        Me.lblText4.Size = New System.Drawing.Size(444, 36)
        Me.lblText4.TabIndex = 10
        Me.lblText4.Text = "Check out the Brightpath Learning forums and product pages for helpful tips and additional resources. "
        '
        'picThumbnailWebsite
        '
        Me.picThumbnailWebsite.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThumbnailWebsite.Image = CType(resources.GetObject("picThumbnailWebsite.Image"), System.Drawing.Image)
        Me.picThumbnailWebsite.Location = New System.Drawing.Point(31, 318)
        Me.picThumbnailWebsite.Name = "picThumbnailWebsite"
        Me.picThumbnailWebsite.Size = New System.Drawing.Size(118, 83)
        Me.picThumbnailWebsite.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picThumbnailWebsite.TabIndex = 63
        Me.picThumbnailWebsite.TabStop = False
        '
        'lblText1
        '
        Me.lblText1.BackColor = System.Drawing.Color.Transparent
        Me.lblText1.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblText1.Location = New System.Drawing.Point(30, 88)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(444, 26)
        Me.lblText1.TabIndex = 1
        Me.lblText1.Text = "To get started, simply click the New button on the toolbar. "
        '
        'picWatermark
        '
        Me.picWatermark.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.picWatermark.BackColor = System.Drawing.Color.Transparent
        Me.picWatermark.Image = CType(resources.GetObject("picWatermark.Image"), System.Drawing.Image)
        Me.picWatermark.Location = New System.Drawing.Point(497, 535)
        Me.picWatermark.Name = "picWatermark"
        Me.picWatermark.Size = New System.Drawing.Size(286, 252)
        Me.picWatermark.TabIndex = 18
        Me.picWatermark.TabStop = False
        '
        'lnkForums
        '
        Me.lnkForums.AutoSize = True
        Me.lnkForums.BackColor = System.Drawing.Color.Transparent
        Me.lnkForums.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkForums.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkForums.Location = New System.Drawing.Point(178, 401)
        Me.lnkForums.Name = "lnkForums"
        Me.lnkForums.Size = New System.Drawing.Size(104, 13)
        Me.lnkForums.TabIndex = 12
        Me.lnkForums.TabStop = True
        Me.lnkForums.Text = "Community Forums"
        '
        'lnkWebsite
        '
        Me.lnkWebsite.AutoSize = True
        Me.lnkWebsite.BackColor = System.Drawing.Color.Transparent
        Me.lnkWebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkWebsite.LinkColor = System.Drawing.Color.SteelBlue
        Me.lnkWebsite.Location = New System.Drawing.Point(68, 401)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(45, 13)
        Me.lnkWebsite.TabIndex = 11
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "Website"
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
        'UStartUp
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlBorder)
        Me.Name = "UStartUp"
        Me.Size = New System.Drawing.Size(746, 786)
        Me.pnlBorder.ResumeLayout(False)
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        CType(Me.picArrows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThumbnailForums, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThumbnailWebsite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents picWatermark As System.Windows.Forms.PictureBox
    Friend WithEvents lnkForums As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents picThumbnailWebsite As System.Windows.Forms.PictureBox
    Friend WithEvents picThumbnailForums As System.Windows.Forms.PictureBox
    Friend WithEvents lblText4 As System.Windows.Forms.Label
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkNew As System.Windows.Forms.LinkLabel
    Friend WithEvents picHeader As System.Windows.Forms.PictureBox
    Friend WithEvents pnlLine1 As System.Windows.Forms.Panel
    Friend WithEvents picArrows As System.Windows.Forms.PictureBox

End Class
End Namespace
