Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing.Design
Imports PropGridX

Namespace ZallaLor.TalneRix
<TypeConverter(GetType(PropertiesDeluxeTypeConverter))> _
Partial Public Class AnswerSheetProperties
    Inherits PropertiesBase

    'test items
    Private _textfont As String = GetDefaultWorksheetFontString(12)
    ''' <summary>
    ''' Colors are kept as names and checked with IsValidColor before they are stored.
    ''' </summary>
    Private _textColor As String = "Black"
    ''' <summary>
    ''' KeyColor defaults to a different color from TextColor, so key answers differ from ordinary
    ''' text until a user sets both to the same color.
    ''' </summary>
    Private _keyColor As String = "Red"
    ''' <summary>
    ''' The numbering styles are stored as the display strings offered by ElementNumberingConverter;
    ''' both numbering properties use that one converter, and their setters accept any string.
    ''' </summary>
    Private _elementNumbering As String = "Upper Case"
    Private _elementNumberingSecondary As String = "Lower Case"
    ''' <summary>
    ''' AnswerSheetPage parses this with Integer.Parse and draws column lines only for the values 1
    ''' to 4.
    ''' </summary>
    Private _columns As String = "3"
    ''' <summary>
    ''' The name and its Color copy both start as black, so they agree when the object is built.
    ''' </summary>
    Private _columnLineColor As String = "Black"
    ''' <summary>
    ''' AnswerSheetPage reads this Color value rather than the string. It is only kept in step when
    ''' ColumnLineColor is set through its setter.
    ''' </summary>
    Private _myColumnLineColor As Color = Color.Black 'appears to be a bug in save so we use this
    ''' <summary>
    ''' The spacings are stored as strings, in the form their converters supply.
    ''' </summary>
    Private _elementspacing As String = "2"
    ''' <summary>
    ''' ItemSpacing defaults to 10 and ElementSpacing to 2; their setters store any string without
    ''' checking it.
    ''' </summary>
    Private _itemspacing As String = "10"
    'formats
    Private _sectionTitleFont As String = GetDefaultWorksheetFontString(14)
    Private _sectionTitleColor As String = "Black"
    ''' <summary>
    ''' DividerWidth is a string chosen through LineWidthConverter, like the spacings, not an
    ''' Integer.
    ''' </summary>
    Private _dividerWidth As String = "3"
    Private _dividerColor As String = "Black"
    'printers
    Private _printerName As String = String.Empty
    Private _paperSource As String = String.Empty
    ''' <summary>
    ''' PaperName, the 850 x 1100 size, the bounds and PaperSizeRawKind are separate fields; setting
    ''' any one of them changes none of the others.
    ''' </summary>
    Private _paperName As String = "Letter"
    ''' <summary>
    ''' The 850 x 1100 default matches Letter measured in hundredths of an inch. By the same unit,
    ''' the 100 margins are one inch each.
    ''' </summary>
    Private _paperWidth As Integer = 850
    Private _paperHeight As Integer = 1100
    ''' <summary>
    ''' Landscape starts False, and its setter does not swap PaperWidth and PaperHeight.
    ''' </summary>
    Private _landscape As Boolean
    ''' <summary>
    ''' The bounds start equal to the paper size, but nothing in this class keeps them equal
    ''' afterwards.
    ''' </summary>
    Private _boundsWidth As Integer = 850
    Private _boundsHeight As Integer = 1100
    ''' <summary>
    ''' By default the margins use 200 of the 850 width and 200 of the 1100 height.
    ''' </summary>
    Private _marginsLeft As Integer = 100
    Private _marginsRight As Integer = 100
    Private _marginsTop As Integer = 100
    Private _marginsBottom As Integer = 100
    'less commonly changed properties
    Private _header As New AnswerSheetHeaderProperties
    ''' <summary>
    ''' AnswerSheetFooter rewrites Field1 to Field3 of this object every time a page is built.
    ''' </summary>
    Private _footer As New AnswerSheetFooterProperties
    ''' <summary>
    ''' This stays 0 until it is set.
    ''' </summary>
    Private _paperSizeRawKind As Integer

#Region "Properties"
    ''' <summary>
    ''' PropertyOrder values run 0 to 12 over the Test Items and Format properties and jump to 15
    ''' and 16 for Header and Footer; Editor attributes name the UITypeEditor used for fonts and
    ''' colors, while TypeConverter attributes supply the choices for the other settings.
    ''' </summary>
    <Category("Test Items"), _
    Description("The font used to display the text. Press the ellipsis button to display the font selection dialog box."), _
    PropertyOrder(0), _
    PropGridX.DisplayName("Text Font"), _
    Editor(GetType(PropGridX.EditorFont), GetType(UITypeEditor))> _
    Public Property TextFont() As String
        Get
            ' The default comes from GetDefaultWorksheetFontString(12); section titles use the
            ' same helper with 14.
            Return Me._textfont
        End Get
        Set(ByVal Value As String)
            ' An invalid font is ignored without any message: the old value stays and no change is
            ' fired.
            If IsValidFont(Value) = True Then
                Me._textfont = Value
                ' The value is stored before the change is fired, so listeners read the new font.
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' TextColor, KeyColor, ColumnLineColor and SectionTitleColor are Overridable while
    ''' DividerColor is not, so a derived class can replace the validation on those four only.
    ''' </summary>
    <Category("Test Items"), _
        Description("The color used to display the text."), _
        PropertyOrder(1), _
        PropGridX.DisplayName("Text Color"), _
        Editor(GetType(PropGridX.EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property TextColor() As String
        Get
            Return Me._textColor
        End Get
        Set(ByVal Value As String)
            ' An invalid color is ignored without any message, and no change is fired.
            If IsValidColor(Value) = True Then
                Me._textColor = Value
                ' Setters that fire never compare with the old value, so assigning the same color
                ' again still raises a change.
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    <Category("Test Items"), _
    Description("The color used to display the answers on the answer key."), _
    PropertyOrder(2), _
    PropGridX.DisplayName("Key Color"), _
    Editor(GetType(PropGridX.EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property KeyColor() As String
        Get
            Return Me._keyColor
        End Get
        Set(ByVal Value As String)
            If IsValidColor(Value) = True Then
                Me._keyColor = Value
                ' Same rule as TextColor: a rejected name leaves the old key color and fires
                ' nothing.
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Columns has no Editor; its choices come from AnswerSheetColumnsConverter and are kept as
    ''' strings such as "3".
    ''' </summary>
    <Category("Test Items"), _
    Description("Determines the number of columns on the page."), _
    PropertyOrder(3), _
    PropGridX.DisplayName("Columns"), _
    TypeConverter(GetType(AnswerSheetColumnsConverter))> _
    Public Property Columns() As String
        Get
            Return Me._columns
        End Get
        Set(ByVal Value As String)
            ' These setters do not validate the value; they rely on their TypeConverter to offer
            ' allowed values. A non-integer Columns makes page construction throw.
            Me._columns = Value
            ' A change is fired for any string, including one that is not among the converter's
            ' choices.
            FireAnswerSheetChanged()
        End Set
    End Property
    <Category("Test Items"), _
   Description("The color used to display the vertical column lines."), _
   PropertyOrder(4), _
   PropGridX.DisplayName("Column Line Color"), _
   Editor(GetType(PropGridX.EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property ColumnLineColor() As String
        Get
            Return Me._columnLineColor
        End Get
        Set(ByVal Value As String)
            ' A rejected name leaves both the name and the Color copy unchanged.
            If IsValidColor(Value) = True Then
                Me._columnLineColor = Value
                ' This keeps the Color copy in step with the name before the change is fired.
                Me.MyColumnLineColor = GetColorFromString(Me._columnLineColor)
                ' Firing last means listeners see the new name and the matching Color together.
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the grid, so users change it only through ColumnLineColor.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyColumnLineColor() As Color
        Get
            Return Me._myColumnLineColor
        End Get
        Set(ByVal Value As Color)
            ' Setting this directly does not update ColumnLineColor and does not fire a change.
            Me._myColumnLineColor = Value
        End Set
    End Property
    <Category("Test Items"), _
    Description("Specifies the vertical spacing between each test item."), _
    PropertyOrder(5), _
    PropGridX.DisplayName("Item Spacing"), _
    TypeConverter(GetType(ItemSpacingConverter))> _
    Public Property ItemSpacing() As String
        Get
            Return Me._itemspacing
        End Get
        Set(ByVal Value As String)
            ' Stored without parsing, so a bad string is found only by whatever later reads it.
            Me._itemspacing = Value
            FireAnswerSheetChanged()
        End Set
    End Property
    <Category("Test Items"), _
    Description("Specifies the vertical spacing between each element or line within a test item."), _
    PropertyOrder(6), _
    PropGridX.DisplayName("Element Spacing"), _
    TypeConverter(GetType(ElementSpacingConverter))> _
    Public Property ElementSpacing() As String
        Get
            Return Me._elementspacing
        End Get
        Set(ByVal Value As String)
            Me._elementspacing = Value
            FireAnswerSheetChanged()
        End Set
    End Property
    <Category("Format"), _
    Description("Determines the style that the element numbering is displayed in."), _
    PropertyOrder(7), _
    PropGridX.DisplayName("Element Numbering"), _
    TypeConverter(GetType(ElementNumberingConverter))> _
    Public Property ElementNumbering() As String
        Get
            Return Me._elementNumbering
        End Get
        Set(ByVal Value As String)
            ' Any string is stored, including one the converter does not list.
            Me._elementNumbering = Value
            FireAnswerSheetChanged()
        End Set
    End Property
    ''' <summary>
    ''' ElementNumberingSecondary shares ElementNumberingConverter with ElementNumbering, so both
    ''' offer the same styles, but each is stored and fires its change on its own.
    ''' </summary>
    <Category("Format"), _
    Description("Determines the style that the secondary element numbering is displayed in. Applies to matching questions."), _
    PropertyOrder(8), _
        PropGridX.DisplayName("Element Numbering Secondary"), _
        TypeConverter(GetType(ElementNumberingConverter))> _
    Public Property ElementNumberingSecondary() As String
        Get
            Return Me._elementNumberingSecondary
        End Get
        Set(ByVal Value As String)
            Me._elementNumberingSecondary = Value
            FireAnswerSheetChanged()
        End Set
    End Property
    <Category("Format"), _
    Description("The font used to display section titles. Press the ellipsis button to display the font selector."), _
    PropertyOrder(9), _
    PropGridX.DisplayName("Section Title Font"), _
    Editor(GetType(PropGridX.EditorFont), GetType(UITypeEditor))> _
    Public Property SectionTitleFont() As String
        Get
            Return Me._sectionTitleFont
        End Get
        Set(ByVal Value As String)
            ' Same rule as TextFont: an invalid font string keeps the previous section title font
            ' and fires nothing.
            If IsValidFont(Value) = True Then
                Me._sectionTitleFont = Value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    <Category("Format"), _
    Description("The color used to display section titles. Press the ellipsis button to display the color selector."), _
    PropertyOrder(10), _
    PropGridX.DisplayName("Section Title Color"), _
    Editor(GetType(PropGridX.EditorColor), GetType(UITypeEditor))> _
    Public Overridable Property SectionTitleColor() As String
        Get
            Return Me._sectionTitleColor
        End Get
        Set(ByVal Value As String)
            ' A rejected name keeps the previous section title color.
            If IsValidColor(Value) = True Then
                Me._sectionTitleColor = Value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' DividerWidth takes its choices from LineWidthConverter but is held as a string, so readers
    ''' must convert it to a number.
    ''' </summary>
    <Category("Format"), _
    Description("Determines the width of the divider line."), _
    PropertyOrder(11), _
    PropGridX.DisplayName("Divider Width"), _
    TypeConverter(GetType(LineWidthConverter))> _
    Public Property DividerWidth() As String
        Get
            Return Me._dividerWidth
        End Get
        Set(ByVal Value As String)
            Me._dividerWidth = Value
            FireAnswerSheetChanged()
        End Set
    End Property
    <Category("Format"), _
        Description("Sets the color used to display the divider line."), _
        PropertyOrder(12), _
        PropGridX.DisplayName("Divider Color"), _
        Editor(GetType(PropGridX.EditorColor), GetType(UITypeEditor))> _
    Public Property DividerColor() As String
        Get
            Return Me._dividerColor
        End Get
        Set(ByVal Value As String)
            ' DividerColor validates like the other colors but is not Overridable.
            If IsValidColor(Value) = True Then
                Me._dividerColor = Value
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Replacing Header or Footer does not fire a change.
    ''' </summary>
    <Category("Header and Footer"), _
    PropertyOrder(15), _
    PropGridX.DisplayName("Header")> _
    Public Property Header() As AnswerSheetHeaderProperties
        Get
            Return Me._header
        End Get
        Set(ByVal Value As AnswerSheetHeaderProperties)
            Me._header = Value
        End Set
    End Property
    <Category("Header and Footer"), _
    PropertyOrder(16), _
    PropGridX.DisplayName("Footer")> _
    Public Property Footer() As AnswerSheetFooterProperties
        Get
            Return Me._footer
        End Get
        Set(ByVal Value As AnswerSheetFooterProperties)
            Me._footer = Value
        End Set
    End Property


    ''' <summary>
    ''' The printer, paper and margin properties below are hidden from the grid, and their setters
    ''' fire no change.
    ''' </summary>
    <Browsable(False)> _
    Public Property PrinterName() As String
        Get
            Return Me._printerName
        End Get
        Set(ByVal Value As String)
            ' PrinterName and PaperSource are stored as given, with no check that such a printer
            ' or tray exists.
            Me._printerName = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property PaperName() As String
        Get
            Return Me._paperName
        End Get
        Set(ByVal Value As String)
            Me._paperName = Value
        End Set
    End Property
    ''' <summary>
    ''' Not derived from PaperName or the paper dimensions; nothing here updates it when either of
    ''' those changes.
    ''' </summary>
    <Browsable(False)> _
    Public Property PaperSizeRawKind() As Integer
        Get
            Return Me._paperSizeRawKind
        End Get
        Set(ByVal Value As Integer)
            Me._paperSizeRawKind = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property PaperSource() As String
        Get
            Return Me._paperSource
        End Get
        Set(ByVal Value As String)
            Me._paperSource = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property PaperWidth() As Integer
        Get
            Return Me._paperWidth
        End Get
        Set(ByVal Value As Integer)
            Me._paperWidth = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property PaperHeight() As Integer
        Get
            Return Me._paperHeight
        End Get
        Set(ByVal Value As Integer)
            Me._paperHeight = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property Landscape() As Boolean
        Get
            Return Me._landscape
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is the only record of orientation; width, height and bounds keep whatever
            ' they were given.
            Me._landscape = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property BoundsWidth() As Integer
        Get
            ' BoundsWidth and BoundsHeight may differ from the paper size once set; the class does
            ' no clamping or checking.
            Return Me._boundsWidth
        End Get
        Set(ByVal Value As Integer)
            Me._boundsWidth = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property BoundsHeight() As Integer
        Get
            Return Me._boundsHeight
        End Get
        Set(ByVal Value As Integer)
            Me._boundsHeight = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property MarginsLeft() As Integer
        Get
            ' MarginsLeft and MarginsRight are independent, and nothing checks that together they
            ' stay below PaperWidth.
            Return Me._marginsLeft
        End Get
        Set(ByVal Value As Integer)
            Me._marginsLeft = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property MarginsRight() As Integer
        Get
            Return Me._marginsRight
        End Get
        Set(ByVal Value As Integer)
            Me._marginsRight = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property MarginsTop() As Integer
        Get
            Return Me._marginsTop
        End Get
        Set(ByVal Value As Integer)
            Me._marginsTop = Value
        End Set
    End Property
    <Browsable(False)> _
    Public Property MarginsBottom() As Integer
        Get
            Return Me._marginsBottom
        End Get
        Set(ByVal Value As Integer)
            ' MarginsBottom, like the other margins, accepts any Integer, including negative
            ' values.
            Me._marginsBottom = Value
        End Set
    End Property
#End Region

End Class
End Namespace
