' Holds the document-wide formatting and page settings that a property grid edits, plus a nested
' marks settings object. Each grid setting is stored as a string. Font and color setters store a
' value only when Utilities validates it. Each accepted change to a string setting shown in the
' grid calls FireDocumentChanged from PropertiesBase. The marks, header and footer objects are
' created in the constructor, and their setters swap the object without raising a change. Printer,
' paper, bounds and margin values are hidden from the grid and are plain storage with no
' notification.
Option Explicit On 

Imports System.ComponentModel
Imports PropGridX
Imports System.Drawing.Design

Namespace ZallaLor.TalneRix
''' <summary>
''' The class-level TypeConverter attribute tells ComponentModel consumers such as the property grid
''' to use PropertiesDeluxeTypeConverter for this object. PropertiesBase supplies the
''' FireDocumentChanged call that every string setter below relies on.
''' </summary>
<TypeConverter(GetType(PropertiesDeluxeTypeConverter))> _
Public Class DocProperties
    Inherits PropertiesBase

#Region "Properties"

    ''' <summary>
    ''' Font kept as text in whatever form Utilities.IsValidFont accepts. Its default is set in the
    ''' constructor from GetDefaultWorksheetFontString(12), not by an initializer.
    ''' </summary>
    Private _questionFont As String
    <Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The font used to display the questions. Press the ellipsis button to display the font selector.")> _
    <PropGridX.DisplayName("Question Font")> _
    <PropertyOrder(0)> _
    Public Property QuestionFont() As String
        Get
            Return _questionFont
        End Get
        Set(ByVal value As String)
            ' A value that fails validation is dropped silently: the previous font stays, no
            ' exception is thrown and no change is raised. A bad grid edit therefore leaves the
            ' setting as it was.
            If Utilities.IsValidFont(value) Then
                _questionFont = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Color kept as text, not as a Color. Consumers must convert it themselves, unlike the column
    ''' line color, which also keeps a Color copy.
    ''' </summary>
    Private _questionColor As String
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display the question. Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Question Color")> _
    <PropertyOrder(1)> _
    Public Overridable Property QuestionColor() As String
        Get
            Return _questionColor
        End Get
        Set(ByVal value As String)
            ' Same guard as the font setters: only a string that IsValidColor accepts replaces the
            ' stored value and raises the change.
            If Utilities.IsValidColor(value) Then
                _questionColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Question-to-elements gap. It shares BubbleSpacingConverter with AnswerCircleSpacing, so both
    ''' offer the same grid choices. The default is "10".
    ''' </summary>
    Private _questionPadding As String
    <Category("Format")> _
    <Description("Specifies the vertical spacing between the question text and the question elements.")> _
    <PropGridX.DisplayName("Question Padding")> _
    <PropertyOrder(2)> _
    <TypeConverter(GetType(BubbleSpacingConverter))> _
    Public Property QuestionPadding() As String
        Get
            Return _questionPadding
        End Get
        Set(ByVal value As String)
            ' There is no validation here: any string, including Nothing, is stored and announced,
            ' so code that reads this setting must cope with unexpected text.
            _questionPadding = value
            FireDocumentChanged()
        End Set
    End Property


    ''' <summary>
    ''' Answer key color. The constructor default is "Red", while the other colors default to
    ''' "Black".
    ''' </summary>
    Private _keyColor As String
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display the answers on the answer key.Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Key Color")> _
    <PropertyOrder(3)> _
    Public Overridable Property KeyColor() As String
        Get
            Return _keyColor
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidColor(value) Then
                _keyColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column count is held as text (default "1"), and the values come from
    ''' DocumentColumnsConverter. The setter accepts any string, so code that parses it must handle
    ''' non-numbers.
    ''' </summary>
    Private _columns As String
    <Category("Format")> _
    <Description("Determines the number of columns on the page.")> _
    <PropGridX.DisplayName("Columns")> _
    <PropertyOrder(4)> _
    <TypeConverter(GetType(DocumentColumnsConverter))> _
    Public Property Columns() As String
        Get
            Return _columns
        End Get
        Set(ByVal value As String)
            _columns = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' The "Black" initializer is repeated in the constructor, and the Color twin below also starts
    ''' as Color.Black, so the pair begins in agreement.
    ''' </summary>
    Private _columnLineColor As String = "Black"
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display the vertical column line.Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Column Line Color")> _
    <PropertyOrder(5)> _
    Public Overridable Property ColumnLineColor() As String
        Get
            Return _columnLineColor
        End Get
        Set(ByVal value As String)
            ' Only a validated string reaches GetColorFromString, so the text and the Color copy
            ' change together in this branch. A rejected value leaves both untouched.
            If Utilities.IsValidColor(value) Then
                _columnLineColor = value
                MyColumnLineColor = Utilities.GetColorFromString(_columnLineColor) 'Used by talnerix to paint instead of string value.
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Color twin of ColumnLineColor, hidden from the grid. Assigning it directly updates neither
    ''' the string nor raises a change, so the two can then disagree until ColumnLineColor is set
    ''' again.
    ''' </summary>
    Private _myColumnLineColor As Color = Color.Black
    <Browsable(False)> _
    Public Property MyColumnLineColor() As Color
        Get
            Return _myColumnLineColor
        End Get
        Set(ByVal value As Color)
            _myColumnLineColor = value
        End Set
    End Property

    ''' <summary>
    ''' Gap between whole test items, default "10". It is stored unchecked, like the other
    ''' converter-driven strings.
    ''' </summary>
    Private _itemspacing As String
    <TypeConverter(GetType(ItemSpacingConverter))> _
    <Category("Format")> _
    <Description("Specifies the vertical spacing between each test item.")> _
    <PropGridX.DisplayName("Item Spacing")> _
    <PropertyOrder(6)> _
    Public Property ItemSpacing() As String
        Get
            Return _itemspacing
        End Get
        Set(ByVal value As String)
            _itemspacing = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Gap between lines or elements inside one item, default "2", which is smaller than the item
    ''' spacing default.
    ''' </summary>
    Private _elementspacing As String
    <Category("Format")> _
    <Description("Specifies the vertical spacing between each item or line within a test item.")> _
    <TypeConverter(GetType(ElementSpacingConverter))> _
    <PropGridX.DisplayName("Element Spacing")> _
    <PropertyOrder(7)> _
    Public Property ElementSpacing() As String
        Get
            Return _elementspacing
        End Get
        Set(ByVal value As String)
            _elementspacing = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Primary numbering style (default "Upper Case"). It shares ElementNumberingConverter with the
    ''' secondary style, so both offer the same choices.
    ''' </summary>
    Private _elementNumbering As String
    <TypeConverter(GetType(ElementNumberingConverter))> _
    <Category("Format")> _
    <Description("Determines the style that the element numbering is displayed in.")> _
    <PropertyOrder(8)> _
    <PropGridX.DisplayName("Element Numbering")> _
    Public Property ElementNumbering() As String
        Get
            Return _elementNumbering
        End Get
        Set(ByVal value As String)
            _elementNumbering = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Second numbering style, default "Lower Case". Per its description it is used for matching
    ''' questions.
    ''' </summary>
    Private _elementNumberingSecondary As String
    <Category("Format")> _
    <Description("Determines the style that the secondary element numbering is displayed in. " & _
                 "Applies to matching questions.")> _
    <TypeConverter(GetType(ElementNumberingConverter))> _
    <PropGridX.DisplayName("Element Numbering Secondary")> _
    <PropertyOrder(9)> _
    Public Property ElementNumberingSecondary() As String
        Get
            Return _elementNumberingSecondary
        End Get
        Set(ByVal value As String)
            _elementNumberingSecondary = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Section title font, defaulting to the worksheet font with argument 16, the largest of the
    ''' constructor's font defaults.
    ''' </summary>
    Private _sectionTitleFont As String
    <Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The font used to display section titles. Press the ellipsis button to display the font selector.")> _
    <PropGridX.DisplayName("Section Title Font")> _
    <PropertyOrder(12)> _
    Public Property SectionTitleFont() As String
        Get
            Return _sectionTitleFont
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidFont(value) Then
                _sectionTitleFont = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Section title color. It is validated like every other color setter in this file.
    ''' </summary>
    Private _sectionTitleColor As String
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display section titles. Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Section Title Color")> _
    <PropertyOrder(13)> _
    Public Overridable Property SectionTitleColor() As String
        Get
            Return _sectionTitleColor
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidColor(value) Then
                _sectionTitleColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nested marks object. Edits inside it raise changes through its own setters. Replacing the
    ''' whole object here raises nothing, so a caller that swaps it must trigger any redraw itself.
    ''' </summary>
    Private _docMarks As CDocumentMarksProperties
    <Category("Format")> _
    <PropGridX.DisplayName("Marks")> _
    <PropertyOrder(14)> _
    Public Property Marks() As CDocumentMarksProperties
        Get
            Return _docMarks
        End Get
        Set(ByVal value As CDocumentMarksProperties)
            _docMarks = value
        End Set
    End Property

    ''' <summary>
    ''' Divider line width as text, default "3", with choices from LineWidthConverter and no
    ''' validation.
    ''' </summary>
    Private _dividerWidth As String
    <Category("Format")> _
    <Description("Determines the width of the divider line.")> _
    <TypeConverter(GetType(LineWidthConverter))> _
    <PropGridX.DisplayName("Divider Width")> _
    <PropertyOrder(15)> _
    Public Property DividerWidth() As String
        Get
            Return _dividerWidth
        End Get
        Set(ByVal value As String)
            _dividerWidth = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Divider color. Unlike the other color properties it is not Overridable, though it is guarded
    ''' the same way.
    ''' </summary>
    Private _dividerColor As String
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("Sets the color used to display the divider line.")> _
    <PropGridX.DisplayName("Divider Color")> _
    <PropertyOrder(16)> _
        Public Property DividerColor() As String
        Get
            Return _dividerColor
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidColor(value) Then
                _dividerColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Instructions font, defaulting to the worksheet font with argument 14.
    ''' </summary>
    Private _instructionsFont As String
    <Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The font used to display instructions. Press the ellipsis button to display the font selector.")> _
    <PropGridX.DisplayName("Instructions Font")> _
    <PropertyOrder(17)> _
    Public Property InstructionsFont() As String
        Get
            Return _instructionsFont
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidFont(value) Then
                _instructionsFont = value
                FireDocumentChanged()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Instructions color. A rejected value keeps the current one without notice.
    ''' </summary>
    Private _instructionsColor As String
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display instructions. Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Instructions Color")> _
    <PropertyOrder(18)> _
    Public Overridable Property InstructionsColor() As String
        Get
            Return _instructionsColor
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidColor(value) Then
                _instructionsColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Picture caption font, defaulting to the worksheet font with argument 12, the same as the
    ''' question font.
    ''' </summary>
    Private _captionFont As String
    <Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The font used to display picture captions. Press the ellipsis button to display the font selector.")> _
    <PropGridX.DisplayName("Picture Caption Font")> _
    <PropertyOrder(19)> _
    Public Property CaptionFont() As String
        Get
            Return _captionFont
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidFont(value) Then
                _captionFont = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Picture caption color. It is validated before it is stored and announced.
    ''' </summary>
    Private _captionColor As String
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display picture captions. Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Picture Caption Color")> _
    <PropertyOrder(20)> _
    Public Overridable Property CaptionColor() As String
        Get
            Return _captionColor
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidColor(value) Then
                _captionColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The field and property names differ (_answerCircles versus ShowAnswerCircles). The value is
    ''' the text from YesNoConverter, default "Yes", so consumers compare strings, not Booleans.
    ''' </summary>
    Private _answerCircles As String
    <TypeConverter(GetType(YesNoConverter))> _
    <Category("Format")> _
    <Description("Indicates whether answer circles (bubbles) are shown on the document. Applies to multiple choice and true/false questions.")> _
    <PropGridX.DisplayName("Answer Circles")> _
    <PropertyOrder(21)> _
    Public Property ShowAnswerCircles() As String
        Get
            Return _answerCircles
        End Get
        Set(ByVal value As String)
            _answerCircles = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Horizontal gap between a bubble and its element, default "10", stored unchecked.
    ''' </summary>
    Private _answerCircleSpacing As String
    <Category("Format")> _
    <Description("Specifies the horizontal spacing between answer circles (bubbles) and the corresponding element. Increased spacing may be required for OMR (Optical Mark Recognition).")> _
    <TypeConverter(GetType(BubbleSpacingConverter))> _
    <PropGridX.DisplayName("Answer Circle Spacing")> _
    <PropertyOrder(22)> _
