' Collects the page-level answer-sheet settings: text and key colors, column count, spacing,
' numbering style, section titles and divider lines. It also holds the nested header and footer
' objects and a set of printer and page measurements. Properties shown in the grid are strings
' whose allowed choices come from TypeConverter and Editor attributes; their setters call
' FireAnswerSheetChanged after storing, and the font and color setters first require IsValidFont
' or IsValidColor. The printer and page members are hidden from the grid with Browsable(False) and
' are plain stores that announce nothing. Only the column line color keeps a derived Color
' alongside its string.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing


Imports PropertyGridUtils

Namespace Jalbebex.TalneRix
<TypeConverter(GetType(PropertiesDeluxeTypeConverter))> _
Public Class CAnsShtProperties
    Inherits CPropertiesBase
#Region "Private members"

    Dim m_strModuleName As String = "CAnsShtProperties"

    Private _textfont As String = GetDefaultWorksheetFontString(12)
    Private _textColor As String = "Black"
    ''' <summary>
    ''' The key color defaults to Red, while the text color defaults to Black.
    ''' </summary>
    Private _keyColor As String = "Red"
    Private _elementNumbering As String = "Upper Case"
    ''' <summary>
    ''' The default "3" is one of the four values AnswerSheetColumnsConverter offers.
    ''' </summary>
    Private _columns As String = "3"
    Private _columnLineColor As String = "Black"
    Private _myColumnLineColor As Color = Color.Black
    ''' <summary>
    ''' Element spacing defaults to "2" and item spacing to "10", and their grid choices come from
    ''' ElementSpacingConverter and ItemSpacingConverter.
    ''' </summary>
    Private _elementspacing As String = "2"
    Private _itemspacing As String = "10"

    ''' <summary>
    ''' Section titles default to a larger size argument (14) than body text (12).
    ''' </summary>
    Private _sectionTitleFont As String = GetDefaultWorksheetFontString(14)
    Private _sectionTitleColor As String = "Black"

    Private _dividerWidth As String = "3"
    Private _dividerColor As String = "Black"

    Private _printerName As String = String.Empty
    Private _paperSource As String = String.Empty
    Private _paperName As String = "Letter"
    ''' <summary>
    ''' The paper and bounds sizes start equal, and Landscape starts False with width below height.
    ''' No member of this class keeps them in step, so callers must set each one.
    ''' </summary>
    Private _paperWidth As Integer = 850
    Private _paperHeight As Integer = 1100
    Private _landscape As Boolean = False
    Private _boundsWidth As Integer = 850
    Private _boundsHeight As Integer = 1100
    ''' <summary>
    ''' All four margins start at 100, and their setters accept any integer, including negative
    ''' values.
    ''' </summary>
    Private _marginsLeft As Integer = 100
    Private _marginsRight As Integer = 100
    Private _marginsTop As Integer = 100
    Private _marginsBottom As Integer = 100

    ''' <summary>
    ''' The header and footer are created along with this object, so both are non-null until a
    ''' caller assigns Nothing through their setters.
    ''' </summary>
    Private _header As CAnsShtHeaderProperties = New CAnsShtHeaderProperties
    Private _footer As CAnsShtFooterProperties = New CAnsShtFooterProperties

#End Region


    <CategoryAttribute("Test Items"), _
        PropertyGridUtils.DisplayName("Text Font"), _
        PropertyOrder(0), _
    Description("The font used to display the text. Press the ellipsis button to display the font selection dialog box."), _
    System.ComponentModel.Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    Public Property TextFont() As String
        Get
            Return _textfont
        End Get
        Set(ByVal value As String)
            ' Unlike the header and footer font setters, this keeps only the string; no Font
            ' object is cached here.
            If IsValidFont(value) Then
                _textfont = value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Among the color properties here, TextColor, KeyColor, ColumnLineColor and SectionTitleColor
    ''' are Overridable; DividerColor and the font properties are not.
    ''' </summary>
    <CategoryAttribute("Test Items"), _
        PropertyGridUtils.DisplayName("Text Color"), _
        PropertyOrder(1), _
    Description("The color used to display the text."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property TextColor() As String
        Get
            Return _textColor
        End Get
        Set(ByVal value As String)
            ' Rejected colors are ignored with no notification, and accepted ones are stored as
            ' strings only.
            If IsValidColor(value) Then
                _textColor = value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <CategoryAttribute("Test Items"), _
        PropertyGridUtils.DisplayName("Key Color"), _
        PropertyOrder(2), _
    Description("The color used to display the answers on the answer key."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property KeyColor() As String
        Get
            Return _keyColor
        End Get
        Set(ByVal value As String)
            If IsValidColor(value) Then
                _keyColor = value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <CategoryAttribute("Test Items"), _
         PropertyGridUtils.DisplayName("Columns"), _
         PropertyOrder(3), _
    Description("Determines the number of columns on the page."), _
        TypeConverter(GetType(AnswerSheetColumnsConverter))> _
    Public Property Columns() As String
        Get
            Return _columns
        End Get
        Set(ByVal value As String)
            ' Nothing here checks the value against the converter's 1-to-4 list, so code that
            ' assigns Columns directly can store any string, such as "0" or "", and the change is
            ' still announced.
            _columns = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <CategoryAttribute("Test Items"), _
        PropertyGridUtils.DisplayName("Column Line Color"), _
        PropertyOrder(4), _
    Description("The color used to display the vertical column lines."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property ColumnLineColor() As String
        Get
            Return _columnLineColor
        End Get
        Set(ByVal value As String)
            If IsValidColor(value) Then
                _columnLineColor = value
                ' The derived Color is set before FireAnswerSheetChanged, so listeners see
                ' MyColumnLineColor and ColumnLineColor agree.
                MyColumnLineColor = GetColorFromString(_columnLineColor)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    <Browsable(False)> _
    Public Property MyColumnLineColor() As Color
        Get
            Return _myColumnLineColor
        End Get
        Set(ByVal value As Color)
            ' Assigning the Color directly leaves the ColumnLineColor string unchanged and raises
            ' no notification.
            _myColumnLineColor = value
        End Set
    End Property

    <CategoryAttribute("Test Items"), _
        PropertyGridUtils.DisplayName("Item Spacing"), _
        PropertyOrder(5), _
    Description("Specifies the vertical spacing between each test item."), _
        TypeConverter(GetType(ItemSpacingConverter))> _
    Public Property ItemSpacing() As String
        Get
            Return _itemspacing
        End Get
        Set(ByVal value As String)
            ' The value is stored unvalidated; ItemSpacingConverter only governs the choices in
            ' the grid.
            _itemspacing = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <CategoryAttribute("Test Items"), _
        PropertyGridUtils.DisplayName("Element Spacing"), _
        PropertyOrder(6), _
    Description("Specifies the vertical spacing between each element or line within a test item."), _
     TypeConverter(GetType(ElementSpacingConverter))> _
    Public Property ElementSpacing() As String
        Get
            Return _elementspacing
        End Get
        Set(ByVal value As String)
            ' Element spacing is stored as given; the grid limits choices through
            ' ElementSpacingConverter.
            _elementspacing = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <CategoryAttribute("Format"), _
        PropertyGridUtils.DisplayName("Element Numbering"), _
        PropertyOrder(7), _
    Description("Determines the style that the element numbering is displayed in."), _
    TypeConverter(GetType(ElementNumberingConverter))> _
    Public Property ElementNumbering() As String
        Get
            Return _elementNumbering
        End Get
        Set(ByVal value As String)
            ' ElementNumbering holds a display string such as the default "Upper Case"; the grid
            ' choices come from ElementNumberingConverter, and the setter stores any string.
            _elementNumbering = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <CategoryAttribute("Format"), _
        PropertyGridUtils.DisplayName("Section Title Font"), _
        PropertyOrder(8), _
    Description("The font used to display section titles. Press the ellipsis button to display the font selector."), _
    System.ComponentModel.Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    Public Property SectionTitleFont() As String
        Get
            Return _sectionTitleFont
        End Get
        Set(ByVal value As String)
            ' A failed IsValidFont check leaves the previous section title font in place.
            If IsValidFont(value) Then
                _sectionTitleFont = value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <CategoryAttribute("Format"), _
        PropertyGridUtils.DisplayName("Section Title Color"), _
        PropertyOrder(9), _
    Description("The color used to display section titles. Press the ellipsis button to display the color selector."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property SectionTitleColor() As String
        Get
            Return _sectionTitleColor
        End Get
        Set(ByVal value As String)
            ' Only an accepted value is stored and announced; like the text color, no derived
            ' Color is kept.
            If IsValidColor(value) Then
                _sectionTitleColor = value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property


    <CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayName("Divider Width"), _
    PropertyOrder(10), _
   Description("Determines the width of the divider line."), _
   TypeConverter(GetType(LineWidthConverter))> _
    Public Property DividerWidth() As String
        Get
            Return _dividerWidth
        End Get
        Set(ByVal value As String)
            ' Divider width shares LineWidthConverter with the header's line width, so both offer
            ' the same grid choices.
            _dividerWidth = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayName("Divider Color"), _
    PropertyOrder(11), _
    Description("Sets the color used to display the divider line."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Property DividerColor() As String
        Get
            Return _dividerColor
        End Get
        Set(ByVal value As String)
            If IsValidColor(value) Then
                ' Rejected divider colors are ignored, leaving the old color in place and sending
                ' no change event.
                _dividerColor = value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <CategoryAttribute("Header and Footer"), _
    PropertyGridUtils.DisplayName("Header"), _
    PropertyOrder(15)> _
    Public Property Header() As CAnsShtHeaderProperties
        Get
            Return _header
        End Get
        Set(ByVal value As CAnsShtHeaderProperties)
            ' Replacing the header only swaps the reference and calls no notifier; changes are
            ' announced by the nested object's own setters.
            _header = value
        End Set
    End Property

    <CategoryAttribute("Header and Footer"), _
    PropertyGridUtils.DisplayName("Footer"), _
    PropertyOrder(16)> _
    Public Property Footer() As CAnsShtFooterProperties
        Get
            Return _footer
        End Get
        Set(ByVal value As CAnsShtFooterProperties)
            ' This works as Header does: assignment is silent, and Nothing is accepted.
            _footer = value
        End Set
    End Property

    ''' <summary>
    ''' The hidden printer and page members are plain stores with no validation or notification, so
    ''' updating them never triggers FireAnswerSheetChanged.
    ''' </summary>
    <Browsable(False)> _
    Public Property PrinterName() As String
        Get
            Return _printerName
        End Get
        Set(ByVal value As String)
            _printerName = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property PaperName() As String
        Get
            Return _paperName
        End Get
        Set(ByVal value As String)
            ' The paper name is stored independently of PaperWidth and PaperHeight, and changing
            ' it resizes neither.
            _paperName = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property PaperSource() As String
        Get
            Return _paperSource
        End Get
        Set(ByVal value As String)
            _paperSource = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property PaperWidth() As Integer
        Get
            Return _paperWidth
        End Get
        Set(ByVal value As Integer)
            _paperWidth = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property PaperHeight() As Integer
        Get
            Return _paperHeight
        End Get
        Set(ByVal value As Integer)
            _paperHeight = value
        End Set
    End Property

    ''' <summary>
    ''' Landscape does not swap PaperWidth and PaperHeight; the caller sets all three.
    ''' </summary>
    <Browsable(False)> _
    Public Property Landscape() As Boolean
        Get
            Return _landscape
        End Get
        Set(ByVal value As Boolean)
            _landscape = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property BoundsWidth() As Integer
        Get
            Return _boundsWidth
        End Get
        Set(ByVal value As Integer)
            _boundsWidth = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property BoundsHeight() As Integer
        Get
            Return _boundsHeight
        End Get
        Set(ByVal value As Integer)
            _boundsHeight = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property MarginsLeft() As Integer
        Get
            Return _marginsLeft
        End Get
        Set(ByVal value As Integer)
            _marginsLeft = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property MarginsRight() As Integer
        Get
            Return _marginsRight
        End Get
        Set(ByVal value As Integer)
            _marginsRight = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property MarginsTop() As Integer
        Get
            Return _marginsTop
        End Get
        Set(ByVal value As Integer)
            _marginsTop = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property MarginsBottom() As Integer
        Get
            Return _marginsBottom
        End Get
        Set(ByVal value As Integer)
            _marginsBottom = value
        End Set
    End Property


    ''' <summary>
    ''' Field initializers, including the new header and footer objects, run before this body, so an
    ''' instance is fully defaulted on return.
    ''' </summary>
    Public Sub New()

        Try

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try

    End Sub


End Class

End Namespace
