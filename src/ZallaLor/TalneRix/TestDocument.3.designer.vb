Namespace ZallaLor.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Me.TabControl = New Crownwood.DotNetMagic.Controls.TabControl()
        Me.TabPageDesign = New Crownwood.DotNetMagic.Controls.TabPage()
        Me.PanelDesignItemBase = New System.Windows.Forms.Panel()
        Me.pnlDesignViewLineLight2 = New System.Windows.Forms.Panel()
        Me.PanelDesignSplitterBorder = New System.Windows.Forms.Panel()
        Me.pnlDesignViewDarkLine2 = New System.Windows.Forms.Panel()
        Me.SplitterDesignView = New System.Windows.Forms.Splitter()
        Me.PanelGridBase = New System.Windows.Forms.Panel()
        Me.ListViewDesignTestItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuDesign = New System.Windows.Forms.ContextMenu()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.LabelDesignHeader = New System.Windows.Forms.Label()
        Me.ToolStripDesignView = New System.Windows.Forms.ToolStrip()
        Me.ToolStripComboBoxDesignQuestionTypes = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButtonDesignAddItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDesignFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignPreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignNextItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignLastItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDesignMoveItemUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignMoveItemDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDesignCutItems = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignCopyItems = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignPasteItems = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDesignDeleteItems = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDesignRandomizeItems = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignSpellChecker = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDesignInsertSymbol = New System.Windows.Forms.ToolStripButton()
        Me.pnlDesignViewLightLine = New System.Windows.Forms.Panel()
        Me.pnlDesignViewDarkLine = New System.Windows.Forms.Panel()
        Me.TabPageDocument = New Crownwood.DotNetMagic.Controls.TabPage()
        Me.PanelPrintView = New System.Windows.Forms.Panel()
        Me.pnlVerticalLightLine = New System.Windows.Forms.Panel()
        Me.pnlDocViewHorizLine = New System.Windows.Forms.Panel()
        Me.picPrintView = New System.Windows.Forms.PictureBox()
        Me.SplitterDocumentView = New System.Windows.Forms.Splitter()
        Me.pnlPropertyGrid1 = New System.Windows.Forms.Panel()
        Me.pnlHeaderDocument = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LabelDocumentHeader = New System.Windows.Forms.Label()
        Me.PropertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.pnlBarDocumentView = New System.Windows.Forms.Panel()
        Me.ToolStripDocumentView = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonDocumentPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDocumentPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDocumentAnswerKey = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDocumentFirstPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDocumentPreviousPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDocumentNextPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDocumentLastPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDocumentZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDocumentZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.pnlDocViewLightLine2 = New System.Windows.Forms.Panel()
        Me.pnlDocViewLightLine = New System.Windows.Forms.Panel()
        Me.TabPageAnswerSheet = New Crownwood.DotNetMagic.Controls.TabPage()
        Me.pnlAnswerSheet = New System.Windows.Forms.Panel()
        Me.pnlVerticalLightLine2 = New System.Windows.Forms.Panel()
        Me.pnlHorizontalLineAnsSht1 = New System.Windows.Forms.Panel()
        Me.picAnswerSheet = New System.Windows.Forms.PictureBox()
        Me.SplitterAnswerSheetView = New System.Windows.Forms.Splitter()
        Me.pnlPropertyGrid2 = New System.Windows.Forms.Panel()
        Me.pnlHeaderAnsSht = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelAnswerSheetHeader = New System.Windows.Forms.Label()
        Me.pnlBarAnswerSheetView = New System.Windows.Forms.Panel()
        Me.ToolStripAnswerView = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAnswerSheetPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAnswerSheetPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAnswerSheetAnswerKey = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAnswerSheetFirstPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAnswerSheetPreviousPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAnswerSheetNextPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAnswerSheetLastPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAnswerSheetZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonAnswerSheetZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TabControl.SuspendLayout()
        Me.TabPageDesign.SuspendLayout()
        Me.PanelGridBase.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ToolStripDesignView.SuspendLayout()
        Me.TabPageDocument.SuspendLayout()
        Me.PanelPrintView.SuspendLayout()
        CType(Me.picPrintView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPropertyGrid1.SuspendLayout()
        Me.pnlHeaderDocument.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlBarDocumentView.SuspendLayout()
        Me.ToolStripDocumentView.SuspendLayout()
        Me.TabPageAnswerSheet.SuspendLayout()
        Me.pnlAnswerSheet.SuspendLayout()
        CType(Me.picAnswerSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPropertyGrid2.SuspendLayout()
        Me.pnlHeaderAnsSht.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlBarAnswerSheetView.SuspendLayout()
        Me.ToolStripAnswerView.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.AllowDragReorder = False
        Me.TabControl.AllowDrop = False
        Me.TabControl.Appearance = CType(2, Crownwood.DotNetMagic.Controls.VisualAppearance)
        Me.TabControl.ControlTopOffset = 6
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.HotTextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl.IDE2005HeaderBorder = True
        Me.TabControl.IDE2005Style = CType(1, Crownwood.DotNetMagic.Controls.IDE2005Style)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.OfficeDockSides = False
        Me.TabControl.OfficeExtraTabInset = 2
        Me.TabControl.OfficeHeaderBorder = True
        Me.TabControl.OfficeStyle = CType(0, Crownwood.DotNetMagic.Controls.OfficeStyle)
        Me.TabControl.PositionTop = True
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.ShowDropSelect = False
        Me.TabControl.Size = New System.Drawing.Size(841, 663)
        Me.TabControl.Style = CType(0, Crownwood.DotNetMagic.Common.VisualStyle)
        Me.TabControl.TabIndex = 0
        Me.TabControl.TabPages.AddRange(New Crownwood.DotNetMagic.Controls.TabPage() {Me.TabPageDesign, Me.TabPageDocument, Me.TabPageAnswerSheet})
        Me.TabControl.TextInactiveColor = System.Drawing.SystemColors.ControlText
        Me.TabControl.TextTips = True
        '
        'TabPageDesign
        '
        Me.TabPageDesign.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageDesign.Controls.Add(Me.PanelDesignItemBase)
        Me.TabPageDesign.Controls.Add(Me.pnlDesignViewLineLight2)
        Me.TabPageDesign.Controls.Add(Me.PanelDesignSplitterBorder)
        Me.TabPageDesign.Controls.Add(Me.pnlDesignViewDarkLine2)
        Me.TabPageDesign.Controls.Add(Me.SplitterDesignView)
        Me.TabPageDesign.Controls.Add(Me.PanelGridBase)
        Me.TabPageDesign.Controls.Add(Me.ToolStripDesignView)
        Me.TabPageDesign.Controls.Add(Me.pnlDesignViewLightLine)
        Me.TabPageDesign.Controls.Add(Me.pnlDesignViewDarkLine)
        Me.TabPageDesign.InactiveBackColor = System.Drawing.Color.Empty
        Me.TabPageDesign.InactiveTextBackColor = System.Drawing.Color.Empty
        Me.TabPageDesign.InactiveTextColor = System.Drawing.Color.Empty
        Me.TabPageDesign.Location = New System.Drawing.Point(0, 30)
        Me.TabPageDesign.Name = "TabPageDesign"
        Me.TabPageDesign.SelectBackColor = System.Drawing.Color.Empty
        Me.TabPageDesign.SelectTextBackColor = System.Drawing.Color.Empty
        Me.TabPageDesign.SelectTextColor = System.Drawing.Color.Empty
        Me.TabPageDesign.Size = New System.Drawing.Size(841, 633)
        Me.TabPageDesign.TabIndex = 0
        Me.TabPageDesign.Title = "Design View"
        Me.TabPageDesign.ToolTip = ""
        '
        'PanelDesignItemBase
        '
        Me.PanelDesignItemBase.AutoScroll = True
        Me.PanelDesignItemBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDesignItemBase.Location = New System.Drawing.Point(0, 35)
        Me.PanelDesignItemBase.Name = "PanelDesignItemBase"
        Me.PanelDesignItemBase.Size = New System.Drawing.Size(316, 598)
        Me.PanelDesignItemBase.TabIndex = 3
        '
        'pnlDesignViewLineLight2
        '
        Me.pnlDesignViewLineLight2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlDesignViewLineLight2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewLineLight2.Location = New System.Drawing.Point(0, 34)
        Me.pnlDesignViewLineLight2.Name = "pnlDesignViewLineLight2"
        Me.pnlDesignViewLineLight2.Size = New System.Drawing.Size(316, 1)
        Me.pnlDesignViewLineLight2.TabIndex = 22
        '
        'PanelDesignSplitterBorder
        '
        Me.PanelDesignSplitterBorder.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PanelDesignSplitterBorder.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelDesignSplitterBorder.Location = New System.Drawing.Point(316, 34)
        Me.PanelDesignSplitterBorder.Name = "PanelDesignSplitterBorder"
        Me.PanelDesignSplitterBorder.Size = New System.Drawing.Size(1, 599)
        Me.PanelDesignSplitterBorder.TabIndex = 15
        '
        'pnlDesignViewDarkLine2
        '
        Me.pnlDesignViewDarkLine2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlDesignViewDarkLine2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewDarkLine2.Location = New System.Drawing.Point(0, 33)
        Me.pnlDesignViewDarkLine2.Name = "pnlDesignViewDarkLine2"
        Me.pnlDesignViewDarkLine2.Size = New System.Drawing.Size(317, 1)
        Me.pnlDesignViewDarkLine2.TabIndex = 21
        '
        'SplitterDesignView
        '
        Me.SplitterDesignView.BackColor = System.Drawing.SystemColors.Control
        Me.SplitterDesignView.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.SplitterDesignView.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitterDesignView.Location = New System.Drawing.Point(317, 33)
        Me.SplitterDesignView.Name = "SplitterDesignView"
        Me.SplitterDesignView.Size = New System.Drawing.Size(5, 600)
        Me.SplitterDesignView.TabIndex = 6
        Me.SplitterDesignView.TabStop = False
        '
        'PanelGridBase
        '
        Me.PanelGridBase.BackColor = System.Drawing.SystemColors.Control
        Me.PanelGridBase.Controls.Add(Me.ListViewDesignTestItems)
        Me.PanelGridBase.Controls.Add(Me.Panel5)
        Me.PanelGridBase.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelGridBase.Location = New System.Drawing.Point(322, 33)
        Me.PanelGridBase.Name = "PanelGridBase"
        Me.PanelGridBase.Size = New System.Drawing.Size(519, 600)
        Me.PanelGridBase.TabIndex = 10
        '
        'ListViewDesignTestItems
        '
        Me.ListViewDesignTestItems.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListViewDesignTestItems.AllowDrop = True
        Me.ListViewDesignTestItems.BackColor = System.Drawing.Color.White
        Me.ListViewDesignTestItems.CheckBoxes = True
        Me.ListViewDesignTestItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListViewDesignTestItems.ContextMenu = Me.ContextMenuDesign
        Me.ListViewDesignTestItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewDesignTestItems.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ListViewDesignTestItems.FullRowSelect = True
        Me.ListViewDesignTestItems.GridLines = True
        Me.ListViewDesignTestItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewDesignTestItems.HideSelection = False
        Me.ListViewDesignTestItems.Location = New System.Drawing.Point(0, 26)
        Me.ListViewDesignTestItems.Name = "ListViewDesignTestItems"
        Me.ListViewDesignTestItems.Size = New System.Drawing.Size(519, 574)
        Me.ListViewDesignTestItems.TabIndex = 1
        Me.ListViewDesignTestItems.TabStop = False
        Me.ListViewDesignTestItems.UseCompatibleStateImageBehavior = False
        Me.ListViewDesignTestItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = Global.My.Resources.Resources.stringSymbolPound
        Me.ColumnHeader1.Width = 43
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = Global.My.Resources.Resources.stringType
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = Global.My.Resources.Resources.stringMarks
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader3.Width = 40
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = Global.My.Resources.Resources.stringItem
        Me.ColumnHeader4.Width = 1000
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(519, 26)
        Me.Panel5.TabIndex = 2
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel6.Controls.Add(Me.LabelDesignHeader)
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel6.Size = New System.Drawing.Size(519, 23)
        Me.Panel6.TabIndex = 1
        '
        'LabelDesignHeader
        '
        Me.LabelDesignHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LabelDesignHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDesignHeader.Location = New System.Drawing.Point(1, 1)
        Me.LabelDesignHeader.Name = "LabelDesignHeader"
        Me.LabelDesignHeader.Size = New System.Drawing.Size(517, 21)
        Me.LabelDesignHeader.TabIndex = 0
        Me.LabelDesignHeader.Text = " Test Items"
        Me.LabelDesignHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripDesignView
        '
        Me.ToolStripDesignView.AutoSize = False
        Me.ToolStripDesignView.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripDesignView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDesignView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripDesignView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBoxDesignQuestionTypes, Me.ToolStripButtonDesignAddItem, Me.ToolStripSeparator1, Me.ToolStripButtonDesignFirstItem, Me.ToolStripButtonDesignPreviousItem, Me.ToolStripButtonDesignNextItem, Me.ToolStripButtonDesignLastItem, Me.ToolStripSeparator2, Me.ToolStripButtonDesignMoveItemUp, Me.ToolStripButtonDesignMoveItemDown, Me.ToolStripSeparator3, Me.ToolStripButtonDesignCutItems, Me.ToolStripButtonDesignCopyItems, Me.ToolStripButtonDesignPasteItems, Me.ToolStripSeparator4, Me.ToolStripButtonDesignDeleteItems, Me.ToolStripSeparator5, Me.ToolStripButtonDesignRandomizeItems, Me.ToolStripButtonDesignSpellChecker, Me.ToolStripButtonDesignInsertSymbol})
        Me.ToolStripDesignView.Location = New System.Drawing.Point(0, 2)
        Me.ToolStripDesignView.Name = "ToolStripDesignView"
        Me.ToolStripDesignView.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.ToolStripDesignView.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripDesignView.Size = New System.Drawing.Size(841, 31)
        Me.ToolStripDesignView.TabIndex = 23
        '
        'ToolStripComboBoxDesignQuestionTypes
        '
        Me.ToolStripComboBoxDesignQuestionTypes.DropDownHeight = 200
        Me.ToolStripComboBoxDesignQuestionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxDesignQuestionTypes.IntegralHeight = False
        Me.ToolStripComboBoxDesignQuestionTypes.MaxDropDownItems = 12
        Me.ToolStripComboBoxDesignQuestionTypes.Name = "ToolStripComboBoxDesignQuestionTypes"
        Me.ToolStripComboBoxDesignQuestionTypes.Size = New System.Drawing.Size(135, 31)
        Me.ToolStripComboBoxDesignQuestionTypes.ToolTipText = "Select Test Items"
        '
        'ToolStripButtonDesignAddItem
        '
        Me.ToolStripButtonDesignAddItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignAddItem.Image = Global.My.Resources.Resources.Plus_24x24
        Me.ToolStripButtonDesignAddItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignAddItem.Name = "ToolStripButtonDesignAddItem"
        Me.ToolStripButtonDesignAddItem.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignAddItem.Text = "Add Item"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDesignFirstItem
        '
        Me.ToolStripButtonDesignFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignFirstItem.Image = Global.My.Resources.Resources.First_Page_24x24
        Me.ToolStripButtonDesignFirstItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignFirstItem.Name = "ToolStripButtonDesignFirstItem"
        Me.ToolStripButtonDesignFirstItem.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignFirstItem.Text = "First Item"
        '
        'ToolStripButtonDesignPreviousItem
        '
        Me.ToolStripButtonDesignPreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignPreviousItem.Image = Global.My.Resources.Resources.Previous_Page_24x24
        Me.ToolStripButtonDesignPreviousItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignPreviousItem.Name = "ToolStripButtonDesignPreviousItem"
        Me.ToolStripButtonDesignPreviousItem.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignPreviousItem.Text = "Previous Item"
        '
        'ToolStripButtonDesignNextItem
        '
        Me.ToolStripButtonDesignNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignNextItem.Image = Global.My.Resources.Resources.Next_Page_24x24
        Me.ToolStripButtonDesignNextItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignNextItem.Name = "ToolStripButtonDesignNextItem"
        Me.ToolStripButtonDesignNextItem.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignNextItem.Text = "Next Item"
        '
        'ToolStripButtonDesignLastItem
        '
        Me.ToolStripButtonDesignLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignLastItem.Image = Global.My.Resources.Resources.Last_Page_24x24
        Me.ToolStripButtonDesignLastItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignLastItem.Name = "ToolStripButtonDesignLastItem"
        Me.ToolStripButtonDesignLastItem.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignLastItem.Text = "Last Item"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDesignMoveItemUp
        '
        Me.ToolStripButtonDesignMoveItemUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignMoveItemUp.Image = Global.My.Resources.Resources.Move_Up_24x24
        Me.ToolStripButtonDesignMoveItemUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignMoveItemUp.Name = "ToolStripButtonDesignMoveItemUp"
        Me.ToolStripButtonDesignMoveItemUp.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignMoveItemUp.Text = "Move Item Up"
        '
        'ToolStripButtonDesignMoveItemDown
        '
        Me.ToolStripButtonDesignMoveItemDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignMoveItemDown.Image = Global.My.Resources.Resources.Move_Down_24x24
        Me.ToolStripButtonDesignMoveItemDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignMoveItemDown.Name = "ToolStripButtonDesignMoveItemDown"
        Me.ToolStripButtonDesignMoveItemDown.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignMoveItemDown.Text = "Move Item Down"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDesignCutItems
        '
        Me.ToolStripButtonDesignCutItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignCutItems.Image = Global.My.Resources.Resources.Cut_Item_24x24
        Me.ToolStripButtonDesignCutItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignCutItems.Name = "ToolStripButtonDesignCutItems"
        Me.ToolStripButtonDesignCutItems.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignCutItems.Text = "Cut Item(s)"
        '
        'ToolStripButtonDesignCopyItems
        '
        Me.ToolStripButtonDesignCopyItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignCopyItems.Image = Global.My.Resources.Resources.Copy_Item_24x24
        Me.ToolStripButtonDesignCopyItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignCopyItems.Name = "ToolStripButtonDesignCopyItems"
        Me.ToolStripButtonDesignCopyItems.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignCopyItems.Text = "Copy Item(s)"
        '
        'ToolStripButtonDesignPasteItems
        '
        Me.ToolStripButtonDesignPasteItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignPasteItems.Image = Global.My.Resources.Resources.Insert_Item_Before_24x24
        Me.ToolStripButtonDesignPasteItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignPasteItems.Name = "ToolStripButtonDesignPasteItems"
        Me.ToolStripButtonDesignPasteItems.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignPasteItems.Text = "Paste Item(s)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDesignDeleteItems
        '
        Me.ToolStripButtonDesignDeleteItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignDeleteItems.Image = Global.My.Resources.Resources.Delete_24x24
        Me.ToolStripButtonDesignDeleteItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignDeleteItems.Name = "ToolStripButtonDesignDeleteItems"
        Me.ToolStripButtonDesignDeleteItems.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignDeleteItems.Text = "Delete Item(s)"
        Me.ToolStripButtonDesignDeleteItems.ToolTipText = "Delete Selected Item(s)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDesignRandomizeItems
        '
        Me.ToolStripButtonDesignRandomizeItems.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignRandomizeItems.Image = Global.My.Resources.Resources.Randomize_24x24
        Me.ToolStripButtonDesignRandomizeItems.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignRandomizeItems.Name = "ToolStripButtonDesignRandomizeItems"
        Me.ToolStripButtonDesignRandomizeItems.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignRandomizeItems.Text = "Randomize Items"
        '
        'ToolStripButtonDesignSpellChecker
        '
        Me.ToolStripButtonDesignSpellChecker.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignSpellChecker.Image = Global.My.Resources.Resources.Spell_Check_24x24
        Me.ToolStripButtonDesignSpellChecker.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignSpellChecker.Name = "ToolStripButtonDesignSpellChecker"
        Me.ToolStripButtonDesignSpellChecker.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignSpellChecker.Text = "Spell Checker"
        '
        'ToolStripButtonDesignInsertSymbol
        '
        Me.ToolStripButtonDesignInsertSymbol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDesignInsertSymbol.Image = Global.My.Resources.Resources.Insert_Symbol_24x24
        Me.ToolStripButtonDesignInsertSymbol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDesignInsertSymbol.Name = "ToolStripButtonDesignInsertSymbol"
        Me.ToolStripButtonDesignInsertSymbol.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDesignInsertSymbol.Text = "Insert Symbol"
        '
        'pnlDesignViewLightLine
        '
        Me.pnlDesignViewLightLine.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlDesignViewLightLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewLightLine.Location = New System.Drawing.Point(0, 1)
        Me.pnlDesignViewLightLine.Name = "pnlDesignViewLightLine"
        Me.pnlDesignViewLightLine.Size = New System.Drawing.Size(841, 1)
        Me.pnlDesignViewLightLine.TabIndex = 17
        '
        'pnlDesignViewDarkLine
        '
        Me.pnlDesignViewDarkLine.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlDesignViewDarkLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDesignViewDarkLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlDesignViewDarkLine.Name = "pnlDesignViewDarkLine"
        Me.pnlDesignViewDarkLine.Size = New System.Drawing.Size(841, 1)
        Me.pnlDesignViewDarkLine.TabIndex = 8
        '
        'TabPageDocument
        '
        Me.TabPageDocument.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageDocument.Controls.Add(Me.PanelPrintView)
        Me.TabPageDocument.Controls.Add(Me.SplitterDocumentView)
        Me.TabPageDocument.Controls.Add(Me.pnlPropertyGrid1)
        Me.TabPageDocument.Controls.Add(Me.pnlBarDocumentView)
        Me.TabPageDocument.InactiveBackColor = System.Drawing.Color.Empty
        Me.TabPageDocument.InactiveTextBackColor = System.Drawing.Color.Empty
        Me.TabPageDocument.InactiveTextColor = System.Drawing.Color.Empty
        Me.TabPageDocument.Location = New System.Drawing.Point(0, 30)
        Me.TabPageDocument.Name = "TabPageDocument"
        Me.TabPageDocument.SelectBackColor = System.Drawing.Color.Empty
        Me.TabPageDocument.Selected = False
        Me.TabPageDocument.SelectTextBackColor = System.Drawing.Color.Empty
        Me.TabPageDocument.SelectTextColor = System.Drawing.Color.Empty
        Me.TabPageDocument.Size = New System.Drawing.Size(841, 633)
        Me.TabPageDocument.TabIndex = 1
        Me.TabPageDocument.Title = "Document View"
        Me.TabPageDocument.ToolTip = ""
        '
        'PanelPrintView
        '
        Me.PanelPrintView.AutoScroll = True
        Me.PanelPrintView.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PanelPrintView.Controls.Add(Me.pnlVerticalLightLine)
        Me.PanelPrintView.Controls.Add(Me.pnlDocViewHorizLine)
        Me.PanelPrintView.Controls.Add(Me.picPrintView)
        Me.PanelPrintView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPrintView.Location = New System.Drawing.Point(0, 32)
        Me.PanelPrintView.Name = "PanelPrintView"
        Me.PanelPrintView.Size = New System.Drawing.Size(483, 601)
        Me.PanelPrintView.TabIndex = 5
        '
        'pnlVerticalLightLine
        '
        Me.pnlVerticalLightLine.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlVerticalLightLine.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlVerticalLightLine.Location = New System.Drawing.Point(574, 1)
        Me.pnlVerticalLightLine.Name = "pnlVerticalLightLine"
        Me.pnlVerticalLightLine.Size = New System.Drawing.Size(1, 583)
        Me.pnlVerticalLightLine.TabIndex = 1
        '
        'pnlDocViewHorizLine
        '
        Me.pnlDocViewHorizLine.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlDocViewHorizLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDocViewHorizLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlDocViewHorizLine.Name = "pnlDocViewHorizLine"
        Me.pnlDocViewHorizLine.Size = New System.Drawing.Size(575, 1)
        Me.pnlDocViewHorizLine.TabIndex = 17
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
        'SplitterDocumentView
        '
        Me.SplitterDocumentView.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitterDocumentView.Location = New System.Drawing.Point(483, 32)
        Me.SplitterDocumentView.Name = "SplitterDocumentView"
        Me.SplitterDocumentView.Size = New System.Drawing.Size(5, 601)
        Me.SplitterDocumentView.TabIndex = 15
        Me.SplitterDocumentView.TabStop = False
        '
        'pnlPropertyGrid1
        '
        Me.pnlPropertyGrid1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlPropertyGrid1.Controls.Add(Me.pnlHeaderDocument)
        Me.pnlPropertyGrid1.Controls.Add(Me.PropertyGrid)
        Me.pnlPropertyGrid1.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPropertyGrid1.Location = New System.Drawing.Point(488, 32)
        Me.pnlPropertyGrid1.Name = "pnlPropertyGrid1"
        Me.pnlPropertyGrid1.Size = New System.Drawing.Size(353, 601)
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
        Me.Panel4.Controls.Add(Me.LabelDocumentHeader)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel4.Size = New System.Drawing.Size(353, 23)
        Me.Panel4.TabIndex = 1
        '
        'LabelDocumentHeader
        '
        Me.LabelDocumentHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LabelDocumentHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDocumentHeader.Location = New System.Drawing.Point(1, 1)
        Me.LabelDocumentHeader.Name = "LabelDocumentHeader"
        Me.LabelDocumentHeader.Size = New System.Drawing.Size(351, 21)
        Me.LabelDocumentHeader.TabIndex = 0
        Me.LabelDocumentHeader.Text = " Document Settings"
        Me.LabelDocumentHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PropertyGrid
        '
        Me.PropertyGrid.BackColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.HelpVisible = False
        Me.PropertyGrid.LineColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(353, 601)
        Me.PropertyGrid.TabIndex = 0
        Me.PropertyGrid.TabStop = False
        Me.PropertyGrid.ToolbarVisible = False
        Me.PropertyGrid.ViewBackColor = System.Drawing.Color.White
        Me.PropertyGrid.ViewForeColor = System.Drawing.SystemColors.ControlText
        '
        'pnlBarDocumentView
        '
        Me.pnlBarDocumentView.Controls.Add(Me.ToolStripDocumentView)
        Me.pnlBarDocumentView.Controls.Add(Me.pnlDocViewLightLine2)
        Me.pnlBarDocumentView.Controls.Add(Me.pnlDocViewLightLine)
        Me.pnlBarDocumentView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBarDocumentView.Location = New System.Drawing.Point(0, 0)
        Me.pnlBarDocumentView.Name = "pnlBarDocumentView"
        Me.pnlBarDocumentView.Size = New System.Drawing.Size(841, 32)
        Me.pnlBarDocumentView.TabIndex = 17
        '
        'ToolStripDocumentView
        '
        Me.ToolStripDocumentView.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripDocumentView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripDocumentView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripDocumentView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonDocumentPrint, Me.ToolStripButtonDocumentPageSetup, Me.ToolStripSeparator6, Me.ToolStripButtonDocumentAnswerKey, Me.ToolStripSeparator7, Me.ToolStripButtonDocumentFirstPage, Me.ToolStripButtonDocumentPreviousPage, Me.ToolStripButtonDocumentNextPage, Me.ToolStripButtonDocumentLastPage, Me.ToolStripSeparator8, Me.ToolStripButtonDocumentZoomOut, Me.ToolStripButtonDocumentZoomIn})
        Me.ToolStripDocumentView.Location = New System.Drawing.Point(0, 2)
        Me.ToolStripDocumentView.Name = "ToolStripDocumentView"
        Me.ToolStripDocumentView.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripDocumentView.Size = New System.Drawing.Size(841, 31)
        Me.ToolStripDocumentView.TabIndex = 2
        Me.ToolStripDocumentView.Text = "ToolStrip"
        '
        'ToolStripButtonDocumentPrint
        '
        Me.ToolStripButtonDocumentPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentPrint.Image = Global.My.Resources.Resources.Print_24x24
        Me.ToolStripButtonDocumentPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentPrint.Name = "ToolStripButtonDocumentPrint"
        Me.ToolStripButtonDocumentPrint.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentPrint.Text = "Print Document"
        '
        'ToolStripButtonDocumentPageSetup
        '
        Me.ToolStripButtonDocumentPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentPageSetup.Image = Global.My.Resources.Resources.Page_Setup_24x24
        Me.ToolStripButtonDocumentPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentPageSetup.Name = "ToolStripButtonDocumentPageSetup"
        Me.ToolStripButtonDocumentPageSetup.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentPageSetup.Text = "Page Setup"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDocumentAnswerKey
        '
        Me.ToolStripButtonDocumentAnswerKey.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentAnswerKey.Image = Global.My.Resources.Resources.Check_24x24
        Me.ToolStripButtonDocumentAnswerKey.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentAnswerKey.Name = "ToolStripButtonDocumentAnswerKey"
        Me.ToolStripButtonDocumentAnswerKey.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentAnswerKey.Text = "Answer Key"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDocumentFirstPage
        '
        Me.ToolStripButtonDocumentFirstPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentFirstPage.Image = Global.My.Resources.Resources.First_Page_24x24
        Me.ToolStripButtonDocumentFirstPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentFirstPage.Name = "ToolStripButtonDocumentFirstPage"
        Me.ToolStripButtonDocumentFirstPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentFirstPage.Text = "First Page"
        '
        'ToolStripButtonDocumentPreviousPage
        '
        Me.ToolStripButtonDocumentPreviousPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentPreviousPage.Image = Global.My.Resources.Resources.Previous_Page_24x24
        Me.ToolStripButtonDocumentPreviousPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentPreviousPage.Name = "ToolStripButtonDocumentPreviousPage"
        Me.ToolStripButtonDocumentPreviousPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentPreviousPage.Text = "Previous Page"
        '
        'ToolStripButtonDocumentNextPage
        '
        Me.ToolStripButtonDocumentNextPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentNextPage.Image = Global.My.Resources.Resources.Next_Page_24x24
        Me.ToolStripButtonDocumentNextPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentNextPage.Name = "ToolStripButtonDocumentNextPage"
        Me.ToolStripButtonDocumentNextPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentNextPage.Text = "Next Page"
        '
        'ToolStripButtonDocumentLastPage
        '
        Me.ToolStripButtonDocumentLastPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentLastPage.Image = Global.My.Resources.Resources.Last_Page_24x24
        Me.ToolStripButtonDocumentLastPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentLastPage.Name = "ToolStripButtonDocumentLastPage"
        Me.ToolStripButtonDocumentLastPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentLastPage.Text = "Last Page"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonDocumentZoomOut
        '
        Me.ToolStripButtonDocumentZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentZoomOut.Image = Global.My.Resources.Resources.Zoom_Out_24x24
        Me.ToolStripButtonDocumentZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentZoomOut.Name = "ToolStripButtonDocumentZoomOut"
        Me.ToolStripButtonDocumentZoomOut.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentZoomOut.Text = "Zoom Out"
        '
        'ToolStripButtonDocumentZoomIn
        '
        Me.ToolStripButtonDocumentZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDocumentZoomIn.Image = Global.My.Resources.Resources.Zoom_In_24x24
        Me.ToolStripButtonDocumentZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDocumentZoomIn.Name = "ToolStripButtonDocumentZoomIn"
        Me.ToolStripButtonDocumentZoomIn.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonDocumentZoomIn.Text = "Zoom In"
        '
        'pnlDocViewLightLine2
        '
        Me.pnlDocViewLightLine2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlDocViewLightLine2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDocViewLightLine2.Location = New System.Drawing.Point(0, 1)
        Me.pnlDocViewLightLine2.Name = "pnlDocViewLightLine2"
        Me.pnlDocViewLightLine2.Size = New System.Drawing.Size(841, 1)
        Me.pnlDocViewLightLine2.TabIndex = 1
        '
        'pnlDocViewLightLine
        '
        Me.pnlDocViewLightLine.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlDocViewLightLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDocViewLightLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlDocViewLightLine.Name = "pnlDocViewLightLine"
        Me.pnlDocViewLightLine.Size = New System.Drawing.Size(841, 1)
        Me.pnlDocViewLightLine.TabIndex = 0
        '
        'TabPageAnswerSheet
        '
        Me.TabPageAnswerSheet.Controls.Add(Me.pnlAnswerSheet)
        Me.TabPageAnswerSheet.Controls.Add(Me.SplitterAnswerSheetView)
        Me.TabPageAnswerSheet.Controls.Add(Me.pnlPropertyGrid2)
        Me.TabPageAnswerSheet.Controls.Add(Me.pnlBarAnswerSheetView)
        Me.TabPageAnswerSheet.InactiveBackColor = System.Drawing.Color.Empty
        Me.TabPageAnswerSheet.InactiveTextBackColor = System.Drawing.Color.Empty
        Me.TabPageAnswerSheet.InactiveTextColor = System.Drawing.Color.Empty
        Me.TabPageAnswerSheet.Location = New System.Drawing.Point(0, 30)
        Me.TabPageAnswerSheet.Name = "TabPageAnswerSheet"
        Me.TabPageAnswerSheet.SelectBackColor = System.Drawing.Color.Empty
        Me.TabPageAnswerSheet.Selected = False
        Me.TabPageAnswerSheet.SelectTextBackColor = System.Drawing.Color.Empty
        Me.TabPageAnswerSheet.SelectTextColor = System.Drawing.Color.Empty
        Me.TabPageAnswerSheet.Size = New System.Drawing.Size(841, 633)
        Me.TabPageAnswerSheet.TabIndex = 2
        Me.TabPageAnswerSheet.Title = Global.My.Resources.Resources.stringAnswerSheetView
        Me.TabPageAnswerSheet.ToolTip = ""
        '
        'pnlAnswerSheet
        '
        Me.pnlAnswerSheet.AutoScroll = True
        Me.pnlAnswerSheet.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlAnswerSheet.Controls.Add(Me.pnlVerticalLightLine2)
        Me.pnlAnswerSheet.Controls.Add(Me.pnlHorizontalLineAnsSht1)
        Me.pnlAnswerSheet.Controls.Add(Me.picAnswerSheet)
        Me.pnlAnswerSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAnswerSheet.Location = New System.Drawing.Point(0, 32)
        Me.pnlAnswerSheet.Name = "pnlAnswerSheet"
        Me.pnlAnswerSheet.Size = New System.Drawing.Size(484, 601)
        Me.pnlAnswerSheet.TabIndex = 12
        '
        'pnlVerticalLightLine2
        '
        Me.pnlVerticalLightLine2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlVerticalLightLine2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlVerticalLightLine2.Location = New System.Drawing.Point(574, 1)
        Me.pnlVerticalLightLine2.Name = "pnlVerticalLightLine2"
        Me.pnlVerticalLightLine2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.pnlVerticalLightLine2.Size = New System.Drawing.Size(1, 583)
        Me.pnlVerticalLightLine2.TabIndex = 1
        '
        'pnlHorizontalLineAnsSht1
        '
        Me.pnlHorizontalLineAnsSht1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pnlHorizontalLineAnsSht1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHorizontalLineAnsSht1.Location = New System.Drawing.Point(0, 0)
        Me.pnlHorizontalLineAnsSht1.Name = "pnlHorizontalLineAnsSht1"
        Me.pnlHorizontalLineAnsSht1.Size = New System.Drawing.Size(575, 1)
        Me.pnlHorizontalLineAnsSht1.TabIndex = 22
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
        'SplitterAnswerSheetView
        '
        Me.SplitterAnswerSheetView.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitterAnswerSheetView.Location = New System.Drawing.Point(484, 32)
        Me.SplitterAnswerSheetView.Name = "SplitterAnswerSheetView"
        Me.SplitterAnswerSheetView.Size = New System.Drawing.Size(5, 601)
        Me.SplitterAnswerSheetView.TabIndex = 15
        Me.SplitterAnswerSheetView.TabStop = False
        '
        'pnlPropertyGrid2
        '
        Me.pnlPropertyGrid2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlPropertyGrid2.Controls.Add(Me.pnlHeaderAnsSht)
        Me.pnlPropertyGrid2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPropertyGrid2.Location = New System.Drawing.Point(489, 32)
        Me.pnlPropertyGrid2.Name = "pnlPropertyGrid2"
        Me.pnlPropertyGrid2.Size = New System.Drawing.Size(352, 601)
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
        Me.Panel1.Controls.Add(Me.LabelAnswerSheetHeader)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel1.Size = New System.Drawing.Size(352, 23)
        Me.Panel1.TabIndex = 0
        '
        'LabelAnswerSheetHeader
        '
        Me.LabelAnswerSheetHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LabelAnswerSheetHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelAnswerSheetHeader.Location = New System.Drawing.Point(1, 1)
        Me.LabelAnswerSheetHeader.Name = "LabelAnswerSheetHeader"
        Me.LabelAnswerSheetHeader.Size = New System.Drawing.Size(350, 21)
        Me.LabelAnswerSheetHeader.TabIndex = 1
        Me.LabelAnswerSheetHeader.Text = " Answer Sheet Settings"
        Me.LabelAnswerSheetHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBarAnswerSheetView
        '
        Me.pnlBarAnswerSheetView.Controls.Add(Me.ToolStripAnswerView)
        Me.pnlBarAnswerSheetView.Controls.Add(Me.Panel2)
        Me.pnlBarAnswerSheetView.Controls.Add(Me.Panel3)
        Me.pnlBarAnswerSheetView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBarAnswerSheetView.Location = New System.Drawing.Point(0, 0)
        Me.pnlBarAnswerSheetView.Name = "pnlBarAnswerSheetView"
        Me.pnlBarAnswerSheetView.Size = New System.Drawing.Size(841, 32)
        Me.pnlBarAnswerSheetView.TabIndex = 18
        '
        'ToolStripAnswerView
        '
        Me.ToolStripAnswerView.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripAnswerView.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripAnswerView.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripAnswerView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAnswerSheetPrint, Me.ToolStripButtonAnswerSheetPageSetup, Me.ToolStripSeparator9, Me.ToolStripButtonAnswerSheetAnswerKey, Me.ToolStripSeparator10, Me.ToolStripButtonAnswerSheetFirstPage, Me.ToolStripButtonAnswerSheetPreviousPage, Me.ToolStripButtonAnswerSheetNextPage, Me.ToolStripButtonAnswerSheetLastPage, Me.ToolStripSeparator11, Me.ToolStripButtonAnswerSheetZoomOut, Me.ToolStripButtonAnswerSheetZoomIn})
        Me.ToolStripAnswerView.Location = New System.Drawing.Point(0, 2)
        Me.ToolStripAnswerView.Name = "ToolStripAnswerView"
        Me.ToolStripAnswerView.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripAnswerView.Size = New System.Drawing.Size(841, 31)
        Me.ToolStripAnswerView.TabIndex = 3
        Me.ToolStripAnswerView.Text = "ToolStrip1"
        '
        'ToolStripButtonAnswerSheetPrint
        '
        Me.ToolStripButtonAnswerSheetPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetPrint.Image = Global.My.Resources.Resources.Print_24x24
        Me.ToolStripButtonAnswerSheetPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetPrint.Name = "ToolStripButtonAnswerSheetPrint"
        Me.ToolStripButtonAnswerSheetPrint.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetPrint.Text = "Print Answer Sheet"
        '
        'ToolStripButtonAnswerSheetPageSetup
        '
        Me.ToolStripButtonAnswerSheetPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetPageSetup.Image = Global.My.Resources.Resources.Page_Setup_24x24
        Me.ToolStripButtonAnswerSheetPageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetPageSetup.Name = "ToolStripButtonAnswerSheetPageSetup"
        Me.ToolStripButtonAnswerSheetPageSetup.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetPageSetup.Text = "Page Setup"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonAnswerSheetAnswerKey
        '
        Me.ToolStripButtonAnswerSheetAnswerKey.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetAnswerKey.Image = Global.My.Resources.Resources.Check_24x24
        Me.ToolStripButtonAnswerSheetAnswerKey.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetAnswerKey.Name = "ToolStripButtonAnswerSheetAnswerKey"
        Me.ToolStripButtonAnswerSheetAnswerKey.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetAnswerKey.Text = "Answer Key"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonAnswerSheetFirstPage
        '
        Me.ToolStripButtonAnswerSheetFirstPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetFirstPage.Image = Global.My.Resources.Resources.First_Page_24x24
        Me.ToolStripButtonAnswerSheetFirstPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetFirstPage.Name = "ToolStripButtonAnswerSheetFirstPage"
        Me.ToolStripButtonAnswerSheetFirstPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetFirstPage.Text = "First Page"
        '
        'ToolStripButtonAnswerSheetPreviousPage
        '
        Me.ToolStripButtonAnswerSheetPreviousPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetPreviousPage.Image = Global.My.Resources.Resources.Previous_Page_24x24
        Me.ToolStripButtonAnswerSheetPreviousPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetPreviousPage.Name = "ToolStripButtonAnswerSheetPreviousPage"
        Me.ToolStripButtonAnswerSheetPreviousPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetPreviousPage.Text = "Previous Page"
        '
        'ToolStripButtonAnswerSheetNextPage
        '
        Me.ToolStripButtonAnswerSheetNextPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetNextPage.Image = Global.My.Resources.Resources.Next_Page_24x24
        Me.ToolStripButtonAnswerSheetNextPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetNextPage.Name = "ToolStripButtonAnswerSheetNextPage"
        Me.ToolStripButtonAnswerSheetNextPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetNextPage.Text = "Next Page"
        '
        'ToolStripButtonAnswerSheetLastPage
        '
        Me.ToolStripButtonAnswerSheetLastPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetLastPage.Image = Global.My.Resources.Resources.Last_Page_24x24
        Me.ToolStripButtonAnswerSheetLastPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetLastPage.Name = "ToolStripButtonAnswerSheetLastPage"
        Me.ToolStripButtonAnswerSheetLastPage.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetLastPage.Text = "Last Page"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonAnswerSheetZoomOut
        '
        Me.ToolStripButtonAnswerSheetZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetZoomOut.Image = Global.My.Resources.Resources.Zoom_Out_24x24
        Me.ToolStripButtonAnswerSheetZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetZoomOut.Name = "ToolStripButtonAnswerSheetZoomOut"
        Me.ToolStripButtonAnswerSheetZoomOut.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetZoomOut.Text = "Zoom Out"
        '
        'ToolStripButtonAnswerSheetZoomIn
        '
        Me.ToolStripButtonAnswerSheetZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonAnswerSheetZoomIn.Image = Global.My.Resources.Resources.Zoom_In_24x24
        Me.ToolStripButtonAnswerSheetZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnswerSheetZoomIn.Name = "ToolStripButtonAnswerSheetZoomIn"
        Me.ToolStripButtonAnswerSheetZoomIn.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonAnswerSheetZoomIn.Text = "Zoom In"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(841, 1)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(841, 1)
        Me.Panel3.TabIndex = 0
        '
        'TestDocument
        '
        Me.Controls.Add(Me.TabControl)
        Me.DoubleBuffered = True
        Me.Name = "TestDocument"
        Me.Size = New System.Drawing.Size(841, 663)
        Me.TabControl.ResumeLayout(False)
        Me.TabPageDesign.ResumeLayout(False)
        Me.PanelGridBase.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ToolStripDesignView.ResumeLayout(False)
        Me.ToolStripDesignView.PerformLayout()
        Me.TabPageDocument.ResumeLayout(False)
        Me.PanelPrintView.ResumeLayout(False)
        CType(Me.picPrintView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPropertyGrid1.ResumeLayout(False)
        Me.pnlHeaderDocument.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnlBarDocumentView.ResumeLayout(False)
        Me.pnlBarDocumentView.PerformLayout()
        Me.ToolStripDocumentView.ResumeLayout(False)
        Me.ToolStripDocumentView.PerformLayout()
        Me.TabPageAnswerSheet.ResumeLayout(False)
        Me.pnlAnswerSheet.ResumeLayout(False)
        CType(Me.picAnswerSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPropertyGrid2.ResumeLayout(False)
        Me.pnlHeaderAnsSht.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlBarAnswerSheetView.ResumeLayout(False)
        Me.pnlBarAnswerSheetView.PerformLayout()
        Me.ToolStripAnswerView.ResumeLayout(False)
        Me.ToolStripAnswerView.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