Public Property AnswerCircleSpacing() As String
        Get
            Return _answerCircleSpacing
        End Get
        Set(ByVal value As String)
            _answerCircleSpacing = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Layout category rather than Format. The default is "1 Column", and the options come from
    ''' ChoicesLayoutConverter.
    ''' </summary>
    Private _multipleChoiceLayout As String
    <Category("Layout")> _
    <Description("Indicates the orientation of the Multiple Choice elements as they are shown on the document.")> _
    <TypeConverter(GetType(ChoicesLayoutConverter))> _
    <PropGridX.DisplayName("Multiple Choice Layout")> _
    <PropertyOrder(23)> _
Public Property MultipleChoiceLayout() As String
        Get
            Return _multipleChoiceLayout
        End Get
        Set(ByVal value As String)
            _multipleChoiceLayout = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' True/false layout. It uses the same converter and default as the multiple choice layout.
    ''' </summary>
    Private _trueFalseLayout As String
    <Category("Layout")> _
    <Description("Indicates the orientation of the True False elements as they are shown on the document.")> _
    <TypeConverter(GetType(ChoicesLayoutConverter))> _
    <PropGridX.DisplayName("True False Layout")> _
    <PropertyOrder(24)> _
Public Property TrueFalseLayout() As String
        Get
            Return _trueFalseLayout
        End Get
        Set(ByVal value As String)
            _trueFalseLayout = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Document header settings object, created in the constructor. Swapping it raises no change.
    ''' </summary>
    Private _docHeader As CDocumentHeaderProperties
    <Category("Format")> _
    <PropertyOrder(25)> _
    <PropGridX.DisplayName("Document Header")> _
    Public Property DocumentHeader() As CDocumentHeaderProperties
        Get
            Return _docHeader
        End Get
        Set(ByVal value As CDocumentHeaderProperties)
            _docHeader = value
        End Set
    End Property

    ''' <summary>
    ''' Page header settings object. Like the other nested objects, it is never Nothing on a freshly
    ''' built instance.
    ''' </summary>
    Private _pageHeader As CPageHeaderProperties
    <Category("Format")> _
    <PropertyOrder(26)> _
    <PropGridX.DisplayName("Page Header")> _
    Public Property PageHeader() As CPageHeaderProperties
        Get
            Return _pageHeader
        End Get
        Set(ByVal value As CPageHeaderProperties)
            _pageHeader = value
        End Set
    End Property

    ''' <summary>
    ''' Footer settings object. The setter stores the reference without notification.
    ''' </summary>
    Private _footer As CFooterProperties
    <Category("Format")> _
    <PropertyOrder(27)> _
    <PropGridX.DisplayName("Page Footer")> _
    Public Property Footer() As CFooterProperties
        Get
            Return _footer
        End Get
        Set(ByVal value As CFooterProperties)
            _footer = value
        End Set
    End Property

    ''' <summary>
    ''' Printer and paper values below are hidden from the grid by Browsable(False). Their setters
    ''' only store, so changing them raises no document change.
    ''' </summary>
    Private _printerName As String = String.Empty
    <Browsable(False)> _
    Public Property PrinterName() As String
        Get
            Return _printerName
        End Get
        Set(ByVal value As String)
            _printerName = value
        End Set
    End Property

    ''' <summary>
    ''' The paper name defaults to "Letter", while PaperSizeRawKind keeps the Integer default of 0.
    ''' </summary>
    Private _paperName As String = "Letter"
    <Browsable(False)> _
    Public Property PaperName() As String
        Get
            Return _paperName
        End Get
        Set(ByVal value As String)
            _paperName = value
        End Set
    End Property

    Private _paperSizeRawKind As Integer
    <Browsable(False)> _
    Public Property PaperSizeRawKind() As Integer
        Get
            Return _paperSizeRawKind
        End Get
        Set(ByVal value As Integer)
            _paperSizeRawKind = value
        End Set
    End Property

    ''' <summary>
    ''' Paper source starts empty, like the printer name.
    ''' </summary>
    Private _paperSource As String = String.Empty
    <Browsable(False)> _
    Public Property PaperSource() As String
        Get
            Return _paperSource
        End Get
        Set(ByVal value As String)
            _paperSource = value
        End Set
    End Property

    ''' <summary>
    ''' The paper width and height defaults (850, 1100) are the same numbers as the bounds defaults.
    ''' Nothing here keeps the pairs in sync, so each must be set separately.
    ''' </summary>
    Private _paperWidth As Integer = 850
    <Browsable(False)> _
    Public Property PaperWidth() As Integer
        Get
            Return _paperWidth
        End Get
        Set(ByVal value As Integer)
            _paperWidth = value
        End Set
    End Property

    Private _paperHeight As Integer = 1100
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
    ''' Orientation flag, False by default. Changing it does not swap width and height.
    ''' </summary>
    Private _landscape As Boolean
    <Browsable(False)> _
    Public Property Landscape() As Boolean
        Get
            Return _landscape
        End Get
        Set(ByVal value As Boolean)
            _landscape = value
        End Set
    End Property

    ''' <summary>
    ''' Bounds width and height are separate from the paper size fields and start with the same
    ''' values.
    ''' </summary>
    Private _boundsWidth As Integer = 850
    <Browsable(False)> _
    Public Property BoundsWidth() As Integer
        Get
            Return _boundsWidth
        End Get
        Set(ByVal value As Integer)
            _boundsWidth = value
        End Set
    End Property

    Private _boundsHeight As Integer = 1100
    <Browsable(False)> _
    Public Property BoundsHeight() As Integer
        Get
            Return _boundsHeight
        End Get
        Set(ByVal value As Integer)
            _boundsHeight = value
        End Set
    End Property

    ''' <summary>
    ''' All four margins default to 100 and are set independently, with no check against the bounds.
    ''' </summary>
    Private _marginsLeft As Integer = 100
    <Browsable(False)> _
    Public Property MarginsLeft() As Integer
        Get
            Return _marginsLeft
        End Get
        Set(ByVal value As Integer)
            _marginsLeft = value
        End Set
    End Property

    Private _marginsRight As Integer = 100
    <Browsable(False)> _
    Public Property MarginsRight() As Integer
        Get
            Return _marginsRight
        End Get
        Set(ByVal value As Integer)
            _marginsRight = value
        End Set
    End Property

    Private _marginsTop As Integer = 100
    <Browsable(False)> _
    Public Property MarginsTop() As Integer
        Get
            Return _marginsTop
        End Get
        Set(ByVal value As Integer)
            _marginsTop = value
        End Set
    End Property

    Private _marginsBottom As Integer = 100
    <Browsable(False)> _
