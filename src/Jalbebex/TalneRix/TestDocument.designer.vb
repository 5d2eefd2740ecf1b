Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestDocument))
        Me.TabControl = New Crownwood.DotNetMagic.Controls.TabControl
        Me.pgEditView = New Crownwood.DotNetMagic.Controls.TabPage
        Me.pnlItemBase = New System.Windows.Forms.Panel
        Me.pnlDesignViewLineLight2 = New System.Windows.Forms.Panel
        Me.pnlDesignViewDarkLine2 = New System.Windows.Forms.Panel
        Me.pnlSplitLeft = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlGridBase = New System.Windows.Forms.Panel
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlToolBarBase = New System.Windows.Forms.Panel
        Me.barDesignView = New DevComponents.DotNetBar.Bar
        Me.imgToolbarsSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.imgToolbarsLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlDesignViewLightLine = New System.Windows.Forms.Panel
        Me.pnlDesignViewDarkLine = New System.Windows.Forms.Panel
        Me.pgPrintView = New Crownwood.DotNetMagic.Controls.TabPage
        Me.pnlPrintView = New System.Windows.Forms.Panel
        Me.pnlDocViewHorizLine = New System.Windows.Forms.Panel
        Me.pnlVerticalLightLine = New System.Windows.Forms.Panel
        Me.picPrintView = New System.Windows.Forms.PictureBox
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.pnlPropertyGrid1 = New System.Windows.Forms.Panel
        Me.pnlHeaderDocument = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lblHeaderDocument = New System.Windows.Forms.Label
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid
        Me.pnlBarDocumentView = New System.Windows.Forms.Panel
        Me.barDocumentView = New DevComponents.DotNetBar.Bar
        Me.pnlDocViewLightLine2 = New System.Windows.Forms.Panel
        Me.pnlDocViewLightLine = New System.Windows.Forms.Panel
        Me.pgAnswerSheet = New Crownwood.DotNetMagic.Controls.TabPage
        Me.pnlAnswerSheet = New System.Windows.Forms.Panel
        Me.pnlHorizontalLineAnsSht1 = New System.Windows.Forms.Panel
        Me.pnlVerticalLightLine2 = New System.Windows.Forms.Panel
        Me.picAnswerSheet = New System.Windows.Forms.PictureBox
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.pnlPropertyGrid2 = New System.Windows.Forms.Panel
        Me.pnlHeaderAnsSht = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHeaderAnsSht = New System.Windows.Forms.Label
        Me.pnlBarAnswerSheetView = New System.Windows.Forms.Panel
        Me.barAnswerSheetView = New DevComponents.DotNetBar.Bar
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TabControl.SuspendLayout()
        Me.pgEditView.SuspendLayout()
        Me.pnlGridBase.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlToolBarBase.SuspendLayout()
        Me.pgPrintView.SuspendLayout()
        Me.pnlPrintView.SuspendLayout()
        CType(Me.picPrintView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPropertyGrid1.SuspendLayout()
        Me.pnlHeaderDocument.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlBarDocumentView.SuspendLayout()
        Me.pgAnswerSheet.SuspendLayout()
        Me.pnlAnswerSheet.SuspendLayout()
        CType(Me.picAnswerSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPropertyGrid2.SuspendLayout()
        Me.pnlHeaderAnsSht.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlBarAnswerSheetView.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.AllowDragReorder = False
        Me.TabControl.AllowDrop = False
        Me.TabControl.Appearance = Crownwood.DotNetMagic.Controls.VisualAppearance.MultiBox
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.HotTextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.OfficeDockSides = False
        Me.TabControl.OfficeExtraTabInset = 2
        Me.TabControl.OfficeHeaderBorder = True
        Me.TabControl.OfficePixelBorder = False
        Me.TabControl.PositionTop = True
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(969, 663)
        Me.TabControl.Style = Crownwood.DotNetMagic.Common.VisualStyle.IDE
        Me.TabControl.TabIndex = 0
        Me.TabControl.TextInactiveColor = System.Drawing.SystemColors.ControlText
        Me.TabControl.TextTips = True
        '
        'pgEditView
        '
        Me.pgEditView.BackColor = System.Drawing.SystemColors.Control
        Me.pgEditView.Controls.Add(Me.pnlItemBase)
        Me.pgEditView.Controls.Add(Me.pnlDesignViewLineLight2)
        Me.pgEditView.Controls.Add(Me.pnlDesignViewDarkLine2)
        Me.pgEditView.Controls.Add(Me.pnlSplitLeft)
        Me.pgEditView.Controls.Add(Me.Splitter1)
        Me.pgEditView.Controls.Add(Me.pnlGridBase)
        Me.pgEditView.Controls.Add(Me.pnlToolBarBase)
        Me.pgEditView.Controls.Add(Me.pnlDesignViewLightLine)
        Me.pgEditView.Controls.Add(Me.pnlDesignViewDarkLine)
        Me.pgEditView.InactiveBackColor = System.Drawing.Color.Empty
        Me.pgEditView.InactiveTextBackColor = System.Drawing.Color.Empty
        Me.pgEditView.InactiveTextColor = System.Drawing.Color.Empty
        Me.pgEditView.Location = New System.Drawing.Point(0, 30)
        Me.pgEditView.Name = "pgEditView"
        Me.pgEditView.SelectBackColor = System.Drawing.Color.Empty
        Me.pgEditView.SelectTextBackColor = System.Drawing.Color.Empty
        Me.pgEditView.SelectTextColor = System.Drawing.Color.Empty
        Me.pgEditView.Size = New System.Drawing.Size(969, 633)
        Me.pgEditView.TabIndex = 0
        Me.pgEditView.Title = "Design View"
        Me.pgEditView.ToolTip = ""
        '
        'pnlItemBase
        '
        Me.pnlItemBase.AutoScroll = True
        Me.pnlItemBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlItemBase.Location = New System.Drawing.Point(0, 31)
        Me.pnlItemBase.Name = "pnlItemBase"
        Me.pnlItemBase.Size = New System.Drawing.Size(530, 602)
        Me.pnlItemBase.TabIndex = 3
        '
        'pnlDesignViewLineLight2
        '
        Me.pnlDesignViewLineLight2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlDesignViewLineLight2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewLineLight2.Location = New System.Drawing.Point(0, 30)
        Me.pnlDesignViewLineLight2.Name = "pnlDesignViewLineLight2"
        Me.pnlDesignViewLineLight2.Size = New System.Drawing.Size(530, 1)
        Me.pnlDesignViewLineLight2.TabIndex = 22
        '
        'pnlDesignViewDarkLine2
        '
        Me.pnlDesignViewDarkLine2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlDesignViewDarkLine2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewDarkLine2.Location = New System.Drawing.Point(0, 29)
        Me.pnlDesignViewDarkLine2.Name = "pnlDesignViewDarkLine2"
        Me.pnlDesignViewDarkLine2.Size = New System.Drawing.Size(530, 1)
        Me.pnlDesignViewDarkLine2.TabIndex = 21
        '
        'pnlSplitLeft
        '
        Me.pnlSplitLeft.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlSplitLeft.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSplitLeft.Location = New System.Drawing.Point(530, 29)
        Me.pnlSplitLeft.Name = "pnlSplitLeft"
        Me.pnlSplitLeft.Size = New System.Drawing.Size(1, 604)
        Me.pnlSplitLeft.TabIndex = 15
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(531, 29)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 604)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'pnlGridBase
        '
        Me.pnlGridBase.BackColor = System.Drawing.SystemColors.Control
        Me.pnlGridBase.Controls.Add(Me.ListView1)
        Me.pnlGridBase.Controls.Add(Me.Panel5)
        Me.pnlGridBase.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlGridBase.Location = New System.Drawing.Point(536, 29)
        Me.pnlGridBase.Name = "pnlGridBase"
        Me.pnlGridBase.Size = New System.Drawing.Size(433, 604)
        Me.pnlGridBase.TabIndex = 10
        '
        'ListView1
        '
        Me.ListView1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListView1.AllowDrop = True
        Me.ListView1.BackColor = System.Drawing.Color.White
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView1.ContextMenu = Me.ContextMenu1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 26)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(433, 578)
        Me.ListView1.TabIndex = 1
        Me.ListView1.TabStop = False
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "#"
        Me.ColumnHeader1.Width = 43
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Type"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Marks"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 40
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Item"
        Me.ColumnHeader4.Width = 1000
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(433, 26)
        Me.Panel5.TabIndex = 2
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel6.Size = New System.Drawing.Size(433, 23)
        Me.Panel6.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(431, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = " Test Items"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlToolBarBase
        '
        Me.pnlToolBarBase.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolBarBase.Controls.Add(Me.barDesignView)
        Me.pnlToolBarBase.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolBarBase.Location = New System.Drawing.Point(0, 2)
        Me.pnlToolBarBase.Name = "pnlToolBarBase"
        Me.pnlToolBarBase.Size = New System.Drawing.Size(969, 27)
        Me.pnlToolBarBase.TabIndex = 4
        '
        'barDesignView
        '
        Me.barDesignView.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.barDesignView.AccessibleDescription = "Design View (barDesignView)"
        Me.barDesignView.AccessibleName = "Design View"
        Me.barDesignView.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.barDesignView.BackColor = System.Drawing.SystemColors.Control
        Me.barDesignView.BackgroundImageAlpha = CType(255, Byte)
        Me.barDesignView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.barDesignView.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.barDesignView.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.barDesignView.Images = Me.imgToolbarsSmall
        Me.barDesignView.ImagesLarge = Me.imgToolbarsLarge
        Me.barDesignView.Location = New System.Drawing.Point(0, 0)
        Me.barDesignView.Name = "barDesignView"
        Me.barDesignView.PaddingBottom = 0
        Me.barDesignView.PaddingTop = 2
        Me.barDesignView.Size = New System.Drawing.Size(969, 24)
        Me.barDesignView.Stretch = True
        Me.barDesignView.TabIndex = 0
        Me.barDesignView.TabStop = False
        Me.barDesignView.Text = "Design View"
        Me.barDesignView.RecalcSize()
        '
        'imgToolbarsSmall
        '
        Me.imgToolbarsSmall.ImageStream = CType(resources.GetObject("imgToolbarsSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolbarsSmall.TransparentColor = System.Drawing.Color.Magenta
        Me.imgToolbarsSmall.Images.SetKeyName(0, "")
        Me.imgToolbarsSmall.Images.SetKeyName(1, "")
        Me.imgToolbarsSmall.Images.SetKeyName(2, "")
        Me.imgToolbarsSmall.Images.SetKeyName(3, "")
        Me.imgToolbarsSmall.Images.SetKeyName(4, "")
        Me.imgToolbarsSmall.Images.SetKeyName(5, "")
        Me.imgToolbarsSmall.Images.SetKeyName(6, "")
        Me.imgToolbarsSmall.Images.SetKeyName(7, "")
        Me.imgToolbarsSmall.Images.SetKeyName(8, "")
        Me.imgToolbarsSmall.Images.SetKeyName(9, "")
        Me.imgToolbarsSmall.Images.SetKeyName(10, "")
        Me.imgToolbarsSmall.Images.SetKeyName(11, "")
        Me.imgToolbarsSmall.Images.SetKeyName(12, "")
        Me.imgToolbarsSmall.Images.SetKeyName(13, "")
        Me.imgToolbarsSmall.Images.SetKeyName(14, "")
        Me.imgToolbarsSmall.Images.SetKeyName(15, "")
        Me.imgToolbarsSmall.Images.SetKeyName(16, "")
        Me.imgToolbarsSmall.Images.SetKeyName(17, "")
        Me.imgToolbarsSmall.Images.SetKeyName(18, "")
        '
        'imgToolbarsLarge
        '
        Me.imgToolbarsLarge.ImageStream = CType(resources.GetObject("imgToolbarsLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolbarsLarge.TransparentColor = System.Drawing.Color.Magenta
        Me.imgToolbarsLarge.Images.SetKeyName(0, "")
        Me.imgToolbarsLarge.Images.SetKeyName(1, "")
        Me.imgToolbarsLarge.Images.SetKeyName(2, "")
        Me.imgToolbarsLarge.Images.SetKeyName(3, "")
        Me.imgToolbarsLarge.Images.SetKeyName(4, "")
        Me.imgToolbarsLarge.Images.SetKeyName(5, "")
        Me.imgToolbarsLarge.Images.SetKeyName(6, "")
        Me.imgToolbarsLarge.Images.SetKeyName(7, "")
        Me.imgToolbarsLarge.Images.SetKeyName(8, "")
        Me.imgToolbarsLarge.Images.SetKeyName(9, "")
        Me.imgToolbarsLarge.Images.SetKeyName(10, "")
        Me.imgToolbarsLarge.Images.SetKeyName(11, "")
        Me.imgToolbarsLarge.Images.SetKeyName(12, "")
        Me.imgToolbarsLarge.Images.SetKeyName(13, "")
        Me.imgToolbarsLarge.Images.SetKeyName(14, "")
        Me.imgToolbarsLarge.Images.SetKeyName(15, "")
        Me.imgToolbarsLarge.Images.SetKeyName(16, "")
        Me.imgToolbarsLarge.Images.SetKeyName(17, "")
        Me.imgToolbarsLarge.Images.SetKeyName(18, "")
        '
        'pnlDesignViewLightLine
        '
        Me.pnlDesignViewLightLine.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlDesignViewLightLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewLightLine.Location = New System.Drawing.Point(0, 1)
        Me.pnlDesignViewLightLine.Name = "pnlDesignViewLightLine"
        Me.pnlDesignViewLightLine.Size = New System.Drawing.Size(969, 1)
        Me.pnlDesignViewLightLine.TabIndex = 17
        '
        'pnlDesignViewDarkLine
        '
        Me.pnlDesignViewDarkLine.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlDesignViewDarkLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewDarkLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlDesignViewDarkLine.Name = "pnlDesignViewDarkLine"
        Me.pnlDesignViewDarkLine.Size = New System.Drawing.Size(969, 1)
        Me.pnlDesignViewDarkLine.TabIndex = 8
        '
        'pgPrintView
        '
        Me.pgPrintView.BackColor = System.Drawing.SystemColors.Control
        Me.pgPrintView.Controls.Add(Me.pnlPrintView)
        Me.pgPrintView.Controls.Add(Me.Splitter2)
        Me.pgPrintView.Controls.Add(Me.pnlPropertyGrid1)
        Me.pgPrintView.Controls.Add(Me.pnlBarDocumentView)
        Me.pgPrintView.InactiveBackColor = System.Drawing.Color.Empty
        Me.pgPrintView.InactiveTextBackColor = System.Drawing.Color.Empty
        Me.pgPrintView.InactiveTextColor = System.Drawing.Color.Empty
        Me.pgPrintView.Location = New System.Drawing.Point(0, 30)
        Me.pgPrintView.Name = "pgPrintView"
        Me.pgPrintView.SelectBackColor = System.Drawing.Color.Empty
        Me.pgPrintView.Selected = False
        Me.pgPrintView.SelectTextBackColor = System.Drawing.Color.Empty
        Me.pgPrintView.SelectTextColor = System.Drawing.Color.Empty
        Me.pgPrintView.Size = New System.Drawing.Size(969, 633)
        Me.pgPrintView.TabIndex = 1
        Me.pgPrintView.Title = "Document View"
        Me.pgPrintView.ToolTip = ""
        '
        'pnlPrintView
        '
        Me.pnlPrintView.AutoScroll = True
        Me.pnlPrintView.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlPrintView.Controls.Add(Me.pnlDocViewHorizLine)
        Me.pnlPrintView.Controls.Add(Me.pnlVerticalLightLine)
        Me.pnlPrintView.Controls.Add(Me.picPrintView)
        Me.pnlPrintView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPrintView.Location = New System.Drawing.Point(0, 29)
        Me.pnlPrintView.Name = "pnlPrintView"
        Me.pnlPrintView.Size = New System.Drawing.Size(611, 604)
        Me.pnlPrintView.TabIndex = 5
        '
        'pnlDocViewHorizLine
        '
        Me.pnlDocViewHorizLine.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlDocViewHorizLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDocViewHorizLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlDocViewHorizLine.Name = "pnlDocViewHorizLine"
        Me.pnlDocViewHorizLine.Size = New System.Drawing.Size(610, 1)
        Me.pnlDocViewHorizLine.TabIndex = 17
        '
        'pnlVerticalLightLine
        '
        Me.pnlVerticalLightLine.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlVerticalLightLine.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlVerticalLightLine.Location = New System.Drawing.Point(610, 0)
        Me.pnlVerticalLightLine.Name = "pnlVerticalLightLine"
        Me.pnlVerticalLightLine.Size = New System.Drawing.Size(1, 604)
        Me.pnlVerticalLightLine.TabIndex = 1
        '
        'picPrintView
        '
        Me.picPrintView.BackColor = System.Drawing.Color.White
        Me.picPrintView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPrintView.Location = New System.Drawing.Point(8, 8)
        Me.picPrintView.Name = "picPrintView"
        Me.picPrintView.Size = New System.Drawing.Size(566, 430)
        Me.picPrintView.TabIndex = 0
        Me.picPrintView.TabStop = False
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Location = New System.Drawing.Point(611, 29)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(5, 604)
        Me.Splitter2.TabIndex = 15
        Me.Splitter2.TabStop = False
        '
        'pnlPropertyGrid1
        '
        Me.pnlPropertyGrid1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlPropertyGrid1.Controls.Add(Me.pnlHeaderDocument)
        Me.pnlPropertyGrid1.Controls.Add(Me.PropertyGrid1)
        Me.pnlPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPropertyGrid1.Location = New System.Drawing.Point(616, 29)
        Me.pnlPropertyGrid1.Name = "pnlPropertyGrid1"
        Me.pnlPropertyGrid1.Size = New System.Drawing.Size(353, 604)
        Me.pnlPropertyGrid1.TabIndex = 14
        '
        'pnlHeaderDocument
        '
        Me.pnlHeaderDocument.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeaderDocument.Controls.Add(Me.Panel4)
        Me.pnlHeaderDocument.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderDocument.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderDocument.Name = "pnlHeaderDocument"
        Me.pnlHeaderDocument.Size = New System.Drawing.Size(353, 26)
        Me.pnlHeaderDocument.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel4.Controls.Add(Me.lblHeaderDocument)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel4.Size = New System.Drawing.Size(353, 23)
        Me.Panel4.TabIndex = 1
        '
        'lblHeaderDocument
        '
        Me.lblHeaderDocument.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeaderDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeaderDocument.Location = New System.Drawing.Point(1, 1)
        Me.lblHeaderDocument.Name = "lblHeaderDocument"
        Me.lblHeaderDocument.Size = New System.Drawing.Size(351, 21)
        Me.lblHeaderDocument.TabIndex = 0
        Me.lblHeaderDocument.Text = " Document Settings"
        Me.lblHeaderDocument.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.BackColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.HelpVisible = False
        Me.PropertyGrid1.LineColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.Size = New System.Drawing.Size(353, 604)
        Me.PropertyGrid1.TabIndex = 0
        Me.PropertyGrid1.TabStop = False
        Me.PropertyGrid1.ToolbarVisible = False
        Me.PropertyGrid1.ViewBackColor = System.Drawing.Color.White
        Me.PropertyGrid1.ViewForeColor = System.Drawing.SystemColors.ControlText
        '
        'pnlBarDocumentView
        '
        Me.pnlBarDocumentView.Controls.Add(Me.barDocumentView)
        Me.pnlBarDocumentView.Controls.Add(Me.pnlDocViewLightLine2)
        Me.pnlBarDocumentView.Controls.Add(Me.pnlDocViewLightLine)
        Me.pnlBarDocumentView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBarDocumentView.Location = New System.Drawing.Point(0, 0)
        Me.pnlBarDocumentView.Name = "pnlBarDocumentView"
        Me.pnlBarDocumentView.Size = New System.Drawing.Size(969, 29)
        Me.pnlBarDocumentView.TabIndex = 17
        '
        'barDocumentView
        '
        Me.barDocumentView.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.barDocumentView.BackColor = System.Drawing.SystemColors.Control
        Me.barDocumentView.BackgroundImageAlpha = CType(255, Byte)
        Me.barDocumentView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.barDocumentView.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.barDocumentView.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.barDocumentView.Images = Me.imgToolbarsSmall
        Me.barDocumentView.ImagesLarge = Me.imgToolbarsLarge
        Me.barDocumentView.Location = New System.Drawing.Point(0, 2)
        Me.barDocumentView.Name = "barDocumentView"
        Me.barDocumentView.PaddingBottom = 0
        Me.barDocumentView.PaddingTop = 2
        Me.barDocumentView.Size = New System.Drawing.Size(969, 24)
        Me.barDocumentView.Stretch = True
        Me.barDocumentView.TabIndex = 2
        Me.barDocumentView.TabStop = False
        Me.barDocumentView.Text = "Document View"
        Me.barDocumentView.RecalcSize()
        '
        'pnlDocViewLightLine2
        '
        Me.pnlDocViewLightLine2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlDocViewLightLine2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDocViewLightLine2.Location = New System.Drawing.Point(0, 1)
        Me.pnlDocViewLightLine2.Name = "pnlDocViewLightLine2"
        Me.pnlDocViewLightLine2.Size = New System.Drawing.Size(969, 1)
        Me.pnlDocViewLightLine2.TabIndex = 1
        '
        'pnlDocViewLightLine
        '
        Me.pnlDocViewLightLine.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlDocViewLightLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDocViewLightLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlDocViewLightLine.Name = "pnlDocViewLightLine"
        Me.pnlDocViewLightLine.Size = New System.Drawing.Size(969, 1)
        Me.pnlDocViewLightLine.TabIndex = 0
        '
        'pgAnswerSheet
        '
        Me.pgAnswerSheet.Controls.Add(Me.pnlAnswerSheet)
        Me.pgAnswerSheet.Controls.Add(Me.Splitter3)
        Me.pgAnswerSheet.Controls.Add(Me.pnlPropertyGrid2)
        Me.pgAnswerSheet.Controls.Add(Me.pnlBarAnswerSheetView)
        Me.pgAnswerSheet.InactiveBackColor = System.Drawing.Color.Empty
        Me.pgAnswerSheet.InactiveTextBackColor = System.Drawing.Color.Empty
        Me.pgAnswerSheet.InactiveTextColor = System.Drawing.Color.Empty
        Me.pgAnswerSheet.Location = New System.Drawing.Point(0, 30)
        Me.pgAnswerSheet.Name = "pgAnswerSheet"
        Me.pgAnswerSheet.SelectBackColor = System.Drawing.Color.Empty
        Me.pgAnswerSheet.Selected = False
        Me.pgAnswerSheet.SelectTextBackColor = System.Drawing.Color.Empty
        Me.pgAnswerSheet.SelectTextColor = System.Drawing.Color.Empty
        Me.pgAnswerSheet.Size = New System.Drawing.Size(969, 633)
        Me.pgAnswerSheet.TabIndex = 2
        Me.pgAnswerSheet.Title = "Answer Sheet View"
        Me.pgAnswerSheet.ToolTip = ""
        '
        'pnlAnswerSheet
        '
        Me.pnlAnswerSheet.AutoScroll = True
        Me.pnlAnswerSheet.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlAnswerSheet.Controls.Add(Me.pnlHorizontalLineAnsSht1)
        Me.pnlAnswerSheet.Controls.Add(Me.pnlVerticalLightLine2)
        Me.pnlAnswerSheet.Controls.Add(Me.picAnswerSheet)
        Me.pnlAnswerSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAnswerSheet.Location = New System.Drawing.Point(0, 29)
        Me.pnlAnswerSheet.Name = "pnlAnswerSheet"
        Me.pnlAnswerSheet.Size = New System.Drawing.Size(612, 604)
        Me.pnlAnswerSheet.TabIndex = 12
        '
        'pnlHorizontalLineAnsSht1
        '
        Me.pnlHorizontalLineAnsSht1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlHorizontalLineAnsSht1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHorizontalLineAnsSht1.Location = New System.Drawing.Point(0, 0)
        Me.pnlHorizontalLineAnsSht1.Name = "pnlHorizontalLineAnsSht1"
        Me.pnlHorizontalLineAnsSht1.Size = New System.Drawing.Size(611, 1)
        Me.pnlHorizontalLineAnsSht1.TabIndex = 22
        '
        'pnlVerticalLightLine2
        '
        Me.pnlVerticalLightLine2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlVerticalLightLine2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlVerticalLightLine2.Location = New System.Drawing.Point(611, 0)
        Me.pnlVerticalLightLine2.Name = "pnlVerticalLightLine2"
        Me.pnlVerticalLightLine2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.pnlVerticalLightLine2.Size = New System.Drawing.Size(1, 604)
        Me.pnlVerticalLightLine2.TabIndex = 1
        '
        'picAnswerSheet
        '
        Me.picAnswerSheet.BackColor = System.Drawing.Color.White
        Me.picAnswerSheet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAnswerSheet.Location = New System.Drawing.Point(8, 8)
        Me.picAnswerSheet.Name = "picAnswerSheet"
        Me.picAnswerSheet.Size = New System.Drawing.Size(566, 430)
        Me.picAnswerSheet.TabIndex = 0
        Me.picAnswerSheet.TabStop = False
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter3.Location = New System.Drawing.Point(612, 29)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(5, 604)
        Me.Splitter3.TabIndex = 15
        Me.Splitter3.TabStop = False
        '
        'pnlPropertyGrid2
        '
        Me.pnlPropertyGrid2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlPropertyGrid2.Controls.Add(Me.pnlHeaderAnsSht)
        Me.pnlPropertyGrid2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPropertyGrid2.Location = New System.Drawing.Point(617, 29)
        Me.pnlPropertyGrid2.Name = "pnlPropertyGrid2"
        Me.pnlPropertyGrid2.Size = New System.Drawing.Size(352, 604)
        Me.pnlPropertyGrid2.TabIndex = 14
        '
        'pnlHeaderAnsSht
        '
        Me.pnlHeaderAnsSht.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeaderAnsSht.Controls.Add(Me.Panel1)
        Me.pnlHeaderAnsSht.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderAnsSht.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderAnsSht.Name = "pnlHeaderAnsSht"
        Me.pnlHeaderAnsSht.Size = New System.Drawing.Size(352, 26)
        Me.pnlHeaderAnsSht.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Controls.Add(Me.lblHeaderAnsSht)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel1.Size = New System.Drawing.Size(352, 23)
        Me.Panel1.TabIndex = 0
        '
        'lblHeaderAnsSht
        '
        Me.lblHeaderAnsSht.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeaderAnsSht.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeaderAnsSht.Location = New System.Drawing.Point(1, 1)
        Me.lblHeaderAnsSht.Name = "lblHeaderAnsSht"
        Me.lblHeaderAnsSht.Size = New System.Drawing.Size(350, 21)
        Me.lblHeaderAnsSht.TabIndex = 1
        Me.lblHeaderAnsSht.Text = " Answer Sheet Settings"
        Me.lblHeaderAnsSht.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBarAnswerSheetView
        '
        Me.pnlBarAnswerSheetView.Controls.Add(Me.barAnswerSheetView)
        Me.pnlBarAnswerSheetView.Controls.Add(Me.Panel2)
        Me.pnlBarAnswerSheetView.Controls.Add(Me.Panel3)
        Me.pnlBarAnswerSheetView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBarAnswerSheetView.Location = New System.Drawing.Point(0, 0)
        Me.pnlBarAnswerSheetView.Name = "pnlBarAnswerSheetView"
        Me.pnlBarAnswerSheetView.Size = New System.Drawing.Size(969, 29)
        Me.pnlBarAnswerSheetView.TabIndex = 18
        '
        'barAnswerSheetView
        '
        Me.barAnswerSheetView.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.barAnswerSheetView.BackColor = System.Drawing.SystemColors.Control
        Me.barAnswerSheetView.BackgroundImageAlpha = CType(255, Byte)
        Me.barAnswerSheetView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.barAnswerSheetView.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.barAnswerSheetView.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.barAnswerSheetView.Images = Me.imgToolbarsSmall
        Me.barAnswerSheetView.ImagesLarge = Me.imgToolbarsLarge
        Me.barAnswerSheetView.Location = New System.Drawing.Point(0, 2)
        Me.barAnswerSheetView.Name = "barAnswerSheetView"
        Me.barAnswerSheetView.PaddingBottom = 0
        Me.barAnswerSheetView.PaddingTop = 2
        Me.barAnswerSheetView.Size = New System.Drawing.Size(969, 24)
        Me.barAnswerSheetView.Stretch = True
        Me.barAnswerSheetView.TabIndex = 2
        Me.barAnswerSheetView.TabStop = False
        Me.barAnswerSheetView.Text = "Answer Sheet View"
        Me.barAnswerSheetView.RecalcSize()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(969, 1)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(969, 1)
        Me.Panel3.TabIndex = 0
        ' The pages are added last: the first one added is selected, and its SelectionChanged sets up
        ' the toolbars and their panels' heights, which the panels' sizes above would undo.
        Me.TabControl.TabPages.AddRange(New Crownwood.DotNetMagic.Controls.TabPage() {Me.pgEditView, Me.pgPrintView, Me.pgAnswerSheet})
        '
        'TestDocument
        '
        Me.Controls.Add(Me.TabControl)
        Me.Name = "TestDocument"
        Me.Size = New System.Drawing.Size(969, 663)
        Me.TabControl.ResumeLayout(False)
        Me.pgEditView.ResumeLayout(False)
        Me.pnlGridBase.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlToolBarBase.ResumeLayout(False)
        Me.pgPrintView.ResumeLayout(False)
        Me.pnlPrintView.ResumeLayout(False)
        CType(Me.picPrintView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPropertyGrid1.ResumeLayout(False)
        Me.pnlHeaderDocument.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnlBarDocumentView.ResumeLayout(False)
        Me.pgAnswerSheet.ResumeLayout(False)
        Me.pnlAnswerSheet.ResumeLayout(False)
        CType(Me.picAnswerSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPropertyGrid2.ResumeLayout(False)
        Me.pnlHeaderAnsSht.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlBarAnswerSheetView.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
