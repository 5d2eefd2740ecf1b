' These are serializable holders for per-user settings with defaults set in field initializers.
' ApplicationSettings groups the options and owns one Window for the main window's bounds and
' state and one CPrinterSettings. The properties only store and return values and never validate
' them, so range checks fall to callers. Because the classes are serializable, a stored copy
' restores the fields as they were, and any field missing from older data falls back to the
' defaults given here.
Namespace ZallaLor.TalneRix
<Serializable()> _
Public Class Window

#Region "Member variables"
    ''' <summary>
    ''' Held as a raw Integer rather than FormWindowState; 2 is the numeric value of
    ''' FormWindowState.Maximized, and the setter stores any integer, including ones outside that
    ''' enum.
    ''' </summary>
    Private _intWindowState As Integer = 2       ' Maximized
    ''' <summary>
    ''' The default bounds are an origin at (100,100) and a size of 600 by 500; no setter clamps
    ''' values, so zero, negative or off-screen values are kept as given.
    ''' </summary>
    Private _intLeft As Integer = 100
    Private _intTop As Integer = 100
    Private _intWidth As Integer = 600
    Private _intHeight As Integer = 500
#End Region

#Region "Constructors"
    ''' <summary>
    ''' This explicit public parameterless constructor lets serializers that need one, such as
    ''' XmlSerializer, create instances.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Properties"
    Public Property WindowState() As Integer
        Get
            Return _intWindowState
        End Get
        Set(ByVal Value As Integer)
            _intWindowState = Value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return _intWidth
        End Get
        Set(ByVal Value As Integer)
            _intWidth = Value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return _intHeight
        End Get
        Set(ByVal Value As Integer)
            _intHeight = Value
        End Set
    End Property

    Public Property Left() As Integer
        Get
            Return _intLeft
        End Get
        Set(ByVal Value As Integer)
            _intLeft = Value
        End Set
    End Property

    Public Property Top() As Integer
        Get
            Return _intTop
        End Get
        Set(ByVal Value As Integer)
            _intTop = Value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Both nested objects are created with each instance, so AppWindow and PrinterSettings are not
''' Nothing unless a caller assigns Nothing through their setters.
''' </summary>
<Serializable()> _
Public Class ApplicationSettings