Public Property MarginsBottom() As Integer
        Get
            Return _marginsBottom
        End Get
        Set(ByVal value As Integer)
            _marginsBottom = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Defaults are written straight to the fields, bypassing the setters. Construction therefore
    ''' runs no font or color validation and raises no document change.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' The worksheet font default comes from Utilities, so the stored text is whatever that
        ' helper produces for the given argument.
        _questionFont = Utilities.GetDefaultWorksheetFontString(12)
        _questionColor = "Black"
        _questionPadding = "10"
        _keyColor = "Red"
        _elementNumbering = "Upper Case"
        _elementNumberingSecondary = "Lower Case"
        _answerCircles = "Yes"
        _answerCircleSpacing = "10"
        ' Several of these repeat the field initializers above, so the constructor alone shows
        ' every default in one place.
        _columns = "1"
        _columnLineColor = "Black"
        ' The Color twin is set alongside its string because this direct field write skips the
        ' ColumnLineColor setter that normally keeps them in step.
        _myColumnLineColor = Color.Black
        _elementspacing = "2"
        _itemspacing = "10"
        _instructionsFont = Utilities.GetDefaultWorksheetFontString(14)
        _instructionsColor = "Black"
        _captionFont = Utilities.GetDefaultWorksheetFontString(12)
        _captionColor = "Black"
        _sectionTitleFont = Utilities.GetDefaultWorksheetFontString(16)
        _sectionTitleColor = "Black"
        _dividerWidth = "3"
        _dividerColor = "Black"
        _multipleChoiceLayout = "1 Column"
        _trueFalseLayout = "1 Column"
        ' Nested objects are created here, so Marks, DocumentHeader, PageHeader and Footer return
        ' a live object rather than Nothing on a new instance.
        _docMarks = New CDocumentMarksProperties
        _docHeader = New CDocumentHeaderProperties
        _pageHeader = New CPageHeaderProperties
        _footer = New CFooterProperties
    End Sub

End Class

''' <summary>
''' Settings object nested under DocProperties.Marks. OptionsConverter governs how the grid shows
''' it. It inherits PropertiesBase, so its own setters raise document changes independently of the
''' parent.
''' </summary>
<TypeConverter(GetType(OptionsConverter))> _
<Description("Expand to view the marks options.")> _
Public Class CDocumentMarksProperties
    Inherits PropertiesBase


