Namespace ZallaLor.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    Public TestFilePath As String = String.Empty
    Public BackupFilePath As String = String.Empty
    Public Document As Document = New Document()
    Public AnswerSheet As AnswerSheet = New AnswerSheet()
    Public DataItems As CDataItemCollection = New CDataItemCollection()
    Private m_blnTestLoading As Boolean = True
    Private m_blnBlockEvents As Boolean = True
    Private m_currentView As String = "Design View"
    Private _intIndex As Integer
    Private _strKey As String = String.Empty

    Friend WithEvents ToolStripButtonDocumentPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentAnswerKey As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentFirstPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentPreviousPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentNextPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentLastPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDocumentZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDocumentZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripAnswerView As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonAnswerSheetPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAnswerSheetPageSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAnswerSheetAnswerKey As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAnswerSheetFirstPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAnswerSheetPreviousPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAnswerSheetNextPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAnswerSheetLastPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAnswerSheetZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonAnswerSheetZoomIn As System.Windows.Forms.ToolStripButton

    Public Property Index() As Integer
        Get
            Return _intIndex
        End Get
        Set(ByVal value As Integer)
            _intIndex = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return _strKey
        End Get
        Set(ByVal value As String)
            _strKey = value
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        PropertyGrid.Font = Utilities.GetDefaultInterfaceFont(8.25F)
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabPageDesign As Crownwood.DotNetMagic.Controls.TabPage
    Friend WithEvents TabPageDocument As Crownwood.DotNetMagic.Controls.TabPage
    Friend WithEvents TabControl As Crownwood.DotNetMagic.Controls.TabControl
    Friend WithEvents PanelPrintView As System.Windows.Forms.Panel
    Friend WithEvents picPrintView As System.Windows.Forms.PictureBox
    Friend WithEvents TabPageAnswerSheet As Crownwood.DotNetMagic.Controls.TabPage
    Friend WithEvents pnlAnswerSheet As System.Windows.Forms.Panel
    Friend WithEvents picAnswerSheet As System.Windows.Forms.PictureBox
    Friend WithEvents pnlDesignViewDarkLine As System.Windows.Forms.Panel
    Friend WithEvents PanelGridBase As System.Windows.Forms.Panel
    Friend WithEvents SplitterDesignView As System.Windows.Forms.Splitter
    Friend WithEvents PanelDesignItemBase As System.Windows.Forms.Panel
    Friend WithEvents ListViewDesignTestItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PanelDesignSplitterBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlDesignViewLightLine As System.Windows.Forms.Panel
    Friend WithEvents pnlPropertyGrid2 As System.Windows.Forms.Panel
    Friend WithEvents pnlPropertyGrid1 As System.Windows.Forms.Panel
    Friend WithEvents PropertyGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents SplitterDocumentView As System.Windows.Forms.Splitter
    Friend WithEvents SplitterAnswerSheetView As System.Windows.Forms.Splitter
    Friend WithEvents ContextMenuDesign As System.Windows.Forms.ContextMenu
    Friend WithEvents pnlVerticalLightLine As System.Windows.Forms.Panel
    Friend WithEvents pnlVerticalLightLine2 As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderDocument As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderAnsSht As System.Windows.Forms.Panel
    Friend WithEvents LabelDocumentHeader As System.Windows.Forms.Label
    Friend WithEvents LabelAnswerSheetHeader As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlBarDocumentView As System.Windows.Forms.Panel
    Friend WithEvents pnlDocViewLightLine As System.Windows.Forms.Panel

#End Region
End Class
End Namespace