#Region "Member variables"
    ''' <summary>
    ''' The AppWindow setter stores the reference it gets and doesn't copy it, so a caller holding
    ''' the assigned Window shares it with these settings.
    ''' </summary>
    Private _objAppWindow As New Window
    ''' <summary>
    ''' This is a free-form string that nothing here checks against a fixed set of sort names, so a
    ''' misspelt value is stored without error.
    ''' </summary>
    Private _propgridSort As String = "CategorizedAlphabetical"
    ''' <summary>
    ''' These Expanded flags have no initializer, so a new instance starts with every section flag
    ''' False.
    ''' </summary>
    Private _docMarksExpanded As Boolean
    Private _headerExpanded As Boolean
    Private _docHeaderExpanded As Boolean
    Private _pageHeaderExpanded As Boolean
    Private _footerExpanded As Boolean
    Private _pagefooterExpanded As Boolean
    ''' <summary>
    ''' The settings window defaults to 260 wide and the grid and both property grids to 300; the
    ''' setters accept any integer, including zero or negative.
    ''' </summary>
    Private _SettingsWindowWidth As Integer = 260
    Private _gridBaseWidth As Integer = 300
    Private _propertyGrid1BaseWidth As Integer = 300
    Private _propertyGrid2BaseWidth As Integer = 300
    Private _objPrinterSettings As New CPrinterSettings
    ''' <summary>
    ''' The dictionary is kept as a display-style name string, not a culture code, and it is
    ''' compared or looked up only by the code that reads it.
    ''' </summary>
    Private _strDictionary As String = "English (U.S.)"
    Private _blnStartPage As Boolean = True
    ''' <summary>
    ''' The default is 2, and the unit is whatever the code that reads it assumes; zero and negative
    ''' values pass through the setter unchanged.
    ''' </summary>
    Private _intBackupInterval As Integer = 2
    Private _strMultipleChoiceLettering As String = "Standard"
    Private _blnLargeToolbarIcons As Boolean = True
    Private _defaultInterfaceFont As String = "Arial"
    Private _defaultWorksheetFont As String = "Arial"
    ''' <summary>
    ''' This starts as an empty string rather than Nothing, so a new instance never returns Nothing
    ''' here, though the setter will still store Nothing if given it.
    ''' </summary>
    Private _testsFolder As String = String.Empty
    ''' <summary>
    ''' This has no initializer, so it is False until a caller records that the copy has happened.
    ''' </summary>
    Private _sourceFilesCopied As Boolean
#End Region

#Region "Constructors"
    Public Sub New()

    End Sub
#End Region

#Region "Properties"
    Public Property AppWindow() As Window
        Get
            Return _objAppWindow
        End Get
        Set(ByVal Value As Window)
            _objAppWindow = Value
        End Set
    End Property

    Public Property PropertyGridSort() As String
        Get
            Return _propgridSort
        End Get
        Set(ByVal Value As String)
            _propgridSort = Value
        End Set
    End Property

    Public Property DocumentMarksExpanded() As Boolean
        Get
            Return _docMarksExpanded
        End Get
        Set(ByVal Value As Boolean)
            _docMarksExpanded = Value
        End Set
    End Property

    Public Property HeaderExpanded() As Boolean
        Get
            Return _headerExpanded
        End Get
        Set(ByVal Value As Boolean)
            _headerExpanded = Value
        End Set
    End Property

    Public Property DocumentHeaderExpanded() As Boolean
        Get
            Return _docHeaderExpanded
        End Get
        Set(ByVal Value As Boolean)
            _docHeaderExpanded = Value
        End Set
    End Property

    Public Property PageHeaderExpanded() As Boolean
        Get
            Return _pageHeaderExpanded
        End Get
        Set(ByVal Value As Boolean)
            _pageHeaderExpanded = Value
        End Set
    End Property

    Public Property FooterExpanded() As Boolean
        Get
            Return _footerExpanded
        End Get
        Set(ByVal Value As Boolean)
            _footerExpanded = Value
        End Set
    End Property

    Public Property PageFooterExpanded() As Boolean
        Get
            Return _pagefooterExpanded
        End Get
        Set(ByVal Value As Boolean)
            _pagefooterExpanded = Value
        End Set
    End Property

    Public Property GridBaseWidth() As Integer
        Get
            Return _gridBaseWidth
        End Get
        Set(ByVal Value As Integer)
            _gridBaseWidth = Value
        End Set
    End Property

    Public Property PropertyGrid1BaseWidth() As Integer
        Get
            Return _propertyGrid1BaseWidth
        End Get
        Set(ByVal Value As Integer)
            _propertyGrid1BaseWidth = Value
        End Set
    End Property

    Public Property PropertyGrid2BaseWidth() As Integer
        Get
            Return _propertyGrid2BaseWidth
        End Get
        Set(ByVal Value As Integer)
            _propertyGrid2BaseWidth = Value
        End Set
    End Property

    Public Property SettingsWindowWidth() As Integer
        Get
            Return _SettingsWindowWidth
        End Get
        Set(ByVal Value As Integer)
            _SettingsWindowWidth = Value
        End Set
    End Property

    Public Property PrinterSettings() As CPrinterSettings
        Get
            Return _objPrinterSettings
        End Get
        Set(ByVal Value As CPrinterSettings)
            _objPrinterSettings = Value
        End Set
    End Property

    Public Property Dictionary() As String
        Get
            Return _strDictionary
        End Get
        Set(ByVal Value As String)
            _strDictionary = Value
        End Set
    End Property

    Public Property StartPage() As Boolean
        Get
            Return _blnStartPage
        End Get
        Set(ByVal Value As Boolean)
            _blnStartPage = Value
        End Set
    End Property

    Public Property BackupInterval() As Integer
        Get
            Return _intBackupInterval
        End Get
        Set(ByVal Value As Integer)
            _intBackupInterval = Value
        End Set
    End Property

    Public Property MultipleChoiceLettering() As String
        Get
            Return _strMultipleChoiceLettering
        End Get
        Set(ByVal Value As String)
            _strMultipleChoiceLettering = Value
        End Set
    End Property

    Public Property LargeToolbarIcons() As Boolean
        Get
            Return _blnLargeToolbarIcons
        End Get
        Set(ByVal Value As Boolean)
            _blnLargeToolbarIcons = Value
        End Set
    End Property

    Public Property DefaultInterfaceFont() As String
        Get
            Return _defaultInterfaceFont
        End Get
        Set(ByVal Value As String)
            _defaultInterfaceFont = Value
        End Set
    End Property

    Public Property DefaultWorksheetFont() As String
        Get
            Return _defaultWorksheetFont
        End Get
        Set(ByVal Value As String)
            _defaultWorksheetFont = Value
        End Set
    End Property

    Public Property TestsFolder() As String
        Get
            Return _testsFolder
        End Get
        Set(ByVal Value As String)
            _testsFolder = Value
        End Set
    End Property

    Public Property SourceFilesCopied() As Boolean
        Get
            Return _sourceFilesCopied
        End Get
        Set(ByVal Value As Boolean)
            _sourceFilesCopied = Value
        End Set
    End Property
#End Region

End Class

End Namespace
