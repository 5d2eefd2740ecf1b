Imports Jalbebex

Namespace Jalbebex.TalneRix
  Partial Class UItemDivider
    Inherits UTestItem
    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents btnHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
        If Not (components Is Nothing) Then
          components.Dispose()
        End If
      End If
      MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UItemDivider))
      Me.pnlLine = New System.Windows.Forms.Panel
      Me.ToolBar = New System.Windows.Forms.ToolBar
      Me.btnHelp = New System.Windows.Forms.ToolBarButton
      Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.PictureBox1 = New System.Windows.Forms.PictureBox
      Me.SuspendLayout()
      '
      'CurrentTextBox
      '
      Me.CurrentTextBox.Name = "CurrentTextBox"
      '
      'pnlLine
      '
      Me.pnlLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.pnlLine.BackColor = System.Drawing.Color.Black
      Me.pnlLine.Location = New System.Drawing.Point(20, 32)
      Me.pnlLine.Name = "pnlLine"
      Me.pnlLine.Size = New System.Drawing.Size(460, 3)
      Me.pnlLine.TabIndex = 0
      Me.ToolTip1.SetToolTip(Me.pnlLine, "Divider Line")
      '
      'ToolBar
      '
      Me.ToolBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
      Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnHelp})
      Me.ToolBar.Divider = False
      Me.ToolBar.Dock = System.Windows.Forms.DockStyle.None
      Me.ToolBar.DropDownArrows = True
      Me.ToolBar.ImageList = Me.ImageList1
      Me.ToolBar.Location = New System.Drawing.Point(456, 59)
      Me.ToolBar.Name = "ToolBar"
      Me.ToolBar.ShowToolTips = True
      Me.ToolBar.Size = New System.Drawing.Size(24, 26)
      Me.ToolBar.Wrappable = False
      Me.ToolBar.TabIndex = 1
      '
      'btnHelp
      '
      Me.btnHelp.ImageIndex = 3
      Me.btnHelp.ToolTipText = "Example"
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
      Me.PictureBox1.Location = New System.Drawing.Point(15, 76)
      Me.PictureBox1.Name = "PictureBox1"
      Me.PictureBox1.Size = New System.Drawing.Size(28, 24)
      Me.PictureBox1.TabIndex = 60
      Me.PictureBox1.TabStop = False
      Me.PictureBox1.Visible = False
      '
      'UItemDivider
      '
      Me.Controls.Add(Me.PictureBox1)
      Me.Controls.Add(Me.ToolBar)
      Me.Controls.Add(Me.pnlLine)
      Me.DockPadding.All = 1
      Me.Name = "UItemDivider"
      Me.Size = New System.Drawing.Size(500, 106)
      Me.ResumeLayout(False)

    End Sub

#End Region

  End Class
End Namespace
