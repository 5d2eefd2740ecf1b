' Holds the display options for three regions of a worksheet document, each edited as an object in
' a property grid: a header on the first page, a header on the other pages, and a footer. Every
' editable option is kept as a string. Each setter stores the value and then calls
' FireDocumentChanged, inherited from CPropertiesBase, to report the edit. Font and color setters
' first check the text with MUtilities and, only when it is valid, also build a Font or Color.
' That object is kept in a hidden My* property for code that needs the typed value; invalid text
' is ignored. Page numbering and total-marks choices also call FirePropertiesRefresh after
' reporting the change.
Option Strict On
Option Explicit On 
Imports System.ComponentModel
Imports PropertyGridUtils


Namespace Jalbebex.TalneRix

    '--------------------------------------------------------------
    <TypeConverter(GetType(OptionsConverter)), Description("Expand to view the document header options. The document header only appears on the first page of the document.")> _
    Public Class CDocumentHeaderProperties
        Inherits CPropertiesBase

        ''' <summary>
        ''' In this class each font and color option is a pair: a string shown in the grid and a
        ''' typed object under a My* name. The defaults below are written so each pair agrees: size
        ''' 14 for the fields, size 24 for the title, Black for fields and line, and Blue for the
        ''' title.
        ''' </summary>
        Dim m_strModuleName As String = "CDocumentHeaderProperties"

        ''' <summary>
        ''' Holds only the label placed before the total. The number itself lives in TotalMarks,
        ''' which is stored separately and can change without touching this text.
        ''' </summary>
        <Category("Header"), PropertyGridUtils.DisplayName("Total Marks Text"), PropertyOrder(0), Description("Determines the text for the Total Marks field.")> _
        Public Property TotalMarksText() As String
            Get
                Return _totalMarksText
            End Get
            Set(ByVal Value As String)
                _totalMarksText = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _totalMarksText As String = "Total Marks:"

        <Browsable(False)> _
        Public Property TotalMarks() As String
            Get
                ' Hidden from the grid by Browsable(False). Its setter only stores the value and
                ' fires no change, so assigning it does not notify listeners. The value stays a
                ' string (default "0") and is never parsed here.
                Return _totalMarks
            End Get
            Set(ByVal Value As String)
                _totalMarks = Value
            End Set
        End Property
        Dim _totalMarks As String = "0"

        ''' <summary>
        ''' The choices come from ShowMarksConverter. The default "Field 4" matches the DisplayName
        ''' of Field4 below, so the value names one of the four title fields by its grid label.
        ''' </summary>
        <Category("Header"), TypeConverter(GetType(ShowMarksConverter)), PropertyGridUtils.DisplayName("Total Marks Field"), PropertyOrder(1), Description("Determines the field to use for the Total Marks field. Overwrites current field text.")> _
        Public Property TotalMarksField() As String
            Get
                Return _totalMarksField
            End Get
            Set(ByVal Value As String)
                _totalMarksField = Value

                ' This is the only setter in this class that also calls FirePropertiesRefresh. It
                ' does so after FireDocumentChanged, so the change is reported before the refresh
                ' request.
                FireDocumentChanged()
                FirePropertiesRefresh()
            End Set
        End Property
        Dim _totalMarksField As String = "Field 4"

        ''' <summary>
        ''' Visibility is the string "Yes" or whatever YesNoConverter offers, not a Boolean. Code
        ''' reading it must compare the text.
        ''' </summary>
        <Category("Title"), TypeConverter(GetType(YesNoConverter)), PropertyGridUtils.DisplayName("Visible"), PropertyOrder(2), Description("Indicates whether the document header is visible.")> _
        Public Property Visible() As String
            Get
                Return _docHeaderVisible
            End Get
            Set(ByVal Value As String)
                _docHeaderVisible = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _docHeaderVisible As String = "Yes"
        Dim _pageNumbering As String = "Field 2"

        ''' <summary>
        ''' Field1 through Field4 take any text without validation, including an empty string. Each
        ''' setter stores the text, then fires FireDocumentChanged.
        ''' </summary>
        <Category("Title"), PropertyGridUtils.DisplayName("Field 1"), PropertyOrder(3), Description("Determines the text for the first field.")> _
        Public Property Field1() As String
            Get
                Return _field1
            End Get
            Set(ByVal Value As String)
                _field1 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field1 As String = "Name:"

        <Category("Title"), PropertyGridUtils.DisplayName("Field 2"), PropertyOrder(4), Description("Determines the text for the second field.")> _
        Public Property Field2() As String
            Get
                Return _field2
            End Get
            Set(ByVal Value As String)
                _field2 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field2 As String = "Date:"

        <Category("Title"), PropertyGridUtils.DisplayName("Field 3"), PropertyOrder(5), Description("Determines the text for the third field.")> _
        Public Property Field3() As String
            Get
                Return _field3
            End Get
            Set(ByVal Value As String)
                _field3 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field3 As String = "Teacher:"

        ''' <summary>
        ''' Field4 is the field named by the default of TotalMarksField above.
        ''' </summary>
        <Category("Title"), PropertyGridUtils.DisplayName("Field 4"), PropertyOrder(6), Description("Determines the text for the fourth field.")> _
        Public Property Field4() As String
            Get
                Return _field4
            End Get
            Set(ByVal Value As String)
                _field4 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field4 As String = "Class:"

        ''' <summary>
        ''' The grid edits this as text through EditorFont. The setter keeps the string and its Font
        ''' in step: for example, a value that passes IsValidFont is stored, MyFieldFont is rebuilt
        ''' from it, and only then is the change fired.
        ''' </summary>
        <Category("Title"), Editor(GetType(EditorFont), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Field Font"), PropertyOrder(7), Description("The font used to display the fields. Press the ellipsis button to display the font selection dialog box.")> _
        Public Property FieldFont() As String
            Get
                Return _fieldFont
            End Get
            Set(ByVal Value As String)
                ' Text that fails IsValidFont is dropped silently. _fieldFont and MyFieldFont both
                ' keep their previous values, and no change is fired.
                If MUtilities.IsValidFont(Value) Then
                    _fieldFont = Value
                    ' Set MyFieldFont
                    MyFieldFont = MUtilities.GetFontFromShortString(_fieldFont)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' The default is built at size 14, the same size as _myfieldfont below. If only one
        ''' default changes, the string and the Font disagree until the next valid set.
        ''' </summary>
        Dim _fieldFont As String = MUtilities.GetDefaultWorksheetFontString(14)

        <Browsable(False)> _
        Public Property MyFieldFont() As Font
            Get
                Return _myfieldfont
            End Get
            Set(ByVal Value As Font)
                _myfieldfont = Value
            End Set
        End Property
        Dim _myfieldfont As Font = MUtilities.GetDefaultWorksheetFont(14)

        <Category("Title"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Field Color"), PropertyOrder(8), Description("The color used to display the header fields.")> _
        Public Property FieldColor() As String
            Get
                Return _fieldColor
            End Get
            Set(ByVal Value As String)
                ' Same rule as the font setters: invalid color text leaves _fieldColor and
                ' MyFieldColor as they were and fires nothing.
                If MUtilities.IsValidColor(Value) Then
                    _fieldColor = Value
                    ' Set MyFieldColor
                    MyFieldColor = MUtilities.GetColorFromString(_fieldColor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' "Black" pairs with Drawing.Color.Black in _myfieldColor below. Changing one default
        ''' without the other breaks that pairing.
        ''' </summary>
        Dim _fieldColor As String = "Black"

        <Browsable(False)> _
        Public Property MyFieldColor() As System.Drawing.Color
            Get
                Return _myfieldColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _myfieldColor = Value
            End Set
        End Property
        Dim _myfieldColor As System.Drawing.Color = Drawing.Color.Black

        ''' <summary>
        ''' Free text with a default of "Test". No validation is done, and any string, empty
        ''' included, is stored and reported.
        ''' </summary>
        <Category("Title"), PropertyGridUtils.DisplayName("Title"), PropertyOrder(9), Description("Determines the text for the title.")> _
        Public Property Title() As String
            Get
                Return _title
            End Get
            Set(ByVal Value As String)
                _title = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _title As String = "Test"

        <Category("Title"), Editor(GetType(EditorFont), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Title Font"), PropertyOrder(10), Description("The font used to display the header title. Press the ellipsis button to display the font selection dialog box.")> _
        Public Property TitleFont() As String
            Get
                Return _titleFont
            End Get
            Set(ByVal Value As String)
                ' On valid text the string is stored first, then MyTitleFont is built from it,
                ' then the change is fired. This order means listeners see both forms already
                ' updated.
                If MUtilities.IsValidFont(Value) Then
                    _titleFont = Value
                    MyTitleFont = MUtilities.GetFontFromShortString(_titleFont)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' The default is at size 24 and pairs with _mytitlefont below, which uses the same size.
        ''' </summary>
        Dim _titleFont As String = MUtilities.GetDefaultWorksheetFontString(24)

        <Browsable(False)> _
        Public Property MyTitleFont() As Font
            Get
                Return _mytitlefont
            End Get
            Set(ByVal Value As Font)
                _mytitlefont = Value
            End Set
        End Property
        Dim _mytitlefont As Font = MUtilities.GetDefaultWorksheetFont(24)

        <Category("Title"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Title Color"), PropertyOrder(11), Description("The color used to display the header title.")> _
        Public Property TitleColor() As String
            Get
                Return _titleColor
            End Get
            Set(ByVal Value As String)
                If MUtilities.IsValidColor(Value) Then
                    _titleColor = Value
                    ' Set MyTitleColor
                    MyTitleColor = MUtilities.GetColorFromString(_titleColor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' "Blue" pairs with Drawing.Color.Blue in _mytitleColor. Both defaults describe the same
        ''' color.
        ''' </summary>
        Dim _titleColor As String = "Blue"

        <Browsable(False)> _
        Public Property MyTitleColor() As System.Drawing.Color
            Get
                Return _mytitleColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _mytitleColor = Value
            End Set
        End Property
        Dim _mytitleColor As System.Drawing.Color = Drawing.Color.Blue

        ''' <summary>
        ''' Named LinesVisible here but LineVisible in the other two classes, so code handling all
        ''' three regions must use both names.
        ''' </summary>
        <Category("Title"), TypeConverter(GetType(YesNoConverter)), PropertyGridUtils.DisplayName("Line Visible"), PropertyOrder(12), Description("Indicates whether lines are drawn between header elements.")> _
        Public Property LinesVisible() As String
            Get
                Return _lineVisible
            End Get
            Set(ByVal Value As String)
                _lineVisible = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _lineVisible As String = "Yes"

        <Category("Title"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Line Color"), PropertyOrder(13), Description("The color used to display the header line.")> _
        Public Property LineColor() As String
            Get
                Return _lineColor
            End Get
            Set(ByVal Value As String)
                ' Invalid text changes neither _lineColor nor MyLineColor, and the grid value
                ' stays at the last valid color.
                If MUtilities.IsValidColor(Value) Then
                    _lineColor = Value
                    ' Set MyLineColor
                    MyLineColor = MUtilities.GetColorFromString(_lineColor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        Dim _lineColor As String = "Black"

        <Browsable(False)> _
        Public Property MyLineColor() As System.Drawing.Color
            Get
                Return _mylineColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _mylineColor = Value
            End Set
        End Property
        Dim _mylineColor As System.Drawing.Color = Drawing.Color.Black

        ''' <summary>
        ''' Width is stored as the string chosen through LineWidthConverter, default "1". It is
        ''' never parsed here, so consumers must convert it to a number themselves.
        ''' </summary>
        <Category("Title"), TypeConverter(GetType(LineWidthConverter)), PropertyGridUtils.DisplayName("Line Width"), PropertyOrder(14), Description("Determines the width of the header line.")> _
        Public Property LineWidth() As String
            Get
                Return _lineWidth
            End Get
            Set(ByVal Value As String)
                _lineWidth = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _lineWidth As String = "1"

    End Class

    '---------------------------------------------------------------
    <TypeConverter(GetType(OptionsConverter)), Description("Expand to view the page header options. The page header appears on all pages of the document except the first page.")> _
    Public Class CPageHeaderProperties
        Inherits CPropertiesBase

        ''' <summary>
        ''' This class follows the same string-plus-typed-object pattern as the first-page header.
        ''' Here the field font defaults to size 12, and the field and line colors default to Black.
        ''' </summary>
        Dim m_strModuleName As String = "CPageHeaderProperties"

        <Category("Header"), TypeConverter(GetType(YesNoConverter)), PropertyGridUtils.DisplayName("Visible"), PropertyOrder(0), Description("Indicates whether the page header is visible.")> _
        Public Property Visible() As String
            Get
                Return _pageHeaderVisible
            End Get
            Set(ByVal Value As String)
                _pageHeaderVisible = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _pageHeaderVisible As String = "Yes"

        ''' <summary>
        ''' The choices come from PageNumberConverter. The default "Field 2" matches the DisplayName
        ''' of Field2 below, whose default text is "Auto Page Numbering".
        ''' </summary>
        <Category("Header"), TypeConverter(GetType(PageNumberConverter)), PropertyGridUtils.DisplayName("Page Numbering"), PropertyOrder(1), Description("Determines the field to use for page numbering. Overwrites current field text.")> _
        Public Property PageNumbering() As String
            Get
                Return _pageNumbering
            End Get
            Set(ByVal Value As String)
                _pageNumbering = Value
                FireDocumentChanged()
                ' This is the only setter in this class that calls FirePropertiesRefresh. It runs
                ' after FireDocumentChanged.
                FirePropertiesRefresh()
            End Set
        End Property
        Dim _pageNumbering As String = "Field 2"

        <Category("Header"), PropertyGridUtils.DisplayName("Field 1"), PropertyOrder(2), Description("Determines the text for the left aligned field.")> _
        Public Property Field1() As String
            Get
                Return _field1
            End Get
            Set(ByVal Value As String)
                _field1 = Value
                FireDocumentChanged()
            End Set
        End Property
        ''' <summary>
        ''' An empty default means the left field starts blank. Empty strings are stored and
        ''' reported like any other text.
        ''' </summary>
        Dim _field1 As String = String.Empty

        <Category("Header"), PropertyGridUtils.DisplayName("Field 2"), PropertyOrder(3), Description("Determines the text for the center field.")> _
        Public Property Field2() As String
            Get
                Return _field2
            End Get
            Set(ByVal Value As String)
                _field2 = Value
                FireDocumentChanged()
            End Set
        End Property
        ''' <summary>
        ''' The default text of the field that PageNumbering names by default.
        ''' </summary>
        Dim _field2 As String = "Auto Page Numbering"

        <Category("Header"), PropertyGridUtils.DisplayName("Field 3"), PropertyOrder(4), Description("Determines the text for the right aligned field.")> _
        Public Property Field3() As String
            Get
                Return _field3
            End Get
            Set(ByVal Value As String)
                _field3 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field3 As String = String.Empty

        <Category("Header"), Editor(GetType(EditorFont), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Field Font"), PropertyOrder(5), Description("The font used to display the header. Press the ellipsis button to display the font selection dialog box.")> _
        Public Property FieldFont() As String
            Get
                Return _fieldfont
            End Get
            Set(ByVal Value As String)
                ' Text that fails IsValidFont leaves both _fieldfont and MyFieldFont unchanged and
                ' fires no change.
                If MUtilities.IsValidFont(Value) Then
                    _fieldfont = Value
                    ' Set MyFieldFont
                    MyFieldFont = MUtilities.GetFontFromShortString(_fieldfont)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Size 12 here must match _myfieldfont below, which uses the same size.
        ''' </summary>
        Dim _fieldfont As String = MUtilities.GetDefaultWorksheetFontString(12)

        <Browsable(False)> _
        Public Property MyFieldFont() As Font
            Get
                Return _myfieldfont
            End Get
            Set(ByVal Value As Font)
                _myfieldfont = Value
            End Set
        End Property
        Dim _myfieldfont As Font = MUtilities.GetDefaultWorksheetFont(12)

        <Category("Header"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Field Color"), PropertyOrder(6), Description("The color used to display the header text. Press the ellipsis button to display the font selection dialog box.")> _
        Public Property FieldColor() As String
            Get
                Return _fieldcolor
            End Get
            Set(ByVal Value As String)
                ' Only valid color text reaches the string, the derived Color and the change
                ' notification. Anything else is ignored.
                If MUtilities.IsValidColor(Value) Then
                    _fieldcolor = Value
                    ' Set MyFieldColor 
                    MyFieldColor = MUtilities.GetColorFromString(_fieldcolor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        Dim _fieldcolor As String = "Black"

        <Browsable(False)> _
        Public Property MyFieldColor() As System.Drawing.Color
            Get
                ' Visual Basic names are case-insensitive, so _myfieldColor here is the field
                ' declared below as _myfieldcolor.
                Return _myfieldColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _myfieldColor = Value
            End Set
        End Property
        Dim _myfieldcolor As System.Drawing.Color = Drawing.Color.Black

        <Category("Header"), TypeConverter(GetType(YesNoConverter)), PropertyGridUtils.DisplayName("Line Visible"), PropertyOrder(7), Description("Indicates whether a line is drawn below the header.")> _
        Public Property LineVisible() As String
            Get
                Return _lineVisible
            End Get
            Set(ByVal Value As String)
                _lineVisible = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _lineVisible As String = "Yes"

        <Category("Header"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Line Color"), PropertyOrder(8), Description("The color used to display the header line. Press the ellipsis button to display the font selection dialog box.")> _
        Public Property LineColor() As String
            Get
                Return _lineColor
            End Get
            Set(ByVal Value As String)
                ' Invalid text changes neither form of the line color and fires nothing.
                If MUtilities.IsValidColor(Value) Then
                    _lineColor = Value
                    ' Set MyLineColor
                    MyLineColor = MUtilities.GetColorFromString(_lineColor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        Dim _lineColor As String = "Black"

        <Browsable(False)> _
        Public Property MyLineColor() As System.Drawing.Color
            Get
                ' _mylineColor and the field declared below as _mylinecolor are the same field,
                ' because names differ only in case.
                Return _mylineColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _mylineColor = Value
            End Set
        End Property
        Dim _mylinecolor As System.Drawing.Color = Drawing.Color.Black

        <Category("Header"), TypeConverter(GetType(LineWidthConverter)), PropertyGridUtils.DisplayName("Line Width"), PropertyOrder(9), Description("Determines the width of the header line.")> _
        Public Property LineWidth() As String
            Get
                ' _lineWidth is the field declared below as _linewidth. The default "1" is kept as
                ' text.
                Return _lineWidth
            End Get
            Set(ByVal Value As String)
                _lineWidth = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _linewidth As String = "1"

    End Class


    '--------------------------------------------------------------
    <Serializable(), TypeConverter(GetType(OptionsConverter)), Description("Expand to view the footer options. The footer appears on all pages of the document.")> _
    Public Class CFooterProperties
        Inherits CPropertiesBase

        ''' <summary>
        ''' This is the only class in this file marked Serializable. Apart from that it follows the
        ''' same pattern as the page header: size 12 font and Black for the field and line colors.
        ''' </summary>
        Dim m_strModuleName As String = "CFooterProperties"

        <Category("Footer"), TypeConverter(GetType(YesNoConverter)), PropertyGridUtils.DisplayName("Visible"), PropertyOrder(0), Description("Indicates whether the footer is visible.")> _
        Public Property Visible() As String
            Get
                ' The backing field is named _pageHeaderVisible but holds this footer's
                ' visibility, stored as the string "Yes" by default.
                Return _pageHeaderVisible
            End Get
            Set(ByVal Value As String)
                _pageHeaderVisible = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _pageHeaderVisible As String = "Yes"

        ''' <summary>
        ''' The choices come from PageNumberConverter. The default "Field 2" names the center field
        ''' by its grid label, and that field defaults to "Auto Page Numbering".
        ''' </summary>
        <Category("Footer"), TypeConverter(GetType(PageNumberConverter)), PropertyGridUtils.DisplayName("Page Numbering"), PropertyOrder(1), Description("Determines the field to use for page numbering in the footer. Overwrites current field text.")> _
        Public Property PageNumbering() As String
            Get
                Return _pageNumbering
            End Get
            Set(ByVal Value As String)
                _pageNumbering = Value
                FireDocumentChanged()
                ' This is the only setter in this class that calls FirePropertiesRefresh. It runs
                ' after FireDocumentChanged, as in the page header.
                FirePropertiesRefresh()
            End Set
        End Property
        Dim _pageNumbering As String = "Field 2"

        <Category("Footer"), PropertyGridUtils.DisplayName("Field 1"), PropertyOrder(2), Description("Determines the text for the left aligned field.")> _
        Public Property Field1() As String
            Get
                Return _field1
            End Get
            Set(ByVal Value As String)
                _field1 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field1 As String = String.Empty

        <Category("Footer"), PropertyGridUtils.DisplayName("Field 2"), PropertyOrder(3), Description("Determines the text for the center field.")> _
        Public Property Field2() As String
            Get
                Return _field2
            End Get
            Set(ByVal Value As String)
                _field2 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field2 As String = "Auto Page Numbering"

        <Category("Footer"), PropertyGridUtils.DisplayName("Field 3"), PropertyOrder(4), Description("Determines the text for the right aligned field.")> _
        Public Property Field3() As String
            Get
                Return _field3
            End Get
            Set(ByVal Value As String)
                _field3 = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _field3 As String = String.Empty

        <Category("Footer"), Editor(GetType(EditorFont), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Field Font"), PropertyOrder(5), Description("The font used to display the footer. Press the ellipsis button to display the font selection dialog box.")> _
        Public Property FieldFont() As String
            Get
                Return _fieldfont
            End Get
            Set(ByVal Value As String)
                ' On invalid text this setter returns without storing anything. On valid text,
                ' MyFieldFont is rebuilt from the stored string before the change is fired.
                If MUtilities.IsValidFont(Value) Then
                    _fieldfont = Value
                    MyFieldFont = MUtilities.GetFontFromShortString(_fieldfont)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' The default is at size 12, paired with _myfieldfont below.
        ''' </summary>
        Dim _fieldfont As String = MUtilities.GetDefaultWorksheetFontString(12)

        <Browsable(False)> _
        Public Property MyFieldFont() As Font
            Get
                Return _myfieldfont
            End Get
            Set(ByVal Value As Font)
                _myfieldfont = Value
            End Set
        End Property
        Dim _myfieldfont As Font = MUtilities.GetDefaultWorksheetFont(12)

        <Category("Footer"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Field Color"), PropertyOrder(6), Description("The color used to display the footer text.")> _
        Public Property FieldColor() As String
            Get
                Return _fieldcolor
            End Get
            Set(ByVal Value As String)
                ' A failed IsValidColor check keeps the previous string and Color and reports
                ' nothing.
                If MUtilities.IsValidColor(Value) Then
                    _fieldcolor = Value
                    ' Set MyFieldColor
                    MyFieldColor = MUtilities.GetColorFromString(_fieldcolor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        Dim _fieldcolor As String = "Black"

        <Browsable(False)> _
        Public Property MyFieldColor() As System.Drawing.Color
            Get
                Return _myfieldColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _myfieldColor = Value
            End Set
        End Property
        Dim _myfieldColor As System.Drawing.Color = Drawing.Color.Black

        ''' <summary>
        ''' The text is a YesNoConverter choice stored as a string, default "Yes". Readers compare
        ''' text rather than a Boolean.
        ''' </summary>
        <Category("Footer"), TypeConverter(GetType(YesNoConverter)), PropertyGridUtils.DisplayName("Line Visible"), PropertyOrder(7), Description("Indicates whether a line is drawn above the footer.")> _
        Public Property LineVisible() As String
            Get
                Return _lineVisible
            End Get
            Set(ByVal Value As String)
                _lineVisible = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _lineVisible As String = "Yes"

        <Category("Footer"), Editor(GetType(EditorColor), GetType(System.Drawing.Design.UITypeEditor)), PropertyGridUtils.DisplayName("Line Color"), PropertyOrder(8), Description("The color used to display the footer line.")> _
        Public Property LineColor() As String
            Get
                Return _lineColor
            End Get
            Set(ByVal Value As String)
                ' Invalid color text is ignored. Valid text updates the string, then MyLineColor,
                ' then fires the change.
                If MUtilities.IsValidColor(Value) Then
                    _lineColor = Value
                    ' Set MyLineColor
                    MyLineColor = MUtilities.GetColorFromString(_lineColor)
                    FireDocumentChanged()
                End If
            End Set
        End Property
        Dim _lineColor As String = "Black"

        <Browsable(False)> _
        Public Property MyLineColor() As System.Drawing.Color
            Get
                Return _mylineColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _mylineColor = Value
            End Set
        End Property
        Dim _mylineColor As System.Drawing.Color = Drawing.Color.Black

        ''' <summary>
        ''' The footer line width is a string from LineWidthConverter, default "1". It is not parsed
        ''' here.
        ''' </summary>
        <Category("Footer"), TypeConverter(GetType(LineWidthConverter)), PropertyGridUtils.DisplayName("Line Width"), PropertyOrder(9), Description("Determines the width of the footer line.")> _
        Public Property LineWidth() As String
            Get
                Return _lineWidth
            End Get
            Set(ByVal Value As String)
                _lineWidth = Value
                FireDocumentChanged()
            End Set
        End Property
        Dim _lineWidth As String = "1"

    End Class

End Namespace
