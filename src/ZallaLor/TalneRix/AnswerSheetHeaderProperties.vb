' Holds the settings for an answer sheet's header and footer as string properties that a property
' grid edits, and supplies a converter that offers a fixed list of column counts. Each visible
' setter stores the new value and then calls FireAnswerSheetChanged. Font and color settings are
' kept twice: as the string the grid shows and as a parsed Font or Color, and the string setters
' update both together. The parsed values are hidden from the grid and are read back through the
' My* properties.
Imports System.ComponentModel

Namespace ZallaLor.TalneRix

''' <summary>
''' The header settings: a Yes/No visibility switch, two text fields, an optional box of lines and
''' an instructions text. Each font or color has its own style and is stored both as a string and as
''' its parsed object.
''' </summary>
<Serializable(), Description("Expand to view the answer sheet header options.")> _
<TypeConverter(GetType(OptionsConverter))> _
Public Class AnswerSheetHeaderProperties : Inherits PropertiesBase

    ''' <summary>
    ''' Field 1 starts with the label "Name:", and Field 2 starts empty.
    ''' </summary>
    Dim _field1 As String = "Name:"
    Dim _field2 As String = String.Empty
    Dim _linesVisible As String = "Yes"
    Dim _lineColor As String = "Black"
    ''' <summary>
    ''' The string field and its parsed twin start with matching values (both black), so a new
    ''' object is consistent before any setter runs.
    ''' </summary>
    Dim _mylineColor As Color = Color.Black
    Dim _lineWidth As String = "1"
    ''' <summary>
    ''' The font string and the Font object are both built from size 12, so the pair agrees from the
    ''' start.
    ''' </summary>
    Dim _fieldfont As String = Utilities.GetDefaultWorksheetFontString(12)
    Dim _myfieldfont As Font = Utilities.GetDefaultWorksheetFont(12)
    Dim _fieldcolor As String = "Black"
    Dim _myfieldColor As Color = Color.Black
    Dim _headerVisible As String = "Yes"
    Dim _instructions As String = ""
    ''' <summary>
    ''' The instructions default to size 10, two points smaller than the fields, and have their own
    ''' string and Font pair.
    ''' </summary>
    Dim _instructionsFont As String = Utilities.GetDefaultWorksheetFontString(10)
    Dim _instructionsColor As String = "Black"
    Dim _myInstructionsFont As Font = Utilities.GetDefaultWorksheetFont(10)
    Dim _myInstructionsColor As Color = Color.Black

    ''' <summary>
    ''' Indicates whether the header will display
    ''' </summary>
    ''' <value>Yes No</value>
    ''' <returns>Yes No</returns>
    <TypeConverter(GetType(YesNoConverter)), Description("Indicates whether the header is visible."), PropGridX.PropertyOrder(0), PropGridX.DisplayName("Visible")> _
    Public Property Visible() As String
        Get
            Return _headerVisible
        End Get
        Set(ByVal Value As String)
            ' This setter does no checking: whatever string it is given is stored, and a change is
            ' fired.
            _headerVisible = Value
            FireAnswerSheetChanged()
        End Set
    End Property


    <Description("Determines the text for the left aligned field."), PropGridX.PropertyOrder(1), PropGridX.DisplayName("Field 1")> _
    Public Property Field1() As String
        Get
            Return _field1
        End Get
        Set(ByVal value As String)
            _field1 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("Determines the text for the center field."), PropGridX.PropertyOrder(2), PropGridX.DisplayName("Field 2")> _
    Public Property Field2() As String
        Get
            Return _field2
        End Get
        Set(ByVal value As String)
            _field2 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("The font used to display the header. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor)), PropGridX.DisplayName("Field Font"), PropGridX.PropertyOrder(3)> _
    Public Property FieldFont() As String
        Get
            Return _fieldfont
        End Get
        Set(ByVal value As String)
            ' An invalid font string is ignored without any message. Neither field changes and no
            ' change event fires, so the string and the Font stay in step.
            If Utilities.IsValidFont(value) Then
                _fieldfont = value
                ' The string is stored first and then parsed. The result goes through MyFieldFont,
                ' whose setter only assigns the field.
                MyFieldFont = Utilities.GetFontFromShortString(_fieldfont)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is hidden from the grid. Its setter stores only the Font: it does not update
    ''' the FieldFont string and fires no change.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldFont() As Font
        Get
            Return _myfieldfont
        End Get
        Set(ByVal value As Font)
            _myfieldfont = value
        End Set
    End Property

    ''' <summary>
    ''' The color used to display the field's text
    ''' </summary>
    <Description("The color used to display the header text."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor)), PropGridX.DisplayName("Field Color"), PropGridX.PropertyOrder(4)> _
    Public Property FieldColor() As String
        Get
            Return _fieldcolor
        End Get
        Set(ByVal value As String)
            ' This works like FieldFont. A string that fails IsValidColor leaves both the text and
            ' the Color unchanged, and no event is raised.
            If Utilities.IsValidColor(value) Then
                _fieldcolor = value
                MyFieldColor = Utilities.GetColorFromString(_fieldcolor)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is hidden from the grid. Assigning it changes only the Color, not the
    ''' FieldColor string.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldColor() As Color
        Get
            Return _myfieldColor
        End Get
        Set(ByVal value As Color)
            _myfieldColor = value
        End Set
    End Property

    <Description("Indicates whether lines are drawn around the header."), TypeConverter(GetType(YesNoConverter)), PropGridX.DisplayName("Lines  Visible"), PropGridX.PropertyOrder(5)> _
    Public Property LinesVisible() As String
        Get
            Return _linesVisible
        End Get
        Set(ByVal Value As String)
            ' This setter accepts any string without checking it, the same as Visible.
            _linesVisible = Value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("The color used to display the header line."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor)), PropGridX.DisplayName("Line Color"), PropGridX.PropertyOrder(6)> _
    Public Property LineColor() As String
        Get
            Return _lineColor
        End Get
        Set(ByVal value As String)
            ' This works the same way as the field color check. The line color text and
            ' MyLineColor change only together, and only for a valid color.
            If Utilities.IsValidColor(value) Then
                _lineColor = value
                MyLineColor = Utilities.GetColorFromString(_lineColor)
                FireAnswerSheetChanged()
            End If

        End Set
    End Property

    <Browsable(False)> _
    Public Property MyLineColor() As Color
        Get
            Return _mylineColor
        End Get
        Set(ByVal value As Color)
            _mylineColor = value
        End Set
    End Property

    ''' <summary>
    ''' The line width is kept as text, with "1" as the default. This setter does not parse or limit
    ''' it.
    ''' </summary>
    <TypeConverter(GetType(LineWidthConverter)), Description("Determines the width of the header line."), PropGridX.DisplayName("Line Width"), PropGridX.PropertyOrder(7)> _
    Public Property LineWidth() As String
        Get
            Return _lineWidth
        End Get
        Set(ByVal Value As String)
            _lineWidth = Value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("Determines the text for the instructions."), PropGridX.PropertyOrder(12), PropGridX.DisplayName("Instructions")> _
    Public Property Instructions() As String
        Get
            Return _instructions
        End Get
        Set(ByVal value As String)
            ' The instructions start as an empty string, and any text is stored as given.
            _instructions = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Category("Format"), Description("The font used to display the instructions. Press the ellipsis button to display the font selector."), PropGridX.DisplayName("Instructions Font"), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor)), PropGridX.PropertyOrder(13)> _
    Public Property InstructionsFont() As String
        Get
            Return _instructionsFont
        End Get
        Set(ByVal value As String)
            If Utilities.IsValidFont(value) Then
                _instructionsFont = value
                ' This setter writes the backing field directly instead of going through
                ' MyInstructionsFont. The result is the same, because that property only assigns
                ' the field.
                _myInstructionsFont = Utilities.GetFontFromShortString(_instructionsFont)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property MyInstructionsFont() As Font
        Get
            Return _myInstructionsFont
        End Get
        Set(ByVal value As Font)
            _myInstructionsFont = value
        End Set
    End Property

    <Category("Format"), Description("Sets the color used to display the instructions."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor)), PropGridX.DisplayName("Instructions Color"), PropGridX.PropertyOrder(14)> _
    Public Property InstructionsColor() As String
        Get
            Return _instructionsColor
        End Get
        Set(ByVal value As String)
            ' A valid color updates both the string and _myInstructionsColor. An invalid one
            ' leaves both as they were and raises no change.
            If Utilities.IsValidColor(value) Then
                _instructionsColor = value
                _myInstructionsColor = Utilities.GetColorFromString(_instructionsColor)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is hidden from the grid. Its setter changes only the Color, not the
    ''' InstructionsColor string.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyInstructionsColor() As Color
        Get
            Return _myInstructionsColor
        End Get
        Set(ByVal value As Color)
            _myInstructionsColor = value
        End Set
    End Property
End Class


''' <summary>
''' The footer settings mirror the header's field, font and color handling. They have three text
''' fields and a choice of page numbering field, but no lines or instructions.
''' </summary>
<Serializable(), Description("Expand to view the footer options. The footer appears on all pages of the answer sheet.")> _
<TypeConverter(GetType(OptionsConverter))> _
Public Class AnswerSheetFooterProperties : Inherits PropertiesBase

    Dim _field1 As String = String.Empty
    ''' <summary>
    ''' The default Field 2 text matches the default page numbering choice of "Field 2" set below.
    ''' </summary>
    Dim _field2 As String = "Auto Page Numbering"
    Dim _field3 As String = String.Empty
    Dim _fieldfont As String = Utilities.GetDefaultWorksheetFontString(12)
    Dim _myfieldfont As Font = Utilities.GetDefaultWorksheetFont(12)
    Dim _fieldcolor As String = "Black"
    Dim _myfieldColor As Color = Color.Black
    Dim _footerVisible As String = "Yes"
    ''' <summary>
    ''' Holds the name of the footer field used for page numbers, taken from the PageNumberConverter
    ''' choices.
    ''' </summary>
    Dim _pageNumbering As String = "Field 2"

    ''' <summary>
    ''' Indicates whether the footer will display
    ''' </summary>
    ''' <value>Yes No</value>
    ''' <returns>Yes No</returns>
    <TypeConverter(GetType(YesNoConverter)), Description("Indicates whether the footer is visible."), PropGridX.PropertyOrder(0), PropGridX.DisplayName("Visible")> _
    Public Property Visible() As String
        Get
            Return _footerVisible
        End Get
        Set(ByVal Value As String)
            _footerVisible = Value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("Determines the field to use for page numbering in the footer. Overwrites current field text."), PropGridX.PropertyOrder(1), PropGridX.DisplayName("Page Numbering"), TypeConverter(GetType(PageNumberConverter))> _
    Public Property PageNumbering() As String
        Get
            Return _pageNumbering
        End Get
        Set(ByVal value As String)
            ' This setter stores only the name and does not change Field1, Field2 or Field3
            ' itself.
            _pageNumbering = value
            FireAnswerSheetChanged()
            ' This is the only setter in the file that calls FirePropertiesRefresh after the
            ' change notice. The grid can then read the other footer values again once the page
            ' numbering choice has moved.
            FirePropertiesRefresh()
        End Set
    End Property

    <Description("Determines the text for the left aligned field."), PropGridX.PropertyOrder(2), PropGridX.DisplayName("Field 1")> _
    Public Property Field1() As String
        Get
            Return _field1
        End Get
        Set(ByVal value As String)
            _field1 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("Determines the text for the center field."), PropGridX.PropertyOrder(3), PropGridX.DisplayName("Field 2")> _
    Public Property Field2() As String
        Get
            Return _field2
        End Get
        Set(ByVal value As String)
            _field2 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("Determines the text for the right aligned field."), PropGridX.PropertyOrder(4), PropGridX.DisplayName("Field 3")> _
    Public Property Field3() As String
        Get
            Return _field3
        End Get
        Set(ByVal value As String)
            _field3 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <Description("The font used to display the header. Press the ellipsis button to display the font selection dialog box."), Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor)), PropGridX.DisplayName("Field Font"), PropGridX.PropertyOrder(5)> _
    Public Property FieldFont() As String
        Get
            Return _fieldfont
        End Get
        Set(ByVal value As String)
            ' As in the header, an invalid font string changes nothing and raises no event.
            If Utilities.IsValidFont(value) Then
                _fieldfont = value
                MyFieldFont = Utilities.GetFontFromShortString(_fieldfont)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is hidden from the grid. Setting it changes only the Font, not FieldFont's
    ''' string.
    ''' </summary>
    <Browsable(False)> _
    Public Property MyFieldFont() As Font
        Get
            Return _myfieldfont
        End Get
        Set(ByVal value As Font)
            _myfieldfont = value
        End Set
    End Property

    ''' <summary>
    ''' The color used to display the field's text
    ''' </summary>
    <Description("The color used to display the header text."), Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor)), PropGridX.DisplayName("Field Color"), PropGridX.PropertyOrder(6)> _
    Public Property FieldColor() As String
        Get
            Return _fieldcolor
        End Get
        Set(ByVal value As String)
            ' Only a color accepted by IsValidColor reaches the string and MyFieldColor, and only
            ' then does a change fire.
            If Utilities.IsValidColor(value) Then
                _fieldcolor = value
                MyFieldColor = Utilities.GetColorFromString(_fieldcolor)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property MyFieldColor() As Color
        Get
            Return _myfieldColor
        End Get
        Set(ByVal value As Color)
            _myfieldColor = value
        End Set
    End Property

End Class

''' <summary>
''' Gives a string property a drop-down of column counts. The values stay strings, so callers must
''' parse them to get numbers.
''' </summary>
Public Class AnswerSheetColumnsConverter : Inherits StringConverter

    ''' <summary>
    ''' Returning True tells the grid that a list of standard values exists, so it shows a
    ''' drop-down.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function 'GetStandardValuesSupported()

    Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
        ' In VB, Cats(3) sets the upper bound rather than the length, so the array has four slots,
        ' 0 to 3, one for each choice "1" to "4".
        Dim Cats(3) As String
        Cats(0) = "1"
        Cats(1) = "2"
        Cats(2) = "3"
        Cats(3) = "4"

        ' The grid shows the entries in array order, so the list reads 1, 2, 3, 4.
        Return New StandardValuesCollection(Cats)
    End Function 'GetStandardValues()

    ''' <summary>
    ''' Returning True makes the list exclusive, so the grid offers only these four values instead
    ''' of free text.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function 'GetStandardValuesExclusive()
End Class
End Namespace
