Namespace Jalbebex.TalneRix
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents DotNetBarManager As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents barLeftDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barRightDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barTopDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barBottomDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents imglstToolBars As System.Windows.Forms.ImageList
    Friend WithEvents tabDocuments As Crownwood.DotNetMagic.Controls.TabControl
    Friend WithEvents imglstToolBarsLarge As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FWorkspace))
        Me.DotNetBarManager = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.barBottomDockSite = New DevComponents.DotNetBar.DockSite()
        Me.imglstToolBars = New System.Windows.Forms.ImageList(Me.components)
        Me.imglstToolBarsLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.barLeftDockSite = New DevComponents.DotNetBar.DockSite()
        Me.barRightDockSite = New DevComponents.DotNetBar.DockSite()
        Me.barTopDockSite = New DevComponents.DotNetBar.DockSite()
        Me.tabDocuments = New Crownwood.DotNetMagic.Controls.TabControl()
        Me.SuspendLayout()
        '
        'DotNetBarManager
        '
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.DotNetBarManager.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.DotNetBarManager.BottomDockSite = Me.barBottomDockSite
        Me.DotNetBarManager.DefinitionName = ""
        Me.DotNetBarManager.Images = Me.imglstToolBars
        Me.DotNetBarManager.ImagesLarge = Me.imglstToolBarsLarge
        Me.DotNetBarManager.LeftDockSite = Me.barLeftDockSite
        Me.DotNetBarManager.ParentForm = Me
        Me.DotNetBarManager.RightDockSite = Me.barRightDockSite
        Me.DotNetBarManager.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.DotNetBarManager.TopDockSite = Me.barTopDockSite
        '
        'barBottomDockSite
        '
        Me.barBottomDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barBottomDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barBottomDockSite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barBottomDockSite.Location = New System.Drawing.Point(0, 487)
        Me.barBottomDockSite.Name = "barBottomDockSite"
        Me.barBottomDockSite.Size = New System.Drawing.Size(691, 0)
        Me.barBottomDockSite.TabIndex = 4
        Me.barBottomDockSite.TabStop = False
        '
        'imglstToolBars
        '
        Me.imglstToolBars.ImageStream = CType(resources.GetObject("imglstToolBars.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstToolBars.TransparentColor = System.Drawing.Color.Magenta
        Me.imglstToolBars.Images.SetKeyName(0, "")
        Me.imglstToolBars.Images.SetKeyName(1, "")
        Me.imglstToolBars.Images.SetKeyName(2, "")
        Me.imglstToolBars.Images.SetKeyName(3, "")
        Me.imglstToolBars.Images.SetKeyName(4, "")
        Me.imglstToolBars.Images.SetKeyName(5, "")
        Me.imglstToolBars.Images.SetKeyName(6, "")
        Me.imglstToolBars.Images.SetKeyName(7, "")
        Me.imglstToolBars.Images.SetKeyName(8, "")
        Me.imglstToolBars.Images.SetKeyName(9, "")
        Me.imglstToolBars.Images.SetKeyName(10, "")
        Me.imglstToolBars.Images.SetKeyName(11, "")
        Me.imglstToolBars.Images.SetKeyName(12, "")
        Me.imglstToolBars.Images.SetKeyName(13, "")
        Me.imglstToolBars.Images.SetKeyName(14, "")
        Me.imglstToolBars.Images.SetKeyName(15, "")
        Me.imglstToolBars.Images.SetKeyName(16, "")
        Me.imglstToolBars.Images.SetKeyName(17, "")
        Me.imglstToolBars.Images.SetKeyName(18, "")
        Me.imglstToolBars.Images.SetKeyName(19, "")
        Me.imglstToolBars.Images.SetKeyName(20, "")
        Me.imglstToolBars.Images.SetKeyName(21, "")
        Me.imglstToolBars.Images.SetKeyName(22, "")
        Me.imglstToolBars.Images.SetKeyName(23, "")
        Me.imglstToolBars.Images.SetKeyName(24, "")
        Me.imglstToolBars.Images.SetKeyName(25, "")
        Me.imglstToolBars.Images.SetKeyName(26, "")
        Me.imglstToolBars.Images.SetKeyName(27, "")
        '
        'imglstToolBarsLarge
        '
        Me.imglstToolBarsLarge.ImageStream = CType(resources.GetObject("imglstToolBarsLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstToolBarsLarge.TransparentColor = System.Drawing.Color.Magenta
        Me.imglstToolBarsLarge.Images.SetKeyName(0, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(1, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(2, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(3, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(4, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(5, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(6, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(7, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(8, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(9, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(10, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(11, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(12, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(13, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(14, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(15, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(16, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(17, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(18, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(19, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(20, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(21, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(22, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(23, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(24, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(25, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(26, "")
        Me.imglstToolBarsLarge.Images.SetKeyName(27, "")
        '
        'barLeftDockSite
        '
        Me.barLeftDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barLeftDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barLeftDockSite.Dock = System.Windows.Forms.DockStyle.Left
        Me.barLeftDockSite.Location = New System.Drawing.Point(0, 0)
        Me.barLeftDockSite.Name = "barLeftDockSite"
        Me.barLeftDockSite.Size = New System.Drawing.Size(0, 487)
        Me.barLeftDockSite.TabIndex = 1
        Me.barLeftDockSite.TabStop = False
        '
        'barRightDockSite
        '
        Me.barRightDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barRightDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barRightDockSite.Dock = System.Windows.Forms.DockStyle.Right
        Me.barRightDockSite.Location = New System.Drawing.Point(691, 0)
        Me.barRightDockSite.Name = "barRightDockSite"
        Me.barRightDockSite.Size = New System.Drawing.Size(0, 487)
        Me.barRightDockSite.TabIndex = 2
        Me.barRightDockSite.TabStop = False
        '
        'barTopDockSite
        '
        Me.barTopDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barTopDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barTopDockSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.barTopDockSite.Location = New System.Drawing.Point(0, 0)
        Me.barTopDockSite.Name = "barTopDockSite"
        Me.barTopDockSite.Size = New System.Drawing.Size(691, 0)
        Me.barTopDockSite.TabIndex = 3
        Me.barTopDockSite.TabStop = False
        '
        'tabDocuments
        '
        Me.tabDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDocuments.IDEPixelBorder = True
        Me.tabDocuments.Location = New System.Drawing.Point(0, 0)
        Me.tabDocuments.Multiline = True
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.OfficeDockSides = False
        Me.tabDocuments.PositionTop = True
        Me.tabDocuments.ShowClose = True
        Me.tabDocuments.Size = New System.Drawing.Size(691, 487)
        Me.tabDocuments.Style = Crownwood.DotNetMagic.Common.VisualStyle.IDE
        Me.tabDocuments.TabIndex = 8
        Me.tabDocuments.TextTips = True
        '
        'FWorkspace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(691, 487)
        Me.Controls.Add(Me.tabDocuments)
        Me.Controls.Add(Me.barLeftDockSite)
        Me.Controls.Add(Me.barRightDockSite)
        Me.Controls.Add(Me.barTopDockSite)
        Me.Controls.Add(Me.barBottomDockSite)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "FWorkspace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TalneRix"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
