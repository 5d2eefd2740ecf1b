' Holds the answer-sheet header settings edited in a property grid: visibility, two text fields,
' border lines and instructions text, each with its own font and color. Every visible setter
' stores its value and then calls FireAnswerSheetChanged. The font and color setters first require
' IsValidFont or IsValidColor and otherwise ignore the assignment. Each font or color is stored
' both as a grid-facing string and as a hidden Font or Color that the string setter rebuilds, so
' assign the string properties when the two forms must agree.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing

Imports PropertyGridUtils


Namespace Jalbebex.TalneRix
<System.Serializable(), _
    System.ComponentModel.Description("Expand to view the answer sheet header options."), _
        TypeConverter(GetType(OptionsConverter))> _
Public Class CAnsShtHeaderProperties
    Inherits CPropertiesBase

    Dim m_strModuleName As String = "CAnsShtHeaderProperties"

    ''' <summary>
    ''' Field1 defaults to a label text and Field2 to empty, so only the left field has text by
    ''' default.
    ''' </summary>
    Private _field1 As String = "Name:"
    Private _field2 As String = String.Empty
    Private _linesVisible As String = "Yes"
    Private _lineColor As String = "Black"
    Private _mylineColor As Color = Color.Black
    Private _lineWidth As String = "1"
    ''' <summary>
    ''' The field font pair is built from size argument 12, while the instructions pair below uses
    ''' 10.
    ''' </summary>
    Private _fieldfont As String = GetDefaultWorksheetFontString(12)
    Private _myfieldfont As Font = GetDefaultWorksheetFont(12)
    Private _fieldcolor As String = "Black"
    Private _myfieldColor As Color = Color.Black
    Private _headerVisible As String = "Yes"
    Private _instructions As String = ""
    Private _instructionsFont As String = GetDefaultWorksheetFontString(10)
    Private _instructionsColor As String = "Black"
    Private _myInstructionsFont As Font = GetDefaultWorksheetFont(10)
    Private _myInstructionsColor As Color = Color.Black

    <PropertyOrder(0), _
        PropertyGridUtils.DisplayName("Visible"), _
        System.ComponentModel.Description("Indicates whether the header is visible."), _
        TypeConverter(GetType(YesNoConverter))> _
    Public Property Visible() As String
        Get
            Return _headerVisible
        End Get
        Set(ByVal value As String)
            ' Any string is stored, not just Yes or No; YesNoConverter governs only editing in the
            ' grid.
            _headerVisible = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(1), _
    PropertyGridUtils.DisplayName("Field 1"), _
    System.ComponentModel.Description("Determines the text for the left aligned field.")> _
    Public Property Field1() As String
        Get
            Return _field1
        End Get
        Set(ByVal value As String)
            ' The text fields take any string, including an empty one, and always notify after
            ' storing it.
            _field1 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(2), _
    PropertyGridUtils.DisplayName("Field 2"), _
    System.ComponentModel.Description("Determines the text for the center field.")> _
    Public Property Field2() As String
        Get
            Return _field2
        End Get
        Set(ByVal value As String)
            _field2 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(3), _
    Description("The font used to display the header. Press the ellipsis button to display the font selection dialog box."), _
    System.ComponentModel.Editor(GetType(EditorFont), GetType(UITypeEditor)), _
    PropertyGridUtils.DisplayName("Field Font")> _
    Public Property FieldFont() As String
        Get
            Return _fieldfont
        End Get
        Set(ByVal value As String)
            ' A rejected font string leaves both forms unchanged and sends no notification.
            If IsValidFont(value) Then
                _fieldfont = value
                ' Rebuilding the Font before FireAnswerSheetChanged means listeners read the new
                ' MyFieldFont.
                MyFieldFont = GetFontFromShortString(_fieldfont)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property
    <Browsable(False)> _
    Public Property MyFieldFont() As Font
        Get
            Return _myfieldfont
        End Get
        Set(ByVal value As Font)
            ' Direct assignment skips FieldFont, so the string and Font can diverge and no change
            ' is announced.
            _myfieldfont = value
        End Set
    End Property

    <PropertyOrder(4), _
    PropertyGridUtils.DisplayName("Field Color"), _
    Description("The color used to display the header text."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Property FieldColor() As String
        Get
            Return _fieldcolor
        End Get
        Set(ByVal value As String)
            If IsValidColor(value) Then
                _fieldcolor = value
                ' The Color is derived from the accepted string before notifying, and an invalid
                ' name leaves both forms as they were.
                MyFieldColor = GetColorFromString(_fieldcolor)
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

    <PropertyOrder(5), _
    PropertyGridUtils.DisplayName("Lines  Visible"), _
    System.ComponentModel.Description("Indicates whether lines are drawn around the header."), _
    TypeConverter(GetType(YesNoConverter))> _
    Public Property LinesVisible() As String
        Get
            Return _linesVisible
        End Get
        Set(ByVal value As String)
            ' LinesVisible is a free string; YesNoConverter only shapes the choices offered in the
            ' grid.
            _linesVisible = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(6), _
    PropertyGridUtils.DisplayName("Line Color"), _
    System.ComponentModel.Description("The color used to display the header line."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Property LineColor() As String
        Get
            Return _lineColor
        End Get
        Set(ByVal value As String)
            If IsValidColor(value) Then
                _lineColor = value
                ' Line color follows the same order as the field color: store the string, derive
                ' the Color, then notify.
                MyLineColor = GetColorFromString(_lineColor)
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
            ' Setting the Color directly leaves the LineColor string unchanged.
            _mylineColor = value
        End Set
    End Property

    <PropertyOrder(7), _
    PropertyGridUtils.DisplayName("Line Width"), _
    Description("Determines the width of the header line."), _
    TypeConverter(GetType(LineWidthConverter))> _
    Public Property LineWidth() As String
        Get
            Return _lineWidth
        End Get
        Set(ByVal value As String)
            ' Any string is stored here; the LineWidthConverter attribute limits choices only when
            ' the value is edited through the grid.
            _lineWidth = value
            FireAnswerSheetChanged()
        End Set
    End Property

    ''' <summary>
    ''' PropertyOrder jumps from 7 to 12 here, and the instructions font and color carry
    ''' Category("Format") while the instructions text does not.
    ''' </summary>
    <PropertyOrder(12), _
        PropertyGridUtils.DisplayName("Instructions"), _
        Description("Determines the text for the instructions.")> _
    Public Property Instructions() As String
        Get
            Return _instructions
        End Get
        Set(ByVal value As String)
            ' Empty instructions are stored like any other value; nothing here treats them
            ' specially.
            _instructions = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(13), _
        PropertyGridUtils.DisplayName("Instructions Font"), _
        Category("Format"), _
    Description("The font used to display the instructions. Press the ellipsis button to display the font selector."), _
    System.ComponentModel.Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    Public Property InstructionsFont() As String
        Get
            Return _instructionsFont
        End Get
        Set(ByVal value As String)
            ' A font string that fails IsValidFont is ignored, so the old string and the old Font
            ' both remain.
            If IsValidFont(value) Then
                _instructionsFont = value
                ' Unlike FieldFont, this writes the backing field directly instead of going
                ' through MyInstructionsFont; the result is the same because that setter only
                ' assigns.
                _myInstructionsFont = GetFontFromShortString(_instructionsFont)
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

    <PropertyOrder(14), _
        PropertyGridUtils.DisplayName("Instructions Color"), _
        Category("Format"), _
    Description("Sets the color used to display the instructions."), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(UITypeEditor))> _
    Public Property InstructionsColor() As String
        Get
            Return _instructionsColor
        End Get
        Set(ByVal value As String)
            If IsValidColor(value) Then
                _instructionsColor = value
                ' This uses the same order as InstructionsFont: the backing Color field is written
                ' directly, then the change is announced.
                _myInstructionsColor = GetColorFromString(_instructionsColor)
                FireAnswerSheetChanged()
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property MyInstructionsColor() As Color
        Get
            Return _myInstructionsColor
        End Get
        Set(ByVal value As Color)
            ' Direct assignment leaves the InstructionsColor string as it was and raises no
            ' notification.
            _myInstructionsColor = value
        End Set
    End Property

End Class
End Namespace
