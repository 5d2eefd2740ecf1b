' Stand-in for DevComponents.DotNetBar (a commercial menu and toolbar library that no package
' registry serves). Only the members the program calls, built on Windows Forms ToolStrips: bars
' show their items as menus or toolbar buttons, clicks reach the item's Click event and the
' manager's ItemClick, shortcuts fire, and items registered in the manager are found by name and
' pass Enabled and Checked on to the items of the same name in its bars.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    Public Enum eBarImageSize
        [Default]
        Large
    End Enum

    Public Enum eDockSide
        None
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum eGrabHandleStyle
        None
        [Single]
    End Enum

    ''' <summary>
    ''' Only two styles are defined here, while DotNetBar's own enumeration also offers later looks
    ''' such as Office 2007; setting either value has no effect on drawing in this stub.
    ''' </summary>
    Public Enum eDotNetBarStyle
        OfficeXP
        Office2003
    End Enum

    ''' <summary>
    ''' Only these key combinations are defined here, whereas DotNetBar's eShortcut covers a much
    ''' wider range of function, Ctrl, Alt and Shift keys. Each value equals the matching Windows
    ''' Forms Keys value, so Bar.Form_KeyDown can cast KeyEventArgs.KeyData straight to it.
    ''' </summary>
    Public Enum eShortcut
        None = 0
        F1 = Keys.F1
        F5 = Keys.F5
        F7 = Keys.F7
        Del = Keys.Delete
        Ins = Keys.Insert
        CtrlA = Keys.Control Or Keys.A
        CtrlC = Keys.Control Or Keys.C
        CtrlD = Keys.Control Or Keys.D
        CtrlN = Keys.Control Or Keys.N
        CtrlS = Keys.Control Or Keys.S
        CtrlV = Keys.Control Or Keys.V
        CtrlX = Keys.Control Or Keys.X
        CtrlZ = Keys.Control Or Keys.Z
        CtrlShiftA = Keys.Control Or Keys.Shift Or Keys.A
        CtrlShiftD = Keys.Control Or Keys.Shift Or Keys.D
    End Enum

    Public Class ShortcutsCollection
        Inherits CollectionBase

        Public Function Add(ByVal shortcut As eShortcut) As Integer
            Return List.Add(shortcut)
        End Function

        Public Function Contains(ByVal shortcut As eShortcut) As Boolean
            Return List.Contains(shortcut)
        End Function
    End Class

    ''' <summary>The items of a bar or the sub-items of an item; each added item is shown at once.</summary>
    Public Class SubItemsCollection
        Inherits CollectionBase

        Private ReadOnly m_owner As Object

        Friend Sub New(ByVal owner As Object)
            m_owner = owner
        End Sub

        Public Function Add(ByVal item As BaseItem) As Integer
            Dim index As Integer = List.Add(item)
            item.Parent = m_owner
            If TypeOf m_owner Is Bar Then
                DirectCast(m_owner, Bar).ShowItem(item)
            Else
                DirectCast(m_owner, BaseItem).ShowSubItem(item)
            End If
            Return index
        End Function
    End Class

    ''' <summary>Items registered with the manager, found by name.</summary>
    Public Class ItemsCollection
        Inherits CollectionBase

        Private ReadOnly m_manager As DotNetBarManager

        Friend Sub New(ByVal manager As DotNetBarManager)
            m_manager = manager
        End Sub

        Public Function Add(ByVal item As BaseItem) As Integer
            item.Manager = m_manager
            Return List.Add(item)
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As BaseItem
            Get
                For Each objItem As BaseItem In List
                    If objItem.Name = name Then Return objItem
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Bars
        Inherits CollectionBase

        Private ReadOnly m_manager As DotNetBarManager

        Friend Sub New(ByVal manager As DotNetBarManager)
            m_manager = manager
        End Sub

        Public Function Add(ByVal bar As Bar) As Integer
            bar.Manager = m_manager
            Return List.Add(bar)
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Bar
            Get
                Return DirectCast(List(index), Bar)
            End Get
        End Property
    End Class

    Public Class BaseItem
        Inherits Component

        Private m_name As String = ""
        Private m_text As String = ""
        Private m_enabled As Boolean = True
        Private m_tooltip As String = ""
        Private ReadOnly m_shortcuts As New ShortcutsCollection
        Private ReadOnly m_subItems As SubItemsCollection
        ''' <summary>The ToolStrip items that show this item; one per place it is shown.</summary>
        Friend ReadOnly Views As New List(Of ToolStripItem)
        Friend Parent As Object
        Friend Manager As DotNetBarManager

        Public Event Click As EventHandler

        Public Sub New()
            m_subItems = New SubItemsCollection(Me)
        End Sub

        Public Property Name() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
                RefreshViews()
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_enabled
            End Get
            Set(ByVal value As Boolean)
                m_enabled = value
                RefreshViews()
                ForEachNamesake(Sub(objItem) objItem.Enabled = value)
            End Set
        End Property

        Public Property BeginGroup As Boolean
        Public Property Category As String = ""

        Public Property Tooltip() As String
            Get
                Return m_tooltip
            End Get
            Set(ByVal value As String)
                m_tooltip = value
                RefreshViews()
            End Set
        End Property

        Public ReadOnly Property Shortcuts() As ShortcutsCollection
            Get
                Return m_shortcuts
            End Get
        End Property

        Public ReadOnly Property SubItems() As SubItemsCollection
            Get
                Return m_subItems
            End Get
        End Property

        ''' <summary>A new item of the same kind and settings, without sub-items.</summary>
        Public Overridable Function Copy() As BaseItem
            Dim objCopy As BaseItem = DirectCast(Activator.CreateInstance(Me.GetType()), BaseItem)
            CopyTo(objCopy)
            Return objCopy
        End Function

        Protected Overridable Sub CopyTo(ByVal objCopy As BaseItem)
            objCopy.m_name = m_name
            objCopy.m_text = m_text
            objCopy.m_enabled = m_enabled
            objCopy.m_tooltip = m_tooltip
            objCopy.BeginGroup = BeginGroup
            objCopy.Category = Category
            For Each objShortcut As eShortcut In m_shortcuts
                objCopy.m_shortcuts.Add(objShortcut)
            Next
        End Sub

        ''' <summary>Raises Click, then the manager's ItemClick, with this item as sender.</summary>
        Public Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
            Dim objManager As DotNetBarManager = FindManager()
            If objManager IsNot Nothing Then objManager.OnItemClick(Me)
        End Sub

        Friend Function FindManager() As DotNetBarManager
            If Manager IsNot Nothing Then Return Manager
            If TypeOf Parent Is BaseItem Then Return DirectCast(Parent, BaseItem).FindManager()
            If TypeOf Parent Is Bar Then Return DirectCast(Parent, Bar).Manager
            Return Nothing
        End Function

        ''' <summary>True when this item and every item it hangs under are enabled.</summary>
        Friend Function IsReachable() As Boolean
            If Not m_enabled Then Return False
            If TypeOf Parent Is BaseItem Then Return DirectCast(Parent, BaseItem).IsReachable()
            Return True
        End Function

        ''' <summary>Runs an action on the items in the manager's bars that share this registered item's name.</summary>
        Protected Sub ForEachNamesake(ByVal action As Action(Of BaseItem))
            If Manager Is Nothing OrElse Parent IsNot Nothing Then Exit Sub
            For Each objBar As Bar In Manager.Bars
                For Each objItem As BaseItem In objBar.AllItems()
                    If objItem IsNot Me AndAlso objItem.Name = m_name Then action(objItem)
                Next
            Next
        End Sub

        Friend Iterator Function SelfAndDescendants() As IEnumerable(Of BaseItem)
            Yield Me
            For Each objChild As BaseItem In m_subItems
                For Each objItem As BaseItem In objChild.SelfAndDescendants()
                    Yield objItem
                Next
            Next
        End Function

        ''' <summary>Makes the ToolStrip item that shows this item in a menu or on a toolbar.</summary>
        Friend Overridable Function CreateView(ByVal inMenu As Boolean) As ToolStripItem
            Dim objView As ToolStripItem
            If inMenu Then
                objView = New ToolStripMenuItem
            ElseIf m_subItems.Count > 0 Then
                objView = New ToolStripDropDownButton
            Else
                objView = New ToolStripButton
            End If
            AddHandler objView.Click, Sub(sender As Object, e As EventArgs)
                                          If m_subItems.Count = 0 Then RaiseClick()
                                      End Sub
            Views.Add(objView)
            For Each objChild As BaseItem In m_subItems
                AddChildView(DirectCast(objView, ToolStripDropDownItem), objChild)
            Next
            UpdateView(objView)
            Return objView
        End Function

        Friend Sub ShowSubItem(ByVal objChild As BaseItem)
            For Each objView As ToolStripItem In Views
                If TypeOf objView Is ToolStripDropDownItem Then AddChildView(DirectCast(objView, ToolStripDropDownItem), objChild)
            Next
        End Sub

        Private Shared Sub AddChildView(ByVal objView As ToolStripDropDownItem, ByVal objChild As BaseItem)
            If objChild.BeginGroup AndAlso objView.DropDownItems.Count > 0 Then objView.DropDownItems.Add(New ToolStripSeparator)
            objView.DropDownItems.Add(objChild.CreateView(True))
        End Sub

        Protected Sub RefreshViews()
            For Each objView As ToolStripItem In Views
                UpdateView(objView)
            Next
        End Sub

        Friend Overridable Sub UpdateView(ByVal objView As ToolStripItem)
            objView.Enabled = m_enabled
            objView.ToolTipText = m_tooltip
            objView.Text = m_text
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Private m_imageIndex As Integer = -1
        Private m_checked As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Sub New(ByVal name As String, ByVal text As String)
            Me.Name = name
            Me.Text = text
        End Sub

        Public Property ImageIndex() As Integer
            Get
                Return m_imageIndex
            End Get
            Set(ByVal value As Integer)
                m_imageIndex = value
                RefreshViews()
            End Set
        End Property

        Public Property Checked() As Boolean
            Get
                Return m_checked
            End Get
            Set(ByVal value As Boolean)
                m_checked = value
                RefreshViews()
                ForEachNamesake(Sub(objItem) CType(objItem, ButtonItem).Checked = value)
            End Set
        End Property

        Protected Overrides Sub CopyTo(ByVal objCopy As BaseItem)
            MyBase.CopyTo(objCopy)
            CType(objCopy, ButtonItem).m_imageIndex = m_imageIndex
            CType(objCopy, ButtonItem).m_checked = m_checked
        End Sub

        Friend Overrides Sub UpdateView(ByVal objView As ToolStripItem)
            MyBase.UpdateView(objView)
            If TypeOf objView Is ToolStripMenuItem Then DirectCast(objView, ToolStripMenuItem).Checked = m_checked
            If TypeOf objView Is ToolStripButton Then DirectCast(objView, ToolStripButton).Checked = m_checked
            Dim objImages As ImageList = Nothing
            If objView.Owner IsNot Nothing Then objImages = objView.Owner.ImageList
            If objImages Is Nothing AndAlso TypeOf objView.OwnerItem Is ToolStripItem AndAlso objView.OwnerItem.Owner IsNot Nothing Then objImages = objView.OwnerItem.Owner.ImageList
            If objImages IsNot Nothing AndAlso m_imageIndex >= 0 AndAlso m_imageIndex < objImages.Images.Count Then
                objView.Image = objImages.Images(m_imageIndex)
            Else
                objView.Image = Nothing
            End If
            ' A toolbar button without text shows its tooltip beside its picture, so it can be told apart.
            If objView.Text = "" AndAlso Not TypeOf objView Is ToolStripMenuItem Then objView.Text = Tooltip
            Dim strKeys As String = ""
            For Each objShortcut As eShortcut In Shortcuts
                strKeys = New KeysConverter().ConvertToString(CType(objShortcut, Keys))
            Next
            If TypeOf objView Is ToolStripMenuItem Then DirectCast(objView, ToolStripMenuItem).ShortcutKeyDisplayString = strKeys
        End Sub
    End Class

    ''' <summary>An item with no action; with BeginGroup it is a separator.</summary>
    Public Class LabelItem
        Inherits BaseItem

        Friend Overrides Function CreateView(ByVal inMenu As Boolean) As ToolStripItem
            Dim objView As New ToolStripLabel
            Views.Add(objView)
            UpdateView(objView)
            Return objView
        End Function
    End Class

    Public Class ComboBoxEx
        Inherits ComboBox
    End Class

    ''' <summary>A drop-down list on a toolbar; choosing an entry raises Click.</summary>
    Public Class ComboBoxItem
        Inherits BaseItem

        Private ReadOnly m_combo As New ComboBoxEx

        Public Sub New()
            m_combo.DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler m_combo.SelectionChangeCommitted, Sub(sender As Object, e As EventArgs) RaiseClick()
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property ComboWidth() As Integer
            Get
                Return m_combo.Width
            End Get
            Set(ByVal value As Integer)
                m_combo.Width = value
            End Set
        End Property

        Public ReadOnly Property ComboBoxEx() As ComboBoxEx
            Get
                Return m_combo
            End Get
        End Property

        Public ReadOnly Property Items() As ComboBox.ObjectCollection
            Get
                Return m_combo.Items
            End Get
        End Property

        Public Property SelectedIndex() As Integer
            Get
                Return m_combo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                m_combo.SelectedIndex = value
            End Set
        End Property

        Friend Overrides Function CreateView(ByVal inMenu As Boolean) As ToolStripItem
            Dim objView As New ToolStripControlHost(m_combo)
            ' Mono's finalizer of a host disposes the hosted combo off the UI thread, which ends the
            ' process at exit; the host is disposed with its toolbar instead.
            GC.SuppressFinalize(objView)
            Views.Add(objView)
            objView.ToolTipText = Tooltip
            Return objView
        End Function
    End Class

    ''' <summary>A menu bar or toolbar: a ToolStrip (a MenuStrip for the menu bar) showing its items.</summary>
    Public Class Bar
        Inherits Control

        Private m_strip As ToolStrip
        Private ReadOnly m_items As SubItemsCollection
        Private m_imageSize As eBarImageSize = eBarImageSize.Default
        Private m_images As ImageList
        Private m_imagesLarge As ImageList
        Private m_dockSide As eDockSide = eDockSide.None
        Private m_hookedForm As Form
        Friend Manager As DotNetBarManager

        Public Sub New()
            m_items = New SubItemsCollection(Me)
            SetStrip(New ToolStrip)
        End Sub

        Public Sub New(ByVal text As String)
            Me.New()
            Me.Text = text
        End Sub

        Private Sub SetStrip(ByVal objStrip As ToolStrip)
            If m_strip IsNot Nothing Then
                Controls.Remove(m_strip)
                m_strip.Dispose()
            End If
            m_strip = objStrip
            m_strip.Dock = DockStyle.Fill
            m_strip.GripStyle = ToolStripGripStyle.Hidden
            m_strip.CanOverflow = True
            Controls.Add(m_strip)
            ApplyImages()
            Height = m_strip.PreferredSize.Height
        End Sub

        Public ReadOnly Property Items() As SubItemsCollection
            Get
                Return m_items
            End Get
        End Property

        Public Property MenuBar() As Boolean
            Get
                Return TypeOf m_strip Is MenuStrip
            End Get
            Set(ByVal value As Boolean)
                If value <> MenuBar Then SetStrip(If(value, New MenuStrip, New ToolStrip))
            End Set
        End Property

        Public Property ImageSize() As eBarImageSize
            Get
                Return m_imageSize
            End Get
            Set(ByVal value As eBarImageSize)
                m_imageSize = value
                ApplyImages()
            End Set
        End Property

        Public Property Images() As ImageList
            Get
                Return m_images
            End Get
            Set(ByVal value As ImageList)
                m_images = value
                ApplyImages()
            End Set
        End Property

        Public Property ImagesLarge() As ImageList
            Get
                Return m_imagesLarge
            End Get
            Set(ByVal value As ImageList)
                m_imagesLarge = value
                ApplyImages()
            End Set
        End Property

        ''' <summary>Picks the small or large image list (the bar's own, else the manager's) and redraws the items.</summary>
        Friend Sub ApplyImages()
            If m_strip Is Nothing Then Exit Sub
            Dim objSmall As ImageList = m_images
            Dim objLarge As ImageList = m_imagesLarge
            If Manager IsNot Nothing Then
                If objSmall Is Nothing Then objSmall = Manager.Images
                If objLarge Is Nothing Then objLarge = Manager.ImagesLarge
            End If
            If m_imageSize = eBarImageSize.Large Then
                m_strip.ImageScalingSize = New Size(32, 32)
                m_strip.ImageList = If(objLarge, objSmall)
            Else
                m_strip.ImageScalingSize = New Size(16, 16)
                m_strip.ImageList = objSmall
            End If
            For Each objItem As BaseItem In AllItems()
                For Each objView As ToolStripItem In objItem.Views
                    objItem.UpdateView(objView)
                Next
            Next
            RecalcSize()
        End Sub

        Public Property DockSide() As eDockSide
            Get
                Return m_dockSide
            End Get
            Set(ByVal value As eDockSide)
                m_dockSide = value
                If Manager IsNot Nothing Then Manager.DockBar(Me)
            End Set
        End Property

        ''' <summary>
        ''' These bar settings are only stored and nothing in the stub reads them, so customizing,
        ''' undocking, hiding, grab handles, padding, stretching, wrapping and style leave the bar
        ''' unchanged, unlike DotNetBar, where they shape how the bar is drawn and what the user may
        ''' do with it.
        ''' </summary>
        Public Property BackgroundImageAlpha As Byte = 255
        Public Property CanCustomize As Boolean
        Public Property CanDockBottom As Boolean = True
        Public Property CanDockLeft As Boolean = True
        Public Property CanDockRight As Boolean = True
        Public Property CanHide As Boolean = True
        Public Property CanUndock As Boolean = True
        Public Property DisplayMoreItemsOnMenu As Boolean
        Public Property DockLine As Integer
        Public Property GrabHandleStyle As eGrabHandleStyle
        Public Property PaddingBottom As Integer
        Public Property PaddingTop As Integer
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle
        Public Property WrapItemsDock As Boolean
        Public Property WrapItemsFloat As Boolean

        Public Sub RecalcSize()
            If m_strip Is Nothing Then Exit Sub
            ' Mono lays out a strip's items again only when asked, so new images and texts land in place.
            m_strip.PerformLayout()
            ' Mono keeps a strip's preferred height at its default whatever its items' images need.
            Dim intHeight As Integer = m_strip.PreferredSize.Height
            For Each objView As ToolStripItem In m_strip.Items
                intHeight = Math.Max(intHeight, objView.GetPreferredSize(Size.Empty).Height + objView.Margin.Vertical + m_strip.Padding.Vertical)
            Next
            If Dock <> DockStyle.Fill Then Height = intHeight
            If Manager IsNot Nothing Then Manager.RecalcLayout()
        End Sub

        Friend Sub ShowItem(ByVal objItem As BaseItem)
            If objItem.BeginGroup AndAlso m_strip.Items.Count > 0 AndAlso Not TypeOf objItem Is LabelItem Then m_strip.Items.Add(New ToolStripSeparator)
            If TypeOf objItem Is LabelItem AndAlso objItem.BeginGroup Then
                m_strip.Items.Add(New ToolStripSeparator)
            Else
                Dim objView As ToolStripItem = objItem.CreateView(MenuBar)
                m_strip.Items.Add(objView)
                objItem.UpdateView(objView)
            End If
            RecalcSize()
        End Sub

        Friend Iterator Function AllItems() As IEnumerable(Of BaseItem)
            For Each objItem As BaseItem In m_items
                For Each objDescendant As BaseItem In objItem.SelfAndDescendants()
                    Yield objDescendant
                Next
            Next
        End Function

        ''' <summary>Watches the keys of the form the bar sits on, to fire item shortcuts.</summary>
        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            HookForm()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            HookForm()
        End Sub

        Private Sub HookForm()
            Dim objForm As Form = FindForm()
            If objForm Is m_hookedForm Then Exit Sub
            If m_hookedForm IsNot Nothing Then RemoveHandler m_hookedForm.KeyDown, AddressOf Form_KeyDown
            m_hookedForm = objForm
            If objForm IsNot Nothing Then
                objForm.KeyPreview = True
                AddHandler objForm.KeyDown, AddressOf Form_KeyDown
            End If
        End Sub

        Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.Handled OrElse Not Visible Then Exit Sub
            Dim objShortcut As eShortcut = CType(e.KeyData, eShortcut)
            ' Shortcuts the manager hands on are left to a focused text field.
            Dim objManager As DotNetBarManager = DotNetBarManager.OfForm(m_hookedForm)
            If objManager IsNot Nothing AndAlso objManager.AutoDispatchShortcuts.Contains(objShortcut) AndAlso IsTextFocused(m_hookedForm.ActiveControl) Then Exit Sub
            For Each objItem As BaseItem In AllItems()
                If objItem.Shortcuts.Contains(objShortcut) AndAlso objItem.IsReachable() Then
                    e.Handled = True
                    e.SuppressKeyPress = True
                    objItem.RaiseClick()
                    Exit Sub
                End If
            Next
        End Sub

        Private Shared Function IsTextFocused(ByVal objControl As Control) As Boolean
            Do While TypeOf objControl Is ContainerControl AndAlso DirectCast(objControl, ContainerControl).ActiveControl IsNot Nothing
                objControl = DirectCast(objControl, ContainerControl).ActiveControl
            Loop
            Return TypeOf objControl Is TextBoxBase OrElse TypeOf objControl Is ComboBox
        End Function
    End Class

    ''' <summary>A strip along one edge of the form that stacks the bars docked there.</summary>
    Public Class DockSite
        Inherits Control

        ''' <summary>
        ''' Stored but never used when drawing the dock site in this stub.
        ''' </summary>
        Public Property BackgroundImageAlpha As Byte = 255

        Public Sub RecalcLayout()
            Dim intSize As Integer = 0
            For Each objControl As Control In Controls
                intSize += If(Dock = DockStyle.Left OrElse Dock = DockStyle.Right, objControl.Width, objControl.Height)
            Next
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then Width = intSize Else Height = intSize
        End Sub
    End Class

    Public Class DotNetBarManager
        Inherits Component

        Private Shared ReadOnly s_managers As New Dictionary(Of Form, DotNetBarManager)
        Private ReadOnly m_bars As Bars
        Private ReadOnly m_items As ItemsCollection
        Private ReadOnly m_autoDispatch As New ShortcutsCollection
        Private m_parentForm As Form
        Private m_images As ImageList
        Private m_imagesLarge As ImageList

        Public Event ItemClick As EventHandler

        Public Sub New()
            m_bars = New Bars(Me)
            m_items = New ItemsCollection(Me)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Friend Shared Function OfForm(ByVal objForm As Form) As DotNetBarManager
            Dim objManager As DotNetBarManager = Nothing
            If objForm IsNot Nothing Then s_managers.TryGetValue(objForm, objManager)
            Return objManager
        End Function

        Public ReadOnly Property Bars() As Bars
            Get
                Return m_bars
            End Get
        End Property

        Public ReadOnly Property Items() As ItemsCollection
            Get
                Return m_items
            End Get
        End Property

        Public ReadOnly Property AutoDispatchShortcuts() As ShortcutsCollection
            Get
                Return m_autoDispatch
            End Get
        End Property

        Public Property ParentForm() As Form
            Get
                Return m_parentForm
            End Get
            Set(ByVal value As Form)
                m_parentForm = value
                If value IsNot Nothing Then s_managers(value) = Me
            End Set
        End Property

        Public Property Images() As ImageList
            Get
                Return m_images
            End Get
            Set(ByVal value As ImageList)
                m_images = value
                For Each objBar As Bar In m_bars
                    objBar.ApplyImages()
                Next
            End Set
        End Property

        Public Property ImagesLarge() As ImageList
            Get
                Return m_imagesLarge
            End Get
            Set(ByVal value As ImageList)
                m_imagesLarge = value
                For Each objBar As Bar In m_bars
                    objBar.ApplyImages()
                Next
            End Set
        End Property

        Public Property TopDockSite As DockSite
        Public Property BottomDockSite As DockSite
        Public Property LeftDockSite As DockSite
        Public Property RightDockSite As DockSite
        ''' <summary>
        ''' This setting is stored but loads nothing in this stub, whereas DotNetBar's manager uses
        ''' a definition name to load a saved bar layout.
        ''' </summary>
        Public Property DefinitionName As String = ""
        ''' <summary>
        ''' Style, ShowResetButton, AllowUserBarCustomize, AlwaysShowFullMenus and
        ''' ShowShortcutKeysInToolTips are only stored here. In DotNetBar they change the look,
        ''' offer user customizing, govern personalized menus and add shortcut keys to tooltips.
        ''' </summary>
        Public Property Style As eDotNetBarStyle
        Public Property ShowResetButton As Boolean
        Public Property AllowUserBarCustomize As Boolean
        Public Property AlwaysShowFullMenus As Boolean
        Public Property ShowShortcutKeysInToolTips As Boolean

        Friend Sub OnItemClick(ByVal objItem As BaseItem)
            RaiseEvent ItemClick(objItem, EventArgs.Empty)
        End Sub

        ''' <summary>Puts a bar into the dock site of its side, below the bars already there.</summary>
        Friend Sub DockBar(ByVal objBar As Bar)
            Dim objSite As DockSite = Nothing
            Select Case objBar.DockSide
                Case eDockSide.Top : objSite = TopDockSite
                Case eDockSide.Bottom : objSite = BottomDockSite
                Case eDockSide.Left : objSite = LeftDockSite
                Case eDockSide.Right : objSite = RightDockSite
            End Select
            If objSite Is Nothing Then Exit Sub
            objBar.Dock = If(objSite.Dock = DockStyle.Left OrElse objSite.Dock = DockStyle.Right, DockStyle.Left, DockStyle.Top)
            objSite.Controls.Add(objBar)
            objBar.BringToFront()
            objBar.ApplyImages()
        End Sub

        Friend Sub RecalcLayout()
            For Each objSite As DockSite In {TopDockSite, BottomDockSite, LeftDockSite, RightDockSite}
                If objSite IsNot Nothing Then objSite.RecalcLayout()
            Next
        End Sub
    End Class

    ''' <summary>A small pop-up window shown beside a control.</summary>
    Public Class Balloon
        Inherits Form

        ''' <summary>
        ''' BackColor2 is never read in this stub, so the balloon has a flat BackColor fill, whereas
        ''' DotNetBar's Balloon blends from BackColor to BackColor2.
        ''' </summary>
        Public Property BackColor2 As Color
        Public Property BorderColor As Color

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
        End Sub

        ''' <summary>
        ''' The stub places the window's top-left corner at the bottom-left of the reference control
        ''' and draws a plain rectangle. DotNetBar's Balloon instead draws a rounded shape with a
        ''' tip pointing at the control.
        ''' </summary>
        Public Overloads Sub Show(ByVal referenceControl As Control, ByVal balloonFocus As Boolean)
            Location = referenceControl.PointToScreen(New Point(0, referenceControl.Height))
            MyBase.Show()
            If balloonFocus Then Activate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using objPen As New Pen(BorderColor)
                e.Graphics.DrawRectangle(objPen, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            End Using
        End Sub
    End Class

End Namespace
