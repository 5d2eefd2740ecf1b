' Holds the user's interface layout and preference values as plain properties, each starting from
' a field default when the object is newly constructed. The class is marked Serializable, so the
' whole object graph can be persisted and restored in one piece, including the nested window
' geometry and printer settings objects. Every property is a direct pass-through to its backing
' field with no validation, range check or change notification. Whatever a caller assigns,
' including Nothing, negative numbers or unknown names, is stored and later persisted exactly as
' given.
Option Strict On
Option Explicit On

Imports DevComponents.DotNetBar
Imports System.Drawing

Namespace Jalbebex.TalneRix
''' <summary>
''' Binary serialization writes every field, including the nested objects, so any field added here
''' must be of a serializable type or saving will fail.
''' </summary>
<Serializable()> Public Class CApplicationSettings

    Private m_strModuleName As String = "CApplicationSettings"

#Region " Private Members"

    ''' <summary>
    ''' Created eagerly so a fresh settings object already has usable window bounds; it becomes
    ''' Nothing only if a caller assigns Nothing through AppWindow.
    ''' </summary>
    Private _objAppWindow As CWindow = New CWindow
    ''' <summary>
    ''' The default text matches the name of a System.Windows.Forms.PropertySort member, but it is
    ''' stored as a free string, so nothing here ensures a stored value still names a member of that
    ''' enum.
    ''' </summary>
    Private _propgridSort As String = "CategorizedAlphabetical"
    ''' <summary>
    ''' The six expanded flags all default to False, so every section starts collapsed until a saved
    ''' value says otherwise.
    ''' </summary>
    Private _docMarksExpanded As Boolean = False
    Private _headerExpanded As Boolean = False
    Private _docHeaderExpanded As Boolean = False
    Private _pageHeaderExpanded As Boolean = False
    Private _footerExpanded As Boolean = False
    Private _pagefooterExpanded As Boolean = False
    ''' <summary>
    ''' The width defaults are bare integers with no lower bound, so zero or negative values are
    ''' kept as set.
    ''' </summary>
    Private _SettingsWindowWidth As Integer = 260
    Private _gridBaseWidth As Integer = 300
    Private _propertyGrid1BaseWidth As Integer = 300
    Private _propertyGrid2BaseWidth As Integer = 300
    ''' <summary>
    ''' Created eagerly like the window object, so PrinterSettings is non-null after construction.
    ''' </summary>
    Private _objPrinterSettings As CPrinterSettings = New CPrinterSettings
    ''' <summary>
    ''' Kept as a display name rather than a culture code; no check is made that a dictionary of
    ''' that name exists.
    ''' </summary>
    Private _strDictionary As String = "English (U.S.)"
    Private _blnStartPage As Boolean = True
    ''' <summary>
    ''' Defaults to 2; zero or negative intervals are not rejected here.
    ''' </summary>
    Private _intBackupInterval As Integer = 2
    Private _strMultipleChoiceLettering As String = "Standard"
    Private _blnLargeToolbarIcons As Boolean = True
    ''' <summary>
    ''' Font settings keep only a family name string, so the value stays serializable and is not
    ''' checked against the fonts installed on the machine.
    ''' </summary>
    Private _defaultInterfaceFont As String = "Arial"
    Private _defaultWorksheetFont As String = "Arial"

#End Region

#Region " Properties"

    ''' <summary>
    ''' Assigning replaces the whole CWindow reference instead of copying its values, so later
    ''' changes to the assigned object show through this property.
    ''' </summary>
    Public Property AppWindow() As CWindow
        Get
            Return _objAppWindow
        End Get
        Set(ByVal Value As CWindow)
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

    ''' <summary>
    ''' As with AppWindow, the setter swaps the reference and accepts Nothing.
    ''' </summary>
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

#End Region

End Class
End Namespace
