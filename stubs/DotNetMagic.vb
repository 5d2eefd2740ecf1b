' Stand-in for Crownwood.DotNetMagic (a commercial tab-control library that no package registry
' serves). Only the members the program calls, on Windows Forms: a tab strip drawn across the top
' with each page's Title and a close button, one page shown at a time, and the selection events
' with (sender, oldPage, newPage).
Imports System.Drawing
Imports System.Windows.Forms

Namespace Crownwood.DotNetMagic.Common

    Public Enum VisualStyle
        IDE
        Plain
    End Enum

End Namespace

Namespace Crownwood.DotNetMagic.Controls

    Public Enum VisualAppearance
        MultiDocument
        MultiForm
        MultiBox
    End Enum

    Public Delegate Sub SelectTabHandler(ByVal sender As TabControl, ByVal oldPage As TabPage, ByVal newPage As TabPage)

    Public Class TabPage
        Inherits Panel

        Private m_title As String = ""
        Friend Owner As TabControl

        Public Property Title() As String
            Get
                Return m_title
            End Get
            Set(ByVal value As String)
                m_title = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        ''' <summary>Setting it True selects the page in its tab control.</summary>
        Public Property Selected() As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedTab = Me
            End Set
        End Property

        Public Property ToolTip As String = ""
        Public Property InactiveBackColor As Color
        Public Property InactiveTextBackColor As Color
        Public Property InactiveTextColor As Color
        Public Property SelectBackColor As Color
        Public Property SelectTextBackColor As Color
        Public Property SelectTextColor As Color
    End Class

    Public Class TabPageCollection
        Inherits CollectionBase

        Private ReadOnly m_owner As TabControl

        Friend Sub New(ByVal owner As TabControl)
            m_owner = owner
        End Sub

        Public Function Add(ByVal page As TabPage) As TabPage
            List.Add(page)
            Return page
        End Function

        Public Sub AddRange(ByVal pages As TabPage())
            For Each objPage As TabPage In pages
                Add(objPage)
            Next
        End Sub

        Public Sub Remove(ByVal page As TabPage)
            List.Remove(page)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As TabPage
            Get
                Return DirectCast(List(index), TabPage)
            End Get
        End Property

        Public Function IndexOf(ByVal page As TabPage) As Integer
            Return List.IndexOf(page)
        End Function

        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
            m_owner.PageAdded(DirectCast(value, TabPage))
        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            m_owner.PageRemoved(DirectCast(value, TabPage), index)
        End Sub

        Protected Overrides Sub OnClearComplete()
            m_owner.PageRemoved(Nothing, 0)
        End Sub
    End Class

    Public Class TabControl
        Inherits Control

        Private Const HeaderHeight As Integer = 24
        Private ReadOnly m_pages As TabPageCollection
        Private m_selected As TabPage
        Private ReadOnly m_tabBounds As New List(Of Rectangle)

        Public Event SelectionChanging As SelectTabHandler
        Public Event SelectionChanged As SelectTabHandler
        Public Event ClosePressed As EventHandler

        Public Sub New()
            m_pages = New TabPageCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        ''' <summary>Pages fill the area below the tab strip.</summary>
        Public Overrides ReadOnly Property DisplayRectangle() As Rectangle
            Get
                Return New Rectangle(0, HeaderHeight, Width, Math.Max(0, Height - HeaderHeight))
            End Get
        End Property

        Public ReadOnly Property TabPages() As TabPageCollection
            Get
                Return m_pages
            End Get
        End Property

        Public Property SelectedTab() As TabPage
            Get
                Return m_selected
            End Get
            Set(ByVal value As TabPage)
                If value Is m_selected Then Exit Property
                SelectPage(value)
            End Set
        End Property

        Public Property SelectedIndex() As Integer
            Get
                If m_selected Is Nothing Then Return -1
                Return m_pages.IndexOf(m_selected)
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < m_pages.Count Then SelectedTab = m_pages(value)
            End Set
        End Property

        Public Property AllowDragReorder As Boolean
        Public Property Appearance As VisualAppearance
        Public Property HotTextColor As Color
        Public Property IDEPixelBorder As Boolean
        Public Property Multiline As Boolean
        Public Property OfficeDockSides As Boolean
        Public Property OfficeExtraTabInset As Integer
        Public Property OfficeHeaderBorder As Boolean
        Public Property OfficePixelBorder As Boolean
        Public Property PositionTop As Boolean = True
        Public Property ShowClose As Boolean
        Public Property Style As Crownwood.DotNetMagic.Common.VisualStyle
        Public Property TextInactiveColor As Color
        Public Property TextTips As Boolean

        Private Sub SelectPage(ByVal objPage As TabPage)
            Dim objOld As TabPage = m_selected
            If objOld IsNot Nothing AndAlso m_pages.IndexOf(objOld) < 0 Then objOld = Nothing
            ' Changing tells that a page is being left, so the first selection raises only Changed.
            If objOld IsNot Nothing Then RaiseEvent SelectionChanging(Me, objOld, objPage)
            m_selected = objPage
            For Each objOther As TabPage In m_pages
                objOther.Visible = objOther Is objPage
            Next
            If objPage IsNot Nothing Then objPage.BringToFront()
            Invalidate()
            RaiseEvent SelectionChanged(Me, objOld, objPage)
        End Sub

        Friend Sub PageAdded(ByVal objPage As TabPage)
            objPage.Owner = Me
            objPage.Dock = DockStyle.Fill
            objPage.Visible = False
            Controls.Add(objPage)
            ' The first page added to an empty control becomes the selected one.
            If m_selected Is Nothing Then SelectPage(objPage)
            Invalidate()
        End Sub

        ''' <summary>A removed selected page hands the selection to its neighbour, or to nothing.</summary>
        Friend Sub PageRemoved(ByVal objPage As TabPage, ByVal intIndex As Integer)
            If objPage IsNot Nothing Then
                objPage.Owner = Nothing
                Controls.Remove(objPage)
            End If
            If m_selected IsNot Nothing AndAlso m_pages.IndexOf(m_selected) < 0 Then
                SelectPage(If(m_pages.Count = 0, Nothing, m_pages(Math.Min(intIndex, m_pages.Count - 1))))
            End If
            Invalidate()
        End Sub

        Private ReadOnly Property CloseBox() As Rectangle
            Get
                Return New Rectangle(Width - HeaderHeight, 2, HeaderHeight - 6, HeaderHeight - 6)
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.FillRectangle(SystemBrushes.Control, 0, 0, Width, HeaderHeight)
            m_tabBounds.Clear()
            Dim intLeft As Integer = 2
            For Each objPage As TabPage In m_pages
                Dim intWidth As Integer = CInt(g.MeasureString(objPage.Title, Font).Width) + 16
                Dim rect As New Rectangle(intLeft, 2, intWidth, HeaderHeight - 2)
                m_tabBounds.Add(rect)
                If objPage Is m_selected Then g.FillRectangle(SystemBrushes.Window, rect)
                g.DrawRectangle(SystemPens.ControlDark, rect)
                TextRenderer.DrawText(g, objPage.Title, Font, rect, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                intLeft += intWidth + 1
            Next
            g.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, Width, HeaderHeight - 1)
            If ShowClose Then
                Dim rectClose As Rectangle = CloseBox
                g.DrawRectangle(SystemPens.ControlDark, rectClose)
                g.DrawLine(SystemPens.ControlText, rectClose.Left + 4, rectClose.Top + 4, rectClose.Right - 4, rectClose.Bottom - 4)
                g.DrawLine(SystemPens.ControlText, rectClose.Left + 4, rectClose.Bottom - 4, rectClose.Right - 4, rectClose.Top + 4)
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If ShowClose AndAlso CloseBox.Contains(e.Location) Then
                RaiseEvent ClosePressed(Me, EventArgs.Empty)
                Exit Sub
            End If
            For intIndex As Integer = 0 To m_tabBounds.Count - 1
                If m_tabBounds(intIndex).Contains(e.Location) AndAlso intIndex < m_pages.Count Then
                    SelectedTab = m_pages(intIndex)
                    Exit For
                End If
            Next
        End Sub
    End Class

End Namespace
