' Holds the footer settings of an answer sheet as string properties that a property grid edits,
' and each visible setter calls FireAnswerSheetChanged after the new value is stored. The font and
' the color are each kept twice: as a string shown in the grid and as a Font or Color object
' hidden from it, which the string setter rebuilds whenever it accepts a value. Values rejected by
' IsValidFont or IsValidColor are dropped silently, with no notification. The page-numbering
' setter additionally calls FirePropertiesRefresh.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing

Imports PropertyGridUtils

Namespace Jalbebex.TalneRix
<Serializable(), TypeConverter(GetType(OptionsConverter)), _
    System.ComponentModel.Description("Expand to view the footer options. The footer appears on all pages of the answer sheet.")> _
Public Class CAnsShtFooterProperties
    Inherits CPropertiesBase

    Dim m_strModuleName As String = "CAnsShtFooterProperties"

    Private _field1 As String = String.Empty
    ''' <summary>
    ''' The defaults pair up: PageNumbering starts as "Field 2", and Field2 starts with the text
    ''' "Auto Page Numbering".
    ''' </summary>
    Private _field2 As String = "Auto Page Numbering"
    Private _field3 As String = String.Empty
    ''' <summary>
    ''' The string and Font forms start from the same size argument, 12; after that, only the
    ''' FieldFont setter keeps them in step.
    ''' </summary>
    Private _fieldfont As String = GetDefaultWorksheetFontString(12)
    Private _myfieldfont As Font = GetDefaultWorksheetFont(12)
    Private _fieldcolor As String = "Black"
    Private _myfieldColor As Color = Color.Black
    ''' <summary>
    ''' Visible is a Yes/No string rather than a Boolean, and its drop-down comes from
    ''' YesNoConverter; the setter itself stores any string.
    ''' </summary>
    Private _footerVisible As String = "Yes"
    Private _pageNumbering As String = "Field 2"

    <PropertyOrder(0), _
        System.ComponentModel.TypeConverter(GetType(YesNoConverter)), _
        PropertyGridUtils.DisplayName("Visible"), _
    System.ComponentModel.Description("Indicates whether the footer is visible.")> _
    Public Property Visible() As String
        Get
            Return _footerVisible
        End Get
        Set(ByVal value As String)
            _footerVisible = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(1), _
        System.ComponentModel.Description("Determines the field to use for page numbering in the footer. Overwrites current field text."), _
        System.ComponentModel.TypeConverter(GetType(PageNumberConverter)), _
        PropertyGridUtils.DisplayName("Page Numbering")> _
    Public Property PageNumbering() As String
        Get
            Return _pageNumbering
        End Get
        Set(ByVal value As String)
            ' This is the only setter in this class that also calls FirePropertiesRefresh, and it
            ' does so after FireAnswerSheetChanged; the stored string is not checked against the
            ' converter's list.
            _pageNumbering = value
            FireAnswerSheetChanged()
            FirePropertiesRefresh()
        End Set
    End Property

    <PropertyOrder(2), _
    PropertyGridUtils.DisplayName("Field 1"), _
    System.ComponentModel.Description("Determines the text for the left aligned field.")> _
    Public Property Field1() As String
        Get
            Return _field1
        End Get
        Set(ByVal value As String)
            _field1 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(3), _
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

    <PropertyOrder(4), _
    PropertyGridUtils.DisplayName("Field 3"), _
    System.ComponentModel.Description("Determines the text for the right aligned field.")> _
    Public Property Field3() As String
        Get
            Return _field3
        End Get
        Set(ByVal value As String)
            _field3 = value
            FireAnswerSheetChanged()
        End Set
    End Property

    <PropertyOrder(5), _
    PropertyGridUtils.DisplayName("Field Font"), _
    System.ComponentModel.Description("The font used to display the header. Press the ellipsis button to display the font selection dialog box."), _
    System.ComponentModel.Editor(GetType(EditorFont), GetType(UITypeEditor))> _
    Public Property FieldFont() As String
        Get
            Return _fieldfont
        End Get
        Set(ByVal value As String)
            ' An invalid font string leaves both _fieldfont and MyFieldFont untouched and raises
            ' no change event.
            If IsValidFont(value) Then
                _fieldfont = value
                ' The Font is rebuilt from the stored string before the change is announced, so
                ' handlers that read MyFieldFont see the new font.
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
            ' Assigning here updates only the Font, and FieldFont keeps its old string, so the two
            ' can differ unless changes go through FieldFont.
            _myfieldfont = value
        End Set
    End Property

    <PropertyOrder(6), _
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
                ' This follows the FieldFont pattern: the Color is derived from the accepted
                ' string before notification, and an invalid color changes nothing.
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
            ' Direct assignment bypasses FieldColor and raises no change event.
            _myfieldColor = value
        End Set
    End Property

End Class
End Namespace
