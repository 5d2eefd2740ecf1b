' Holds the editable settings for three document regions (the first-page header, the header on
' later pages and the footer) as objects whose public properties are edited through a property
' grid. Each visible property stores a string. Font and color setters first check that string with
' Utilities and, only when it passes, also store a parsed Font or Color in a hidden companion
' property, so callers get a ready object without parsing. Each browsable setter calls
' FireDocumentChanged from PropertiesBase once it stores a value, and the field-choice setters
' also call FirePropertiesRefresh.
Option Strict On
Option Explicit On 
Imports PropGridX
Imports System.Drawing
Imports System.ComponentModel
Namespace ZallaLor.TalneRix
''' <summary>
''' First-page header settings: a title (default "Test", blue), four fields defaulting to Name:,
''' Date:, Teacher: and Class:, and a visible black line. Title fonts come from the default
''' worksheet font helpers with argument 24, field fonts with 14.
''' </summary>
<Description("Expand to view the document header options. The document header only appears on the first page of the document."), TypeConverter(GetType(OptionsConverter))> _
Public Class CDocumentHeaderProperties
    Inherits PropertiesBase
    Private _field1 As String = "Name:"
    Private _field2 As String = "Date:"
    Private _field3 As String = "Teacher:"
    Private _field4 As String = "Class:"
    ''' <summary>
    ''' Each color is held twice, as the grid string and as the parsed Color. The initial pairs
    ''' ("Black" with Color.Black, "Blue" with Color.Blue) must agree, because nothing re-parses the
    ''' string until its setter runs.
    ''' </summary>
    Private _fieldColor As String = "Black"
    Private _myfieldColor As Color = Color.Black
    ''' <summary>
    ''' The font string and the Font object are built from the same argument, 14, so the pair
    ''' matches before any edit; the title pair below uses 24 the same way.
    ''' </summary>
    Private _fieldFont As String = Utilities.GetDefaultWorksheetFontString(14)
    Private _myfieldfont As Font = Utilities.GetDefaultWorksheetFont(14)
    Private _title As String = "Test"
    Private _titleFont As String = Utilities.GetDefaultWorksheetFontString(24)
    Private _mytitlefont As Font = Utilities.GetDefaultWorksheetFont(24)
    Private _titleColor As String = "Blue"
    Private _mytitleColor As Color = Color.Blue
    Private _lineVisible As String = "Yes"
    Private _lineColor As String = "Black"
    Private _mylineColor As Color = Color.Black
    Private _lineWidth As String = "1"
    Private _docHeaderVisible As String = "Yes"
    Private _pageNumbering As String = "Field 2"

    Private _totalMarksText As String = "Total Marks:"
    ''' <summary>
    ''' Label text for the total-marks field. Any string is accepted, including empty, and the
    ''' document is notified on every assignment, even when the value is unchanged.
    ''' </summary>
    <PropertyOrder(0), Category("Header"), PropGridX.DisplayName("Total Marks Text"), Description("Determines the text for the Total Marks field.")> _
    Public Property TotalMarksText() As String
        Get
            Return _totalMarksText
        End Get
        Set(ByVal Value As String)
            _totalMarksText = Value
            FireDocumentChanged()
        End Set
    End Property

    Private _totalMarksField As String = "Field 4"
    ''' <summary>
    ''' Chooses which header field receives the total marks, default "Field 4", with choices from
    ''' ShowMarksConverter. This is the only setter in this class that also calls
    ''' FirePropertiesRefresh, and it does so after FireDocumentChanged. The setter itself writes no
    ''' Field text.
    ''' </summary>
    <PropertyOrder(1), Category("Header"), PropGridX.DisplayName("Total Marks Field"), Description("Determines the field to use for the Total Marks field. Overwrites current field text."), TypeConverter(GetType(ShowMarksConverter))> _
    Public Property TotalMarksField() As String
        Get
            Return _totalMarksField
        End Get
        Set(ByVal Value As String)
            _totalMarksField = Value
            FireDocumentChanged()
            FirePropertiesRefresh()
        End Set
    End Property

    Private _totalMarks As String = "0"
    ''' <summary>
    ''' Hidden from the grid by Browsable(False). It is held as a string with default "0", and its
    ''' setter raises neither event, so assigning it alone notifies no listener.
    ''' </summary>
    <Browsable(False)> _
    Public Property TotalMarks() As String
        Get
            Return _totalMarks
        End Get
        Set(ByVal Value As String)
            _totalMarks = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a string whose grid choices come from YesNoConverter, default "Yes". The setter
    ''' does not check the value itself.
    ''' </summary>
    <PropertyOrder(2), TypeConverter(GetType(YesNoConverter)), Category("Title"), PropGridX.DisplayName("Visible"), Description("Indicates whether the document header is visible.")> _
    Public Property Visible() As String
        Get
            Return _docHeaderVisible
        End Get
        Set(ByVal Value As String)
            _docHeaderVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' The four Field properties hold free text with no validation. Their display names "Field 1"
    ''' to "Field 4" match the string form used by TotalMarksField, whose default is "Field 4".
    ''' </summary>
    <PropertyOrder(3), Category("Title"), PropGridX.DisplayName("Field 1"), Description("Determines the text for the first field.")> _
    Public Property Field1() As String
        Get
            Return _field1
        End Get
        Set(ByVal Value As String)
            _field1 = Value
            FireDocumentChanged()
        End Set
    End Property

    <PropertyOrder(4), Category("Title"), PropGridX.DisplayName("Field 2"), Description("Determines the text for the second field.")> _
    Public Property Field2() As String
        Get
            Return _field2
        End Get
        Set(ByVal Value As String)
            _field2 = Value
            FireDocumentChanged()
        End Set
    End Property

    <PropertyOrder(5), Category("Title"), PropGridX.DisplayName("Field 3"), Description("Determines the text for the third field.")> _
    Public Property Field3() As String
        Get
            Return _field3
        End Get
        Set(ByVal Value As String)
            _field3 = Value
            FireDocumentChanged()
        End Set
    End Property

    <PropertyOrder(6), Category("Title"), PropGridX.DisplayName("Field 4"), Description("Determines the text for the fourth field.")> _
    Public Property Field4() As String
        Get
            Return _field4
        End Get
        Set(ByVal Value As String)
            _field4 = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Takes a font string only when Utilities.IsValidFont approves it. The string is stored first,
    ''' then MyFieldFont is parsed from the stored field, and the notification comes last, so
    ''' listeners see both values updated. A rejected string leaves both values untouched and fires
    ''' nothing.
    ''' </summary>
    <PropertyOrder(7), Category("Title"), PropGridX.DisplayName("Field Font"), Description("The font used to display the fields. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    Public Property FieldFont() As String
        Get
            Return _fieldFont
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidFont(Value) Then
                _fieldFont = Value
                MyFieldFont = Utilities.GetFontFromShortString(_fieldFont)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed Font. Assigning it directly changes only the Font: FieldFont keeps its old
    ''' string and no event fires.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldFont() As Font
        Get
            Return _myfieldfont
        End Get
        Set(ByVal Value As Font)
            _myfieldfont = Value
        End Set
    End Property

    ''' <summary>
    ''' Same validate-then-parse order as FieldFont. For example, if IsValidColor accepts "Red",
    ''' then _fieldColor becomes "Red", MyFieldColor becomes GetColorFromString("Red"), and only
    ''' then FireDocumentChanged runs; a rejected value keeps "Black" and Color.Black.
    ''' </summary>
    <PropertyOrder(8), Category("Title"), PropGridX.DisplayName("Field Color"), Description("The color used to display the header fields."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property FieldColor() As String
        Get
            Return _fieldColor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _fieldColor = Value
                Me.MyFieldColor = Utilities.GetColorFromString(_fieldColor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed Color. Setting it directly bypasses FieldColor and raises no event.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldColor() As Color
        Get
            Return _myfieldColor
        End Get
        Set(ByVal Value As Color)
            _myfieldColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Free title text, default "Test", with a notification on each assignment.
    ''' </summary>
    <PropertyOrder(9), Category("Title"), PropGridX.DisplayName("Title"), Description("Determines the text for the title.")> _
    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal Value As String)
            _title = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Validated and parsed like FieldFont, so an invalid string keeps the previous title font and
    ''' raises no event.
    ''' </summary>
    <PropertyOrder(10), Category("Title"), PropGridX.DisplayName("Title Font"), Description("The font used to display the header title. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    Public Property TitleFont() As String
        Get
            Return _titleFont
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidFont(Value) Then
                _titleFont = Value
                MyTitleFont = Utilities.GetFontFromShortString(_titleFont)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden companion of TitleFont. It changes without touching the string or firing events when
    ''' assigned directly.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyTitleFont() As Font
        Get
            Return _mytitlefont
        End Get
        Set(ByVal Value As Font)
            _mytitlefont = Value
        End Set
    End Property

    ''' <summary>
    ''' Default "Blue", paired with Color.Blue. It goes through the same IsValidColor gate as the
    ''' other color setters.
    ''' </summary>
    <PropertyOrder(11), Category("Title"), PropGridX.DisplayName("Title Color"), Description("The color used to display the header title."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property TitleColor() As String
        Get
            Return _titleColor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _titleColor = Value
                MyTitleColor = Utilities.GetColorFromString(_titleColor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden companion of TitleColor. It stays in step only when changes go through TitleColor.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyTitleColor() As Color
        Get
            Return _mytitleColor
        End Get
        Set(ByVal Value As Color)
            _mytitleColor = Value
        End Set
    End Property

    ''' <summary>
    ''' This class names the property LinesVisible, while the page header and footer classes use
    ''' LineVisible, so code that looks properties up by name must use the spelling for each class.
    ''' </summary>
    <PropertyOrder(12), Category("Title"), PropGridX.DisplayName("Line Visible"), Description("Indicates whether lines are drawn between header elements."), TypeConverter(GetType(YesNoConverter))> _
    Public Property LinesVisible() As String
        Get
            Return _lineVisible
        End Get
        Set(ByVal Value As String)
            _lineVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Validated through IsValidColor. On success, MyLineColor is updated before the change
    ''' notification.
    ''' </summary>
    <PropertyOrder(13), Category("Title"), PropGridX.DisplayName("Line Color"), Description("The color used to display the header line."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property LineColor() As String
        Get
            Return _lineColor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _lineColor = Value
                MyLineColor = Utilities.GetColorFromString(_lineColor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed line color.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyLineColor() As Color
        Get
            Return _mylineColor
        End Get
        Set(ByVal Value As Color)
            _mylineColor = Value
        End Set
    End Property

    ''' <summary>
    ''' The width stays a string (default "1") with choices from LineWidthConverter. No numeric
    ''' check happens here, so a consumer has to parse it.
    ''' </summary>
    <PropertyOrder(14), Category("Title"), PropGridX.DisplayName("Line Width"), Description("Determines the width of the header line."), TypeConverter(GetType(LineWidthConverter))> _
    Public Property LineWidth() As String
        Get
            Return _lineWidth
        End Get
        Set(ByVal Value As String)
            _lineWidth = Value
            FireDocumentChanged()
        End Set
    End Property
End Class

''' <summary>
''' Settings for the header on pages after the first. It has three aligned fields instead of four,
''' no title, and a PageNumbering choice. By default the center field holds "Auto Page Numbering"
''' and PageNumbering names "Field 2", so the two defaults line up.
''' </summary>
<Description("Expand to view the page header options. The page header appears on all pages of the document except the first page."), TypeConverter(GetType(OptionsConverter))> _
Public Class CPageHeaderProperties
    Inherits PropertiesBase

    ''' <summary>
    ''' The left and right fields start empty; only the center field has default text.
    ''' </summary>
    Private _field1 As String = ""

    Private _field2 As String = "Auto Page Numbering"

    Private _field3 As String = ""

    Private _lineVisible As String = "Yes"

    Private _lineColor As String = "Black"

    Private _mylineColor As Color = Color.Black

    Private _lineWidth As String = "1"

    ''' <summary>
    ''' The font pair is built from argument 12, smaller than the 14 used by the first-page header
    ''' fields, and both members come from the same argument so they agree.
    ''' </summary>
    Private _fieldfont As String = Utilities.GetDefaultWorksheetFontString(12)

    Private _myfieldfont As Font = Utilities.GetDefaultWorksheetFont(12)

    Private _fieldcolor As String = "Black"

    Private _myfieldColor As Color = Color.Black

    ''' <summary>
    ''' Backing value for Visible, default "Yes".
    ''' </summary>
    Private _pageHeaderVisible As String = "Yes"

    Private _pageNumbering As String = "Field 2"

    ''' <summary>
    ''' Visible flag as a YesNoConverter string. It is stored without checks and notifies on each
    ''' assignment.
    ''' </summary>
    <PropertyOrder(0), Category("Header"), PropGridX.DisplayName("Visible"), Description("Indicates whether the page header is visible."), TypeConverter(GetType(YesNoConverter))> _
    Public Property Visible() As String
        Get
            Return _pageHeaderVisible
        End Get
        Set(ByVal Value As String)
            _pageHeaderVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Picks the field that shows page numbers, from PageNumberConverter's list. As with
    ''' TotalMarksField, FirePropertiesRefresh follows FireDocumentChanged. The setter does not
    ''' change Field1 to Field3 itself.
    ''' </summary>
    <PropertyOrder(1), Category("Header"), PropGridX.DisplayName("Page Numbering"), Description("Determines the field to use for page numbering. Overwrites current field text."), TypeConverter(GetType(PageNumberConverter))> _
    Public Property PageNumbering() As String
        Get
            Return _pageNumbering
        End Get
        Set(ByVal Value As String)
            _pageNumbering = Value
            FireDocumentChanged()
            FirePropertiesRefresh()
        End Set
    End Property

    ''' <summary>
    ''' Free text for the left field. Empty is allowed and is the default.
    ''' </summary>
    <PropertyOrder(2), Category("Header"), PropGridX.DisplayName("Field 1"), Description("Determines the text for the left aligned field.")> _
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
    ''' Center field text, default "Auto Page Numbering".
    ''' </summary>
    <PropertyOrder(3), Category("Header"), PropGridX.DisplayName("Field 2"), Description("Determines the text for the center field.")> _
    Public Property Field2() As String
        Get
            Return _field2
        End Get
        Set(ByVal Value As String)
            _field2 = Value
            FireDocumentChanged()
        End Set
    End Property

    <PropertyOrder(4), Category("Header"), PropGridX.DisplayName("Field 3"), Description("Determines the text for the right aligned field.")> _
    Public Property Field3() As String
        Get
            Return _field3
        End Get
        Set(ByVal Value As String)
            _field3 = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Same gate as the other font setters: only strings accepted by IsValidFont update _fieldfont
    ''' and MyFieldFont, and only then is the document notified.
    ''' </summary>
    <PropertyOrder(5), Category("Header"), PropGridX.DisplayName("Field Font"), Description("The font used to display the header. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    Public Property FieldFont() As String
        Get
            Return _fieldfont
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidFont(Value) Then
                _fieldfont = Value
                MyFieldFont = Utilities.GetFontFromShortString(_fieldfont)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden Font parsed from FieldFont. Direct assignment leaves the string unchanged.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldFont() As Font
        Get
            Return _myfieldfont
        End Get
        Set(ByVal Value As Font)
            _myfieldfont = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated like the other color setters. On success the parsed Color is stored before
    ''' notification.
    ''' </summary>
    <PropertyOrder(6), Category("Header"), PropGridX.DisplayName("Field Color"), Description("The color used to display the header text. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property FieldColor() As String
        Get
            Return _fieldcolor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _fieldcolor = Value
                Me.MyFieldColor = Utilities.GetColorFromString(_fieldcolor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed field color.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldColor() As Color
        Get
            Return _myfieldColor
        End Get
        Set(ByVal Value As Color)
            _myfieldColor = Value
        End Set
    End Property


    ''' <summary>
    ''' Stored as a YesNoConverter string, default "Yes", without validation.
    ''' </summary>
    <PropertyOrder(7), Category("Header"), PropGridX.DisplayName("Line Visible"), Description("Indicates whether a line is drawn below the header."), TypeConverter(GetType(YesNoConverter))> _
    Public Property LineVisible() As String
        Get
            Return _lineVisible
        End Get
        Set(ByVal Value As String)
            _lineVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Invalid strings are ignored silently, keeping "Black" and Color.Black by default.
    ''' </summary>
    <PropertyOrder(8), Category("Header"), PropGridX.DisplayName("Line Color"), Description("The color used to display the header line. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property LineColor() As String
        Get
            Return _lineColor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _lineColor = Value
                MyLineColor = Utilities.GetColorFromString(_lineColor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed line color.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyLineColor() As Color
        Get
            Return _mylineColor
        End Get
        Set(ByVal Value As Color)
            _mylineColor = Value
        End Set
    End Property

    ''' <summary>
    ''' String width, default "1". Its choices come from LineWidthConverter and it is not parsed
    ''' here.
    ''' </summary>
    <PropertyOrder(9), Category("Header"), PropGridX.DisplayName("Line Width"), Description("Determines the width of the header line."), TypeConverter(GetType(LineWidthConverter))> _
    Public Property LineWidth() As String
        Get
            Return _lineWidth
        End Get
        Set(ByVal Value As String)
            _lineWidth = Value
            FireDocumentChanged()
        End Set
    End Property
End Class

''' <summary>
''' Footer settings, shown on every page, with the same members and defaults as the page header but
''' under the "Footer" category. Unlike the two header classes, it is marked Serializable, which
''' covers all its fields, including the Font and Color companions.
''' </summary>
<Serializable(), TypeConverter(GetType(OptionsConverter)), Description("Expand to view the footer options. The footer appears on all pages of the document.")> _
Public Class CFooterProperties
    Inherits PropertiesBase


    Private _field1 As String = ""

    Private _field2 As String = "Auto Page Numbering"

    Private _field3 As String = ""

    Private _lineVisible As String = "Yes"

    Private _lineColor As String = "Black"

    Private _mylineColor As Color = Color.Black

    Private _lineWidth As String = "1"

    Private _fieldfont As String = Utilities.GetDefaultWorksheetFontString(12)

    Private _myfieldfont As Font = Utilities.GetDefaultWorksheetFont(12)

    Private _fieldcolor As String = "Black"

    Private _myfieldColor As Color = Color.Black

    ''' <summary>
    ''' This field backs the footer's Visible property despite its name.
    ''' </summary>
    Private _pageHeaderVisible As String = "Yes"

    ''' <summary>
    ''' Kept separately from the page header's value, so the two regions can number pages in
    ''' different fields.
    ''' </summary>
    Private _pageNumbering As String = "Field 2"

    ''' <summary>
    ''' Footer visibility as a YesNoConverter string, default "Yes".
    ''' </summary>
    <PropertyOrder(0), Category("Footer"), PropGridX.DisplayName("Visible"), Description("Indicates whether the footer is visible."), TypeConverter(GetType(YesNoConverter))> _
    Public Property Visible() As String
        Get
            Return _pageHeaderVisible
        End Get
        Set(ByVal Value As String)
            _pageHeaderVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Independent of the page header's setting. Both default to "Field 2", and both center fields
    ''' default to "Auto Page Numbering". The refresh call follows the change notification, as in
    ''' the header classes.
    ''' </summary>
    <PropertyOrder(1), Category("Footer"), PropGridX.DisplayName("Page Numbering"), Description("Determines the field to use for page numbering in the footer. Overwrites current field text."), TypeConverter(GetType(PageNumberConverter))> _
    Public Property PageNumbering() As String
        Get
            Return _pageNumbering
        End Get
        Set(ByVal Value As String)
            _pageNumbering = Value
            FireDocumentChanged()
            FirePropertiesRefresh()
        End Set
    End Property

    ''' <summary>
    ''' Free text for the left field, empty by default.
    ''' </summary>
    <PropertyOrder(2), Category("Footer"), PropGridX.DisplayName("Field 1"), Description("Determines the text for the left aligned field.")> _
    Public Property Field1() As String
        Get
            Return _field1
        End Get
        Set(ByVal Value As String)
            _field1 = Value
            FireDocumentChanged()
        End Set
    End Property

    <PropertyOrder(3), Category("Footer"), PropGridX.DisplayName("Field 2"), Description("Determines the text for the center field.")> _
    Public Property Field2() As String
        Get
            Return _field2
        End Get
        Set(ByVal Value As String)
            _field2 = Value
            FireDocumentChanged()
        End Set
    End Property

    <PropertyOrder(4), Category("Footer"), PropGridX.DisplayName("Field 3"), Description("Determines the text for the right aligned field.")> _
    Public Property Field3() As String
        Get
            Return _field3
        End Get
        Set(ByVal Value As String)
            _field3 = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Accepts only strings that pass IsValidFont, then parses the stored string into MyFieldFont
    ''' before notifying.
    ''' </summary>
    <PropertyOrder(5), Category("Footer"), PropGridX.DisplayName("Field Font"), Description("The font used to display the footer. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    Public Property FieldFont() As String
        Get
            Return _fieldfont
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidFont(Value) Then
                _fieldfont = Value
                MyFieldFont = Utilities.GetFontFromShortString(_fieldfont)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden Font companion. Setting it directly leaves FieldFont and listeners unaware.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldFont() As Font
        Get
            Return _myfieldfont
        End Get
        Set(ByVal Value As Font)
            _myfieldfont = Value
        End Set
    End Property

    ''' <summary>
    ''' A rejected color string keeps the current pair and fires nothing.
    ''' </summary>
    <PropertyOrder(6), Category("Footer"), PropGridX.DisplayName("Field Color"), Description("The color used to display the footer text."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property FieldColor() As String
        Get
            Return _fieldcolor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _fieldcolor = Value
                Me.MyFieldColor = Utilities.GetColorFromString(_fieldcolor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed footer text color.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldColor() As Color
        Get
            Return _myfieldColor
        End Get
        Set(ByVal Value As Color)
            _myfieldColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Footer line visibility, stored as a string without checks.
    ''' </summary>
    <PropertyOrder(7), Category("Footer"), PropGridX.DisplayName("Line Visible"), Description("Indicates whether a line is drawn above the footer."), TypeConverter(GetType(YesNoConverter))> _
    Public Property LineVisible() As String
        Get
            Return _lineVisible
        End Get
        Set(ByVal Value As String)
            _lineVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Validated and parsed like the other color setters.
    ''' </summary>
    <PropertyOrder(8), Category("Footer"), PropGridX.DisplayName("Line Color"), Description("The color used to display the footer line."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property LineColor() As String
        Get
            Return _lineColor
        End Get
        Set(ByVal Value As String)
            If Utilities.IsValidColor(Value) Then
                _lineColor = Value
                MyLineColor = Utilities.GetColorFromString(_lineColor)
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden parsed footer line color.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyLineColor() As Color
        Get
            Return _mylineColor
        End Get
        Set(ByVal Value As Color)
            _mylineColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Footer line width as a string, default "1". No parsing or range check happens here.
    ''' </summary>
    <PropertyOrder(9), Category("Footer"), PropGridX.DisplayName("Line Width"), Description("Determines the width of the footer line."), TypeConverter(GetType(LineWidthConverter))> _
    Public Property LineWidth() As String
        Get
            Return _lineWidth
        End Get
        Set(ByVal Value As String)
            _lineWidth = Value
            FireDocumentChanged()
        End Set
    End Property
End Class
End Namespace