#Region "Properties"

    ''' <summary>
    ''' The "Yes" default comes from the initializer, not the constructor. Any string is accepted
    ''' and announced.
    ''' </summary>
    Private _marksVisible As String = "Yes"
    <Category("Format")> _
    <Description("Indicates whether the assigned possible marks for each question are displayed.")> _
    <TypeConverter(GetType(YesNoConverter))> _
    <PropGridX.DisplayName("Marks Visible")> _
    <PropertyOrder(8)> _
    Public Property MarksVisible() As String
        Get
            Return _marksVisible
        End Get
        Set(ByVal value As String)
            _marksVisible = value
            FireDocumentChanged()
        End Set
    End Property

    ''' <summary>
    ''' Has no initializer. The default font is assigned in the constructor.
    ''' </summary>
    Private _marksFont As String
    <Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The font used to display marks. Press the ellipsis button to display the font selector.")> _
    <PropGridX.DisplayName("Marks Font")> _
    <PropertyOrder(9)> _
    Public Property MarksFont() As String
        Get
            Return _marksFont
        End Get
        Set(ByVal value As String)
            ' Uses the same font validation as the parent object: an invalid string keeps the old
            ' font and raises nothing.
            If Utilities.IsValidFont(value) Then
                _marksFont = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' "Black" by initializer. Only validated colors replace it.
    ''' </summary>
    Private _marksColor As String = "Black"
    <Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    <Category("Format")> _
    <Description("The color used to display marks. Press the ellipsis button to display the color selector.")> _
    <PropGridX.DisplayName("Marks Color")> _
    <PropertyOrder(10)> _
Public Overridable Property MarksColor() As String
        Get
            Return _marksColor
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidColor(value) Then
                _marksColor = value
                FireDocumentChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Alignment text from MarksAlignmentConverter, default "Left", stored without checks.
    ''' </summary>
    Private _marksAlignment As String = "Left"
    <Category("Format")> _
    <Description("Indicates the alignment for the marks column.")> _
    <TypeConverter(GetType(MarksAlignmentConverter))> _
    <PropGridX.DisplayName("Marks Alignment")> _
    <PropertyOrder(11)> _
Public Property MarksAlignment() As String
        Get
            Return _marksAlignment
        End Get
        Set(ByVal value As String)
            _marksAlignment = value
            FireDocumentChanged()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The field initializers run before this body, so only the font default still needs assigning.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        _marksFont = Utilities.GetDefaultWorksheetFontString(12)
    End Sub

End Class
End Namespace
