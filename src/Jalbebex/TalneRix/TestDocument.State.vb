' Holds the state of a test-editing UserControl: file paths, the document, answer sheet and data
' items, change and blocking flags, item and question counters, and the current view and initial
' item type. The constructor builds the designer components and then sets the property grid font.
' Dispose releases the designer components before the base cleanup. Index and Key are plain stored
' values.
Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    Public TestFilePath As String = String.Empty
    Public BackupFilePath As String = String.Empty
    ''' <summary>
    ''' Each new control starts with its own empty document, answer sheet and data item collection.
    ''' </summary>
    Public Document As CDocument = New CDocument()
    Public AnswerSheet As CAnswerSheet = New CAnswerSheet()
    Public DataItems As CDataItemCollection = New CDataItemCollection()
    Private m_blnDocumentIsChanged As Boolean = False
    Private m_blnAnswerSheetIsChanged As Boolean = False
    Private m_blnTestIsChanged As Boolean = False
    ''' <summary>
    ''' Loading and event blocking both start True, while every change flag starts False.
    ''' </summary>
    Private m_blnTestLoading As Boolean = True
    Private m_blnToolbarsSetup As Boolean = False
    Private m_intCurrentItem As Int32 = 0
    Private m_intItemNumber As Int32 = 0
    Private m_intQuestionNumber As Int32 = 0
    Private m_blnBlockEvents As Boolean = True
    Private m_blnBlockShowItem As Boolean = False
    Private m_blnBlockListViewItemCheck As Boolean = False
    Private m_blnCtrlDown As Boolean = False
    Private m_strCurrentView As String = "Design View"
    Private m_strInitialType As String = "Multiple Choice"
    Private _intIndex As Int32 = 0
    Private _strKey As String = String.Empty

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the 8.25-point font replaces whatever font the
        ' designer set.
        PropertyGrid1.Font = GetDefaultInterfaceFont(8.25)
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, and MyBase.Dispose runs in both
        ' cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region


    Private WithEvents btnAnswerSheet2 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAnswerSheet4 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAnswerSheet5 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAnswerSheet6 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAnswerSheet7 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAnswerSheet8 As DevComponents.DotNetBar.ButtonItem
	Private WithEvents btnAnswerSheet9 As DevComponents.DotNetBar.ButtonItem

	''' <summary>
	''' Index and Key store whatever is assigned, with no checks, and default to 0 and an empty
	''' string.
	''' </summary>
	Public Property Index() As Int32
		Get
			Return _intIndex
		End Get
		Set(ByVal Value As Int32)
			_intIndex = Value
		End Set
	End Property
	Public Property Key() As String
		Get
			Return _strKey
		End Get
		Set(ByVal Value As String)
			_strKey = Value
		End Set
	End Property

End Class
End Namespace
