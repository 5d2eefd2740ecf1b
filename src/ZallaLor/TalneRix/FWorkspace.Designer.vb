Namespace ZallaLor.TalneRix
Partial Class FWorkspace
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FWorkspace))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonSaveTestSettings = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonApplySavedTestSettings = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemFilePageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFilePageSetupDocument = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFilePageSetupAnswerSheet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFilePrintDocument = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemFilePrintAnswerSheet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignAddNewItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDesignFirstItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignPreviousItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignNextItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignLastItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDesignMoveItemUp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignMoveItemDown = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDesignCutItems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignCopyItems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignPasteItems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDesignDeleteSelectedItems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDesignRandomizeItems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignSpellChecker = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDesignInsertSymbol = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDocumentView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDocumentViewKey = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDocumentFirstPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDocumentPreviousPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDocumentNextPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDocumentLastPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewDocumentZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewDocumentZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewAnswerSheetView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewAnswerSheetViewKey = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewAnswerSheetFirstPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewAnswerSheetPreviousPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewAnswerSheetNextPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewAnswerSheetLastPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewAnswerSheetZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemViewAnswerSheetZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemViewShowStartPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemTools = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemToolsSaveTestSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemToolsApplySavedTestSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemToolsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHelpSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemHelpWebsite = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHelpForums = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelSpacer1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelPage = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelSpacer2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.PanelTabBase = New System.Windows.Forms.Panel
        Me.tabDocuments = New Crownwood.DotNetMagic.Controls.TabControl
        Me.ContextMenuStripTabs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.PanelTabBase.SuspendLayout()
        Me.ContextMenuStripTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.AllowMerge = False
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNew, Me.ToolStripButtonOpen, Me.ToolStripButtonSave, Me.ToolStripSeparator1, Me.ToolStripButtonSaveTestSettings, Me.ToolStripButtonApplySavedTestSettings})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip.Size = New System.Drawing.Size(691, 31)
        Me.ToolStrip.Stretch = True
        Me.ToolStrip.TabIndex = 10
        '
        'ToolStripButtonNew
        '
        Me.ToolStripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNew.Image = My.Resources.Resources.New_24x24
        Me.ToolStripButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNew.Name = "ToolStripButtonNew"
        Me.ToolStripButtonNew.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonNew.Text = "New"
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpen.Image = My.Resources.Resources.Open_24x24
        Me.ToolStripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        Me.ToolStripButtonOpen.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonOpen.Text = "Open"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSave.Image = My.Resources.Resources.Save_24x24
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonSaveTestSettings
        '
        Me.ToolStripButtonSaveTestSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSaveTestSettings.Image = My.Resources.Resources.Save_Global_Settings_24x24
        Me.ToolStripButtonSaveTestSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSaveTestSettings.Name = "ToolStripButtonSaveTestSettings"
        Me.ToolStripButtonSaveTestSettings.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonSaveTestSettings.Text = "Save Test Settings"
        '
        'ToolStripButtonApplySavedTestSettings
        '
        Me.ToolStripButtonApplySavedTestSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonApplySavedTestSettings.Image = My.Resources.Resources.Apply_Global_Settings_24x24
        Me.ToolStripButtonApplySavedTestSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonApplySavedTestSettings.Name = "ToolStripButtonApplySavedTestSettings"
        Me.ToolStripButtonApplySavedTestSettings.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripButtonApplySavedTestSettings.Text = "Apply Saved Test Settings"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFile, Me.ToolStripMenuItemView, Me.ToolStripMenuItemTools, Me.ToolStripMenuItemHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(691, 24)
        Me.MenuStrip.TabIndex = 12
        '
        'ToolStripMenuItemFile
        '
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFileNew, Me.ToolStripMenuItemFileOpen, Me.ToolStripMenuItemFileClose, Me.ToolStripMenuItem4, Me.ToolStripMenuItemFileSave, Me.ToolStripMenuItemFileSaveAs, Me.ToolStripMenuItem5, Me.ToolStripMenuItemFilePageSetup, Me.ToolStripMenuItemFilePrint, Me.ToolStripMenuItem3, Me.ToolStripMenuItemFileExit})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        Me.ToolStripMenuItemFile.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItemFile.Text = "&File"
        '
        'ToolStripMenuItemFileNew
        '
        Me.ToolStripMenuItemFileNew.Image = My.Resources.Resources.New_16x16
        Me.ToolStripMenuItemFileNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemFileNew.Name = "ToolStripMenuItemFileNew"
        Me.ToolStripMenuItemFileNew.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFileNew.Text = "&New"
        '
        'ToolStripMenuItemFileOpen
        '
        Me.ToolStripMenuItemFileOpen.Image = My.Resources.Resources.Open_16x16
        Me.ToolStripMenuItemFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemFileOpen.Name = "ToolStripMenuItemFileOpen"
        Me.ToolStripMenuItemFileOpen.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFileOpen.Text = "&Open..."
        '
        'ToolStripMenuItemFileClose
        '
        Me.ToolStripMenuItemFileClose.Name = "ToolStripMenuItemFileClose"
        Me.ToolStripMenuItemFileClose.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFileClose.Text = "&Close"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemFileSave
        '
        Me.ToolStripMenuItemFileSave.Image = CType(resources.GetObject("ToolStripMenuItemFileSave.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemFileSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemFileSave.Name = "ToolStripMenuItemFileSave"
        Me.ToolStripMenuItemFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemFileSave.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFileSave.Text = "&Save"
        '
        'ToolStripMenuItemFileSaveAs
        '
        Me.ToolStripMenuItemFileSaveAs.Name = "ToolStripMenuItemFileSaveAs"
        Me.ToolStripMenuItemFileSaveAs.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFileSaveAs.Text = "Save &As..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemFilePageSetup
        '
        Me.ToolStripMenuItemFilePageSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFilePageSetupDocument, Me.ToolStripMenuItemFilePageSetupAnswerSheet})
        Me.ToolStripMenuItemFilePageSetup.Image = My.Resources.Resources.Page_Setup_16x16
        Me.ToolStripMenuItemFilePageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemFilePageSetup.Name = "ToolStripMenuItemFilePageSetup"
        Me.ToolStripMenuItemFilePageSetup.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFilePageSetup.Text = "Page and Printer Set&up"
        '
        'ToolStripMenuItemFilePageSetupDocument
        '
        Me.ToolStripMenuItemFilePageSetupDocument.Name = "ToolStripMenuItemFilePageSetupDocument"
        Me.ToolStripMenuItemFilePageSetupDocument.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemFilePageSetupDocument.Size = New System.Drawing.Size(228, 22)
        Me.ToolStripMenuItemFilePageSetupDocument.Text = "&Document..."
        '
        'ToolStripMenuItemFilePageSetupAnswerSheet
        '
        Me.ToolStripMenuItemFilePageSetupAnswerSheet.Name = "ToolStripMenuItemFilePageSetupAnswerSheet"
        Me.ToolStripMenuItemFilePageSetupAnswerSheet.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemFilePageSetupAnswerSheet.Size = New System.Drawing.Size(228, 22)
        Me.ToolStripMenuItemFilePageSetupAnswerSheet.Text = "&Answer Sheet..."
        '
        'ToolStripMenuItemFilePrint
        '
        Me.ToolStripMenuItemFilePrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFilePrintDocument, Me.ToolStripMenuItemFilePrintAnswerSheet})
        Me.ToolStripMenuItemFilePrint.Image = My.Resources.Resources.Print_16x16
        Me.ToolStripMenuItemFilePrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemFilePrint.Name = "ToolStripMenuItemFilePrint"
        Me.ToolStripMenuItemFilePrint.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFilePrint.Text = "&Print"
        '
        'ToolStripMenuItemFilePrintDocument
        '
        Me.ToolStripMenuItemFilePrintDocument.Name = "ToolStripMenuItemFilePrintDocument"
        Me.ToolStripMenuItemFilePrintDocument.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemFilePrintDocument.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItemFilePrintDocument.Text = "&Document..."
        '
        'ToolStripMenuItemFilePrintAnswerSheet
        '
        Me.ToolStripMenuItemFilePrintAnswerSheet.Name = "ToolStripMenuItemFilePrintAnswerSheet"
        Me.ToolStripMenuItemFilePrintAnswerSheet.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemFilePrintAnswerSheet.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItemFilePrintAnswerSheet.Text = "&Answer Sheet..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemFileExit
        '
        Me.ToolStripMenuItemFileExit.Name = "ToolStripMenuItemFileExit"
        Me.ToolStripMenuItemFileExit.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemFileExit.Text = "&Exit"
        '
        'ToolStripMenuItemView
        '
        Me.ToolStripMenuItemView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemViewDesignView, Me.ToolStripMenuItemViewDocumentView, Me.ToolStripMenuItemViewAnswerSheetView, Me.ToolStripMenuItem2, Me.ToolStripMenuItemViewShowStartPage})
        Me.ToolStripMenuItemView.Name = "ToolStripMenuItemView"
        Me.ToolStripMenuItemView.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItemView.Text = "&View"
        '
        'ToolStripMenuItemViewDesignView
        '
        Me.ToolStripMenuItemViewDesignView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemViewDesignAddNewItem, Me.ToolStripMenuItem8, Me.ToolStripMenuItemViewDesignFirstItem, Me.ToolStripMenuItemViewDesignPreviousItem, Me.ToolStripMenuItemViewDesignNextItem, Me.ToolStripMenuItemViewDesignLastItem, Me.ToolStripMenuItem9, Me.ToolStripMenuItemViewDesignMoveItemUp, Me.ToolStripMenuItemViewDesignMoveItemDown, Me.ToolStripMenuItem10, Me.ToolStripMenuItemViewDesignCutItems, Me.ToolStripMenuItemViewDesignCopyItems, Me.ToolStripMenuItemViewDesignPasteItems, Me.ToolStripMenuItem11, Me.ToolStripMenuItemViewDesignDeleteSelectedItems, Me.ToolStripMenuItem12, Me.ToolStripMenuItemViewDesignRandomizeItems, Me.ToolStripMenuItemViewDesignSpellChecker, Me.ToolStripMenuItemViewDesignInsertSymbol})
        Me.ToolStripMenuItemViewDesignView.Enabled = False
        Me.ToolStripMenuItemViewDesignView.Name = "ToolStripMenuItemViewDesignView"
        Me.ToolStripMenuItemViewDesignView.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripMenuItemViewDesignView.Text = "D&esign View"
        '
        'ToolStripMenuItemViewDesignAddNewItem
        '
        Me.ToolStripMenuItemViewDesignAddNewItem.Name = "ToolStripMenuItemViewDesignAddNewItem"
        Me.ToolStripMenuItemViewDesignAddNewItem.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignAddNewItem.Text = "&Add New Item"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemViewDesignFirstItem
        '
        Me.ToolStripMenuItemViewDesignFirstItem.Name = "ToolStripMenuItemViewDesignFirstItem"
        Me.ToolStripMenuItemViewDesignFirstItem.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignFirstItem.Text = "&First Item"
        '
        'ToolStripMenuItemViewDesignPreviousItem
        '
        Me.ToolStripMenuItemViewDesignPreviousItem.Name = "ToolStripMenuItemViewDesignPreviousItem"
        Me.ToolStripMenuItemViewDesignPreviousItem.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignPreviousItem.Text = "Pre&vious Item"
        '
        'ToolStripMenuItemViewDesignNextItem
        '
        Me.ToolStripMenuItemViewDesignNextItem.Name = "ToolStripMenuItemViewDesignNextItem"
        Me.ToolStripMenuItemViewDesignNextItem.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignNextItem.Text = "&Next Item"
        '
        'ToolStripMenuItemViewDesignLastItem
        '
        Me.ToolStripMenuItemViewDesignLastItem.Name = "ToolStripMenuItemViewDesignLastItem"
        Me.ToolStripMenuItemViewDesignLastItem.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignLastItem.Text = "&Last Item"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemViewDesignMoveItemUp
        '
        Me.ToolStripMenuItemViewDesignMoveItemUp.Name = "ToolStripMenuItemViewDesignMoveItemUp"
        Me.ToolStripMenuItemViewDesignMoveItemUp.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignMoveItemUp.Text = "Move Item &Up"
        '
        'ToolStripMenuItemViewDesignMoveItemDown
        '
        Me.ToolStripMenuItemViewDesignMoveItemDown.Name = "ToolStripMenuItemViewDesignMoveItemDown"
        Me.ToolStripMenuItemViewDesignMoveItemDown.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignMoveItemDown.Text = "Move Item D&own"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemViewDesignCutItems
        '
        Me.ToolStripMenuItemViewDesignCutItems.Name = "ToolStripMenuItemViewDesignCutItems"
        Me.ToolStripMenuItemViewDesignCutItems.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignCutItems.Text = "Cu&t Item(s)"
        '
        'ToolStripMenuItemViewDesignCopyItems
        '
        Me.ToolStripMenuItemViewDesignCopyItems.Name = "ToolStripMenuItemViewDesignCopyItems"
        Me.ToolStripMenuItemViewDesignCopyItems.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignCopyItems.Text = "&Copy Item(s)"
        '
        'ToolStripMenuItemViewDesignPasteItems
        '
        Me.ToolStripMenuItemViewDesignPasteItems.Name = "ToolStripMenuItemViewDesignPasteItems"
        Me.ToolStripMenuItemViewDesignPasteItems.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignPasteItems.Text = "&Paste Item(s)"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemViewDesignDeleteSelectedItems
        '
        Me.ToolStripMenuItemViewDesignDeleteSelectedItems.Name = "ToolStripMenuItemViewDesignDeleteSelectedItems"
        Me.ToolStripMenuItemViewDesignDeleteSelectedItems.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignDeleteSelectedItems.Text = "&Delete Selected Item(s)"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(191, 6)
        '
        'ToolStripMenuItemViewDesignRandomizeItems
        '
        Me.ToolStripMenuItemViewDesignRandomizeItems.Name = "ToolStripMenuItemViewDesignRandomizeItems"
        Me.ToolStripMenuItemViewDesignRandomizeItems.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignRandomizeItems.Text = "&Randomize Items"
        '
        'ToolStripMenuItemViewDesignSpellChecker
        '
        Me.ToolStripMenuItemViewDesignSpellChecker.Name = "ToolStripMenuItemViewDesignSpellChecker"
        Me.ToolStripMenuItemViewDesignSpellChecker.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.ToolStripMenuItemViewDesignSpellChecker.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignSpellChecker.Text = "&Spell Checker"
        '
        'ToolStripMenuItemViewDesignInsertSymbol
        '
        Me.ToolStripMenuItemViewDesignInsertSymbol.Name = "ToolStripMenuItemViewDesignInsertSymbol"
        Me.ToolStripMenuItemViewDesignInsertSymbol.Size = New System.Drawing.Size(194, 22)
        Me.ToolStripMenuItemViewDesignInsertSymbol.Text = "&Insert Symbol"
        '
        'ToolStripMenuItemViewDocumentView
        '
        Me.ToolStripMenuItemViewDocumentView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemViewDocumentViewKey, Me.ToolStripSeparator2, Me.ToolStripMenuItemViewDocumentFirstPage, Me.ToolStripMenuItemViewDocumentPreviousPage, Me.ToolStripMenuItemViewDocumentNextPage, Me.ToolStripMenuItemViewDocumentLastPage, Me.ToolStripSeparator3, Me.ToolStripMenuItemViewDocumentZoomOut, Me.ToolStripMenuItemViewDocumentZoomIn})
        Me.ToolStripMenuItemViewDocumentView.Enabled = False
        Me.ToolStripMenuItemViewDocumentView.Name = "ToolStripMenuItemViewDocumentView"
        Me.ToolStripMenuItemViewDocumentView.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripMenuItemViewDocumentView.Text = "&Document View"
        '
        'ToolStripMenuItemViewDocumentViewKey
        '
        Me.ToolStripMenuItemViewDocumentViewKey.Name = "ToolStripMenuItemViewDocumentViewKey"
        Me.ToolStripMenuItemViewDocumentViewKey.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentViewKey.Text = "View &Key"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStripMenuItemViewDocumentFirstPage
        '
        Me.ToolStripMenuItemViewDocumentFirstPage.Name = "ToolStripMenuItemViewDocumentFirstPage"
        Me.ToolStripMenuItemViewDocumentFirstPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentFirstPage.Text = "&First Page"
        '
        'ToolStripMenuItemViewDocumentPreviousPage
        '
        Me.ToolStripMenuItemViewDocumentPreviousPage.Name = "ToolStripMenuItemViewDocumentPreviousPage"
        Me.ToolStripMenuItemViewDocumentPreviousPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentPreviousPage.Text = "Pre&vious Page"
        '
        'ToolStripMenuItemViewDocumentNextPage
        '
        Me.ToolStripMenuItemViewDocumentNextPage.Name = "ToolStripMenuItemViewDocumentNextPage"
        Me.ToolStripMenuItemViewDocumentNextPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentNextPage.Text = "&Next Page"
        '
        'ToolStripMenuItemViewDocumentLastPage
        '
        Me.ToolStripMenuItemViewDocumentLastPage.Name = "ToolStripMenuItemViewDocumentLastPage"
        Me.ToolStripMenuItemViewDocumentLastPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentLastPage.Text = "&Last Page"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStripMenuItemViewDocumentZoomOut
        '
        Me.ToolStripMenuItemViewDocumentZoomOut.Name = "ToolStripMenuItemViewDocumentZoomOut"
        Me.ToolStripMenuItemViewDocumentZoomOut.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentZoomOut.Text = "Zoom &Out"
        '
        'ToolStripMenuItemViewDocumentZoomIn
        '
        Me.ToolStripMenuItemViewDocumentZoomIn.Name = "ToolStripMenuItemViewDocumentZoomIn"
        Me.ToolStripMenuItemViewDocumentZoomIn.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewDocumentZoomIn.Text = "Zoom &In"
        '
        'ToolStripMenuItemViewAnswerSheetView
        '
        Me.ToolStripMenuItemViewAnswerSheetView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemViewAnswerSheetViewKey, Me.ToolStripMenuItem13, Me.ToolStripMenuItemViewAnswerSheetFirstPage, Me.ToolStripMenuItemViewAnswerSheetPreviousPage, Me.ToolStripMenuItemViewAnswerSheetNextPage, Me.ToolStripMenuItemViewAnswerSheetLastPage, Me.ToolStripMenuItem14, Me.ToolStripMenuItemViewAnswerSheetZoomOut, Me.ToolStripMenuItemViewAnswerSheetZoomIn})
        Me.ToolStripMenuItemViewAnswerSheetView.Enabled = False
        Me.ToolStripMenuItemViewAnswerSheetView.Name = "ToolStripMenuItemViewAnswerSheetView"
        Me.ToolStripMenuItemViewAnswerSheetView.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripMenuItemViewAnswerSheetView.Text = "&Answer Sheet View"
        '
        'ToolStripMenuItemViewAnswerSheetViewKey
        '
        Me.ToolStripMenuItemViewAnswerSheetViewKey.Name = "ToolStripMenuItemViewAnswerSheetViewKey"
        Me.ToolStripMenuItemViewAnswerSheetViewKey.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetViewKey.Text = "View &Key"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStripMenuItemViewAnswerSheetFirstPage
        '
        Me.ToolStripMenuItemViewAnswerSheetFirstPage.Name = "ToolStripMenuItemViewAnswerSheetFirstPage"
        Me.ToolStripMenuItemViewAnswerSheetFirstPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetFirstPage.Text = "&First Page"
        '
        'ToolStripMenuItemViewAnswerSheetPreviousPage
        '
        Me.ToolStripMenuItemViewAnswerSheetPreviousPage.Name = "ToolStripMenuItemViewAnswerSheetPreviousPage"
        Me.ToolStripMenuItemViewAnswerSheetPreviousPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetPreviousPage.Text = "Pre&vious Page"
        '
        'ToolStripMenuItemViewAnswerSheetNextPage
        '
        Me.ToolStripMenuItemViewAnswerSheetNextPage.Name = "ToolStripMenuItemViewAnswerSheetNextPage"
        Me.ToolStripMenuItemViewAnswerSheetNextPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetNextPage.Text = "&Next Page"
        '
        'ToolStripMenuItemViewAnswerSheetLastPage
        '
        Me.ToolStripMenuItemViewAnswerSheetLastPage.Name = "ToolStripMenuItemViewAnswerSheetLastPage"
        Me.ToolStripMenuItemViewAnswerSheetLastPage.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetLastPage.Text = "&Last Page"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStripMenuItemViewAnswerSheetZoomOut
        '
        Me.ToolStripMenuItemViewAnswerSheetZoomOut.Name = "ToolStripMenuItemViewAnswerSheetZoomOut"
        Me.ToolStripMenuItemViewAnswerSheetZoomOut.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetZoomOut.Text = "Zoom &Out"
        '
        'ToolStripMenuItemViewAnswerSheetZoomIn
        '
        Me.ToolStripMenuItemViewAnswerSheetZoomIn.Name = "ToolStripMenuItemViewAnswerSheetZoomIn"
        Me.ToolStripMenuItemViewAnswerSheetZoomIn.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItemViewAnswerSheetZoomIn.Text = "Zoom &In"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(170, 6)
        '
        'ToolStripMenuItemViewShowStartPage
        '
        Me.ToolStripMenuItemViewShowStartPage.Name = "ToolStripMenuItemViewShowStartPage"
        Me.ToolStripMenuItemViewShowStartPage.Size = New System.Drawing.Size(173, 22)
        Me.ToolStripMenuItemViewShowStartPage.Text = "Show Start &Page"
        '
        'ToolStripMenuItemTools
        '
        Me.ToolStripMenuItemTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemToolsSaveTestSettings, Me.ToolStripMenuItemToolsApplySavedTestSettings, Me.ToolStripMenuItem1, Me.ToolStripMenuItemToolsOptions})
        Me.ToolStripMenuItemTools.Name = "ToolStripMenuItemTools"
        Me.ToolStripMenuItemTools.Size = New System.Drawing.Size(48, 20)
        Me.ToolStripMenuItemTools.Text = "&Tools"
        '
        'ToolStripMenuItemToolsSaveTestSettings
        '
        Me.ToolStripMenuItemToolsSaveTestSettings.Image = My.Resources.Resources.Save_Global_Settings_16x16
        Me.ToolStripMenuItemToolsSaveTestSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemToolsSaveTestSettings.Name = "ToolStripMenuItemToolsSaveTestSettings"
        Me.ToolStripMenuItemToolsSaveTestSettings.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItemToolsSaveTestSettings.Text = "&Save Test Settings"
        '
        'ToolStripMenuItemToolsApplySavedTestSettings
        '
        Me.ToolStripMenuItemToolsApplySavedTestSettings.Image = My.Resources.Resources.Apply_Global_Settings_16x16
        Me.ToolStripMenuItemToolsApplySavedTestSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuItemToolsApplySavedTestSettings.Name = "ToolStripMenuItemToolsApplySavedTestSettings"
        Me.ToolStripMenuItemToolsApplySavedTestSettings.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItemToolsApplySavedTestSettings.Text = "&Apply Saved Test Settings"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(206, 6)
        '
        'ToolStripMenuItemToolsOptions
        '
        Me.ToolStripMenuItemToolsOptions.Name = "ToolStripMenuItemToolsOptions"
        Me.ToolStripMenuItemToolsOptions.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItemToolsOptions.Text = "&Options..."
        '
        'ToolStripMenuItemHelp
        '
        Me.ToolStripMenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemHelpContents, Me.ToolStripMenuItemHelpSearch, Me.ToolStripMenuItem6, Me.ToolStripMenuItemHelpWebsite, Me.ToolStripMenuItemHelpForums, Me.ToolStripMenuItem7, Me.ToolStripMenuItemHelpAbout})
        Me.ToolStripMenuItemHelp.Name = "ToolStripMenuItemHelp"
        Me.ToolStripMenuItemHelp.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItemHelp.Text = "&Help"
        '
        'ToolStripMenuItemHelpContents
        '
        Me.ToolStripMenuItemHelpContents.Name = "ToolStripMenuItemHelpContents"
        Me.ToolStripMenuItemHelpContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ToolStripMenuItemHelpContents.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItemHelpContents.Text = "&Contents..."
        '
        'ToolStripMenuItemHelpSearch
        '
        Me.ToolStripMenuItemHelpSearch.Name = "ToolStripMenuItemHelpSearch"
        Me.ToolStripMenuItemHelpSearch.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItemHelpSearch.Text = "&Search..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(320, 6)
        '
        'ToolStripMenuItemHelpWebsite
        '
        Me.ToolStripMenuItemHelpWebsite.Name = "ToolStripMenuItemHelpWebsite"
        Me.ToolStripMenuItemHelpWebsite.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItemHelpWebsite.Text = "Example Vendor &Online"
        '
        'ToolStripMenuItemHelpForums
        '
        Me.ToolStripMenuItemHelpForums.Name = "ToolStripMenuItemHelpForums"
        Me.ToolStripMenuItemHelpForums.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItemHelpForums.Text = "Example Vendor Community &Forums"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(320, 6)
        '
        'ToolStripMenuItemHelpAbout
        '
        Me.ToolStripMenuItemHelpAbout.Name = "ToolStripMenuItemHelpAbout"
        Me.ToolStripMenuItemHelpAbout.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItemHelpAbout.Text = "&About"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelSpacer1, Me.ToolStripStatusLabelPage, Me.ToolStripStatusLabelSpacer2, Me.ToolStripStatusLabelDate})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 461)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip.Size = New System.Drawing.Size(691, 22)
        Me.StatusStrip.TabIndex = 23
        '
        'ToolStripStatusLabelSpacer1
        '
        Me.ToolStripStatusLabelSpacer1.AutoSize = False
        Me.ToolStripStatusLabelSpacer1.Name = "ToolStripStatusLabelSpacer1"
        Me.ToolStripStatusLabelSpacer1.Size = New System.Drawing.Size(210, 17)
        '
        'ToolStripStatusLabelPage
        '
        Me.ToolStripStatusLabelPage.AutoSize = False
        Me.ToolStripStatusLabelPage.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabelPage.Name = "ToolStripStatusLabelPage"
        Me.ToolStripStatusLabelPage.Size = New System.Drawing.Size(80, 17)
        '
        'ToolStripStatusLabelSpacer2
        '
        Me.ToolStripStatusLabelSpacer2.Name = "ToolStripStatusLabelSpacer2"
        Me.ToolStripStatusLabelSpacer2.Size = New System.Drawing.Size(206, 17)
        Me.ToolStripStatusLabelSpacer2.Spring = True
        '
        'ToolStripStatusLabelDate
        '
        Me.ToolStripStatusLabelDate.AutoSize = False
        Me.ToolStripStatusLabelDate.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabelDate.Name = "ToolStripStatusLabelDate"
        Me.ToolStripStatusLabelDate.Size = New System.Drawing.Size(180, 17)
        '
        'PanelTabBase
        '
        Me.PanelTabBase.BackColor = System.Drawing.Color.White
        Me.PanelTabBase.Controls.Add(Me.tabDocuments)
        Me.PanelTabBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTabBase.Location = New System.Drawing.Point(0, 55)
        Me.PanelTabBase.Name = "PanelTabBase"
        Me.PanelTabBase.Size = New System.Drawing.Size(691, 406)
        Me.PanelTabBase.TabIndex = 25
        '
        'tabDocuments
        '
        Me.tabDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDocuments.DragOverSelect = False
        Me.tabDocuments.IDE2005Style = CType(1, Crownwood.DotNetMagic.Controls.IDE2005Style)
        Me.tabDocuments.IDEPixelArea = False
        Me.tabDocuments.Location = New System.Drawing.Point(0, 0)
        Me.tabDocuments.Multiline = True
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.OfficeDockSides = False
        Me.tabDocuments.OfficePixelBorder = False
        Me.tabDocuments.PositionTop = True
        Me.tabDocuments.ShowClose = True
        Me.tabDocuments.ShowDropSelect = False
        Me.tabDocuments.Size = New System.Drawing.Size(691, 406)
        Me.tabDocuments.Style = CType(2, Crownwood.DotNetMagic.Common.VisualStyle)
        Me.tabDocuments.TabIndex = 9
        Me.tabDocuments.TextTips = True
        '
        'ContextMenuStripTabs
        '
        Me.ContextMenuStripTabs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.ContextMenuStripTabs.Name = "ContextMenuStrip"
        Me.ContextMenuStripTabs.Size = New System.Drawing.Size(121, 48)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.CloseAllToolStripMenuItem.Text = "Close All"
        '
        'FWorkspace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(691, 483)
        Me.ContextMenuStrip = Me.ContextMenuStripTabs
        Me.Controls.Add(Me.PanelTabBase)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FWorkspace"
        Me.Text = "TalneRix"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.PanelTabBase.ResumeLayout(False)
        Me.ContextMenuStripTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelSpacer1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelPage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelSpacer2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonSaveTestSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonApplySavedTestSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFilePageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewAnswerSheetView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewShowStartPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemToolsSaveTestSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemToolsApplySavedTestSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFilePageSetupDocument As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFilePageSetupAnswerSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFilePrintDocument As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFilePrintAnswerSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHelpSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemHelpWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHelpForums As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignAddNewItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDesignFirstItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignPreviousItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignNextItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignLastItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDesignMoveItemUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignMoveItemDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDesignCutItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignCopyItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignPasteItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDesignDeleteSelectedItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDesignRandomizeItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignSpellChecker As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDesignInsertSymbol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDocumentView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDocumentViewKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDocumentFirstPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDocumentPreviousPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDocumentNextPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDocumentLastPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewDocumentZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewDocumentZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewAnswerSheetViewKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewAnswerSheetFirstPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewAnswerSheetPreviousPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewAnswerSheetNextPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewAnswerSheetLastPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemViewAnswerSheetZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelTabBase As System.Windows.Forms.Panel
    Friend WithEvents tabDocuments As Crownwood.DotNetMagic.Controls.TabControl
    Friend WithEvents ContextMenuStripTabs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemViewAnswerSheetZoomIn As System.Windows.Forms.ToolStripMenuItem

End Class

End Namespace
