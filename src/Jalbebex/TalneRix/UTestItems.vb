' Models the editable parts of a test document. UTestItem is a base control for one test item.
' UTestItemCollection keeps those items in insertion order and finds them by position or by key.
' CDocProperties and CDocumentMarksProperties hold document-wide formatting and page settings as
' strings that a property grid edits. Items report edits by raising their own events through the
' Fire methods, and the property classes report edits by calling FireDocumentChanged from their
' setters. Font and color setters validate first and drop a failing value, and errors in the
' collection and in EditPicture go to MExceptionHandler instead of reaching the caller.
Option Explicit On

Namespace Jalbebex.TalneRix
''' <summary>
''' Base for test-item editors. SetValues, SetFocus and SpellCheck have empty bodies here, so
''' calling them on a plain UTestItem does nothing, and derived items supply the behaviour by
''' overriding them.
''' </summary>
Public Class UTestItem
    ''' <summary>
    ''' Each instance creates its own TextBox as a field initializer, so it exists before the
    ''' constructor body runs.
    ''' </summary>
    Public CurrentTextBox As New TextBox

    ''' <summary>
    ''' Raised only through FireUpdateItemEvent, with the item as sender and empty EventArgs.
    ''' </summary>
    Event UpdateItem(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised only through FireItemChangedEvent, with the same sender and argument shape as
    ''' UpdateItem.
    ''' </summary>
    Event ItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Not assigned anywhere in this class, so it stays Nothing until other code sets it.
    ''' </summary>
    Public HelpBalloon As CHelpBalloon

    ''' <summary>
    ''' Written by UTestItemCollection.Add, and it stays 0 for an item that was never added.
    ''' </summary>
    Private _index As Integer = 0
    ''' <summary>
    ''' Set only by the keyed Add overload, so items added without a key keep String.Empty.
    ''' </summary>
    Private _key As String = String.Empty
    Private _type As String = String.Empty
    Private _isactive As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Plain storage with no range check. The collection writes Count - 1 here when the item is
    ''' appended.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal Value As Integer)
            _index = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal Value As String)
            _key = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return _type
        End Get
        Set(ByVal Value As String)
            _type = Value
        End Set
    End Property

    ''' <summary>
    ''' Hook for derived items to load their display from a data item, and the base ignores the
    ''' argument.
    ''' </summary>
    Public Overridable Sub SetValues(ByVal objDataItem As CDataItem)
    End Sub

    ''' <summary>
    ''' Hook for derived items to move input focus to their own control, and the base does nothing.
    ''' </summary>
    Public Overridable Sub SetFocus()
    End Sub

    ''' <summary>
    ''' A derived item can set the ByRef flag to tell the caller the user stopped the spell check,
    ''' while the base leaves the caller's value as it was.
    ''' </summary>
    Public Overridable Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
    End Sub

    ''' <summary>
    ''' Lets derived classes and owners raise UpdateItem, since Visual Basic allows RaiseEvent only
    ''' inside the class that declares the event.
    ''' </summary>
    Public Sub FireUpdateItemEvent()
        RaiseEvent UpdateItem(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same reason as FireUpdateItemEvent, for ItemChanged.
    ''' </summary>
    Public Sub FireItemChangedEvent()
        RaiseEvent ItemChanged(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Opens the picture editor modally and returns the image to keep. That is the editor's picture
    ''' on OK, the image passed in on any other dialog result, and Nothing if anything throws. With
    ''' img = Nothing the editor opens empty, and cancelling also returns Nothing, so a Nothing
    ''' result alone cannot tell cancel from failure.
    ''' </summary>
    Public Function EditPicture(ByVal img As Image) As Image
        ' Declared outside the Try so the Finally block can reach it, and it stays Nothing if the
        ' constructor throws.
        Dim dlgPicEditor As FPictureEditor = Nothing
        Try
            ' The wait cursor covers the construction of the editor form.
            Cursor.Current = Cursors.WaitCursor
            dlgPicEditor = New FPictureEditor
            ' The editor is prefilled only for a non-null image. Width and height are handed over
            ' so it starts at the picture's own size.
            If Not img Is Nothing Then
                dlgPicEditor.OriginalImage = img
                dlgPicEditor.PictureBox.Image = img
                dlgPicEditor.ImageWidth = img.Width
                dlgPicEditor.ImageHeight = img.Height
            End If
            ' Passing Me makes this control the owner of the modal dialog.
            Dim dlgResult As DialogResult = dlgPicEditor.ShowDialog(Me)
            If dlgResult = DialogResult.OK Then
                ' The edited image is read from the editor's picture box here, before the Finally
                ' block disposes the dialog.
                EditPicture = dlgPicEditor.PictureBox.Image
            Else
                EditPicture = img
            End If
        Catch excep As Exception
            ' Reports the error under this control's Name, then returns Nothing so the caller gets
            ' no exception.
            MExceptionHandler.HandleException(Me.Name, excep)
            EditPicture = Nothing
        Finally
            ' Runs on OK, cancel and error alike, so the default cursor is always restored. The
            ' dialog is disposed only if its construction succeeded.
            Cursor.Current = Cursors.Default
            If dlgPicEditor IsNot Nothing Then dlgPicEditor.Dispose()
        End Try
    End Function

End Class

''' <summary>
''' Ordered list of UTestItem objects over CollectionBase. Positions follow insertion order, keys
''' are not required to be unique, and every member reports errors through MExceptionHandler instead
''' of throwing.
''' </summary>
Public Class UTestItemCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Name passed to MExceptionHandler so reports from this collection can be told apart.
    ''' </summary>
    Private m_strModuleName As String = "UTestItemCollection"

    ''' <summary>
    ''' Appends the item, then reads Count, so Index equals the item's list position at that moment.
    ''' Adding to a collection that holds 3 items gives Count = 4 and stores Index = 3.
    ''' </summary>
    Public Sub Add(ByVal TestItem As UTestItem)
        Try
            List.Add(TestItem)
            TestItem.Index = Count - 1
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the single-argument Add, but it also stores the key. An existing key is not checked,
    ''' so a duplicate is accepted and key lookups then return the earlier item.
    ''' </summary>
    Public Sub Add(ByVal TestItem As UTestItem, ByVal strKey As String)
        Try
            List.Add(TestItem)
            TestItem.Key = strKey
            TestItem.Index = Count - 1
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    ''' <summary>
    ''' The valid range is 0 to Count - 1. With Count = 3, both 3 and -1 are refused. A refused
    ''' index shows a message box and leaves the list unchanged, and the caller receives no error.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        Try
            If index > Count - 1 Or index < 0 Then
                Windows.Forms.MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the first item whose key matches. A Nothing key, or a key that no item has,
    ''' leaves the list unchanged without any message.
    ''' </summary>
    Public Sub Remove(ByVal strKey As String)
        Try
            If strKey IsNot Nothing Then
                For Each TestItem As UTestItem In Me
                    If TestItem.Key = strKey Then
                        ' The position is looked up from the item's current place in the list, not
                        ' from the Index recorded when it was added. Nothing in this class renumbers
                        ' Index after a removal.
                        Dim intIndex As Integer = List.IndexOf(TestItem)
                        If intIndex > Count - 1 Or intIndex < 0 Then
                            Windows.Forms.MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(intIndex)
                        End If
                        ' Leaving the loop right after RemoveAt matters, because continuing to
                        ' enumerate a list that has just changed makes its enumerator throw.
                        Exit For
                    End If
                Next
            End If
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing instead of throwing for an index outside 0 to Count - 1, after the handler
    ''' has reported the exception, so callers must check the result for Nothing.
    ''' </summary>
    Default Public ReadOnly Property TestItem(ByVal index As Integer) As UTestItem
        Get
            Try
                ' CType fails if an element is not a UTestItem, and that failure is caught and
                ' reported like a bad index.
                Return CType(List.Item(index), UTestItem)
            Catch excep As Exception
                MExceptionHandler.HandleException(m_strModuleName, excep)
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Linear search that returns the first item whose Key equals strKey. A Nothing key or no match
    ''' returns Nothing without reporting anything. Both indexers are Default, so the argument type
    ''' picks the overload.
    ''' </summary>
    Default Public ReadOnly Property TestItem(ByVal strKey As String) As UTestItem
        Get
            Dim objTestItem As UTestItem = Nothing
            Try
                If strKey IsNot Nothing Then
                    ' The loop variable casts each element to UTestItem as it is read.
                    For Each objTestItem In Me
                        If objTestItem.Key = strKey Then
                            Return objTestItem
                        End If
                    Next
                End If
                Return Nothing
            Catch excep As Exception
                MExceptionHandler.HandleException(m_strModuleName, excep)
                Return Nothing
            End Try
        End Get
    End Property
End Class


''' <summary>
''' The class-level type converter is what a PropertyGrid asks for this object's properties. Each
''' visible property carries a category, display name, description and a PropertyOrder number. The
''' numbers here run 0 to 7 and then 12 to 26, and 8 to 11 are used by the properties of
''' CDocumentMarksProperties.
''' </summary>
<System.ComponentModel.TypeConverterAttribute(GetType(PropertyGridUtils.PropertiesDeluxeTypeConverter))> _
Public Class CDocProperties
    Inherits CPropertiesBase

    Private m_strModuleName As String = "CDocProperties"
    Public Sub New()
        Try

        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

#Region "Public Properties"
    <System.ComponentModel.Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Question Font"), _
    System.ComponentModel.Description("The font used to display the questions. Press the ellipsis button to display the font selector."), _
    PropertyGridUtils.PropertyOrderAttribute(0)> _
    Public Property QuestionFont() As String
        Get
            Return _questionFont
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidFont(Value) Then
                _questionFont = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Question Color"), _
    System.ComponentModel.Description("The color used to display the question. Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(1)> _
    Public Overridable Property QuestionColor() As String
        Get
            Return _questionColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _questionColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Key Color"), _
    System.ComponentModel.Description("The color used to display the answers on the answer key." & _
    "Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(2)> _
    Public Overridable Property KeyColor() As String
        Get
            Return _keyColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _keyColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.TypeConverter(GetType(DocumentColumnsConverter))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Columns"), _
    System.ComponentModel.Description("Determines the number of columns on the page."), _
    PropertyGridUtils.PropertyOrderAttribute(3)> _
    Public Property Columns() As String
        Get
            Return _columns
        End Get
        Set(ByVal Value As String)
            _columns = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Column Line Color"), _
    System.ComponentModel.Description("The color used to display the vertical column line." & _
    "Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(4), _
    System.ComponentModel.Editor(GetType(EditorColor), _
    GetType(Drawing.Design.UITypeEditor))> _
    Public Overridable Property ColumnLineColor() As String
        Get
            Return _columnLineColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _columnLineColor = Value
                MyColumnLineColor = GetColorFromString(_columnLineColor)
                FireDocumentChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the grid. Setting it directly neither updates ColumnLineColor nor raises a
    ''' change, so the two can differ until ColumnLineColor is assigned again. Both start as black.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property MyColumnLineColor() As Color
        Get
            Return _myColumnLineColor
        End Get
        Set(ByVal Value As Color)
            _myColumnLineColor = Value
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Item Spacing"), _
    System.ComponentModel.Description("Specifies the vertical spacing between each test item."), _
    PropertyGridUtils.PropertyOrderAttribute(5), _
    System.ComponentModel.TypeConverter(GetType(ItemSpacingConverter))> _
    Public Property ItemSpacing() As String
        Get
            Return _itemspacing
        End Get
        Set(ByVal Value As String)
            _itemspacing = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Element Spacing"), _
    System.ComponentModel.Description("Specifies the vertical spacing between each item or line within a test item."), _
    PropertyGridUtils.PropertyOrderAttribute(6), _
    System.ComponentModel.TypeConverter(GetType(ElementSpacingConverter))> _
    Public Property ElementSpacing() As String
        Get
            Return _elementspacing
        End Get
        Set(ByVal Value As String)
            _elementspacing = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Element Numbering"), _
    System.ComponentModel.Description("Determines the style that the element numbering is displayed in."), _
    PropertyGridUtils.PropertyOrderAttribute(7), _
    System.ComponentModel.TypeConverter(GetType(ElementNumberingConverter))> _
    Public Property ElementNumbering() As String
        Get
            Return _elementNumbering
        End Get
        Set(ByVal Value As String)
            _elementNumbering = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Section Title Font"), _
    System.ComponentModel.Description("The font used to display section titles. Press the ellipsis button to display the font selector."), _
    PropertyGridUtils.PropertyOrderAttribute(12)> _
    Public Property SectionTitleFont() As String
        Get
            Return _sectionTitleFont
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidFont(Value) Then
                _sectionTitleFont = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Section Title Color"), _
    System.ComponentModel.Description("The color used to display section titles. Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(13)> _
    Public Overridable Property SectionTitleColor() As String
        Get
            Return _sectionTitleColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _sectionTitleColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Marks"), _
    PropertyGridUtils.PropertyOrderAttribute(14)> _
    Public Property Marks() As CDocumentMarksProperties
        Get
            Return _docMarks
        End Get
        Set(ByVal Value As CDocumentMarksProperties)
            _docMarks = Value
        End Set
    End Property


    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Divider Width"), _
    System.ComponentModel.Description("Determines the width of the divider line."), _
    PropertyGridUtils.PropertyOrderAttribute(15), _
    System.ComponentModel.TypeConverter(GetType(LineWidthConverter))> _
    Public Property DividerWidth() As String
        Get
            Return _dividerWidth
        End Get
        Set(ByVal Value As String)
            _dividerWidth = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Divider Color"), _
    System.ComponentModel.Description("Sets the color used to display the divider line."), _
    PropertyGridUtils.PropertyOrderAttribute(16), _
    System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    Public Property DividerColor() As String
        Get
            Return _dividerColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _dividerColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Instructions Font"), _
    System.ComponentModel.Description("The font used to display instructions. Press the ellipsis button to display the font selector."), _
    PropertyGridUtils.PropertyOrderAttribute(17)> _
    Public Property InstructionsFont() As String
        Get
            Return _instructionsFont
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidFont(Value) Then
                _instructionsFont = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Instructions Color"), _
    System.ComponentModel.Description("The color used to display instructions. Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(18)> _
    Public Overridable Property InstructionsColor() As String
        Get
            Return _instructionsColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _instructionsColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Picture Caption Font"), _
    System.ComponentModel.Description("The font used to display picture captions. Press the ellipsis button to display the font selector."), _
    PropertyGridUtils.PropertyOrderAttribute(19)> _
    Public Property CaptionFont() As String
        Get
            Return _captionFont
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidFont(Value) Then
                _captionFont = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Picture Caption Color"), _
    System.ComponentModel.Description("The color used to display picture captions. Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(20)> _
    Public Overridable Property CaptionColor() As String
        Get
            Return _captionColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _captionColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Answer Circles"), _
    System.ComponentModel.Description("Indicates whether answer circles are shown on the document."), _
    PropertyGridUtils.PropertyOrderAttribute(21), _
    System.ComponentModel.TypeConverter(GetType(YesNoConverter))> _
    Public Property ShowAnswerCircles() As String
        Get
            Return _answerCircles
        End Get
        Set(ByVal Value As String)
            _answerCircles = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Layout"), _
    PropertyGridUtils.DisplayNameAttribute("Multiple Choice Layout"), _
    System.ComponentModel.Description("Indicates the orientation of the Multiple Choice elements as they are shown on the document."), _
    PropertyGridUtils.PropertyOrderAttribute(22), _
    System.ComponentModel.TypeConverter(GetType(ChoicesLayoutConverter))> _
    Public Property MultipleChoiceLayout() As String
        Get
            Return _multipleChoiceLayout
        End Get
        Set(ByVal Value As String)
            _multipleChoiceLayout = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Layout"), _
    PropertyGridUtils.DisplayNameAttribute("True False Layout"), _
    System.ComponentModel.Description("Indicates the orientation of the True False elements as they are shown on the document."), _
    PropertyGridUtils.PropertyOrderAttribute(23), _
    System.ComponentModel.TypeConverter(GetType(ChoicesLayoutConverter))> _
    Public Property TrueFalseLayout() As String
        Get
            Return _trueFalseLayout
        End Get
        Set(ByVal Value As String)
            _trueFalseLayout = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Document Header"), _
    PropertyGridUtils.PropertyOrderAttribute(24)> _
    Public Property DocumentHeader() As CDocumentHeaderProperties
        Get
            Return _docHeader
        End Get
        Set(ByVal Value As CDocumentHeaderProperties)
            _docHeader = Value
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Page Header"), _
    PropertyGridUtils.PropertyOrderAttribute(25)> _
    Public Property PageHeader() As CPageHeaderProperties
        Get
            Return _pageHeader
        End Get
        Set(ByVal Value As CPageHeaderProperties)
            _pageHeader = Value
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Page Footer"), _
    PropertyGridUtils.PropertyOrderAttribute(26)> _
    Public Property Footer() As CFooterProperties
        Get
            Return _footer
        End Get
        Set(ByVal strValue As CFooterProperties)
            _footer = strValue
        End Set
    End Property

    ''' <summary>
    ''' Printer, paper, bounds and margin settings are all hidden from the grid. Their setters only
    ''' store the value, with no check and no change notification.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property PrinterName() As String
        Get
            Return _printerName
        End Get
        Set(ByVal Value As String)
            _printerName = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property PaperName() As String
        Get
            Return _paperName
        End Get
        Set(ByVal Value As String)
            _paperName = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property PaperSource() As String
        Get
            Return _paperSource
        End Get
        Set(ByVal Value As String)
            _paperSource = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property PaperWidth() As Integer
        Get
            Return _paperWidth
        End Get
        Set(ByVal Value As Integer)
            _paperWidth = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property PaperHeight() As Integer
        Get
            Return _paperHeight
        End Get
        Set(ByVal Value As Integer)
            _paperHeight = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property Landscape() As Boolean
        Get
            Return _landscape
        End Get
        Set(ByVal Value As Boolean)
            _landscape = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property BoundsWidth() As Integer
        Get
            Return _boundsWidth
        End Get
        Set(ByVal Value As Integer)
            _boundsWidth = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property BoundsHeight() As Integer
        Get
            Return _boundsHeight
        End Get
        Set(ByVal Value As Integer)
            _boundsHeight = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property MarginsLeft() As Integer
        Get
            Return _marginsLeft
        End Get
        Set(ByVal Value As Integer)
            _marginsLeft = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property MarginsRight() As Integer
        Get
            Return _marginsRight
        End Get
        Set(ByVal Value As Integer)
            _marginsRight = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property MarginsTop() As Integer
        Get
            Return _marginsTop
        End Get
        Set(ByVal Value As Integer)
            _marginsTop = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property MarginsBottom() As Integer
        Get
            Return _marginsBottom
        End Get
        Set(ByVal Value As Integer)
            _marginsBottom = Value
        End Set
    End Property
#End Region

#Region "private variables"
    ''' <summary>
    ''' Font defaults come from GetDefaultWorksheetFontString, using 12 for questions, captions and
    ''' marks, 14 for instructions, and 16 for section titles.
    ''' </summary>
    Private _questionFont As String = GetDefaultWorksheetFontString(12)
    Private _questionColor As String = "Black"
    Private _keyColor As String = "Red"
    Private _elementNumbering As String = "Upper Case"
    Private _answerCircles As String = "Yes"
    Private _columns As String = "1"
    Private _columnLineColor As String = "Black"
    ''' <summary>
    ''' Starts as the Color that matches the _columnLineColor string, so the pair agrees before any
    ''' setter runs.
    ''' </summary>
    Private _myColumnLineColor As Color = Color.Black
    Private _elementspacing As String = "2"
    Private _itemspacing As String = "10"
    Private _instructionsFont As String = GetDefaultWorksheetFontString(14)
    Private _instructionsColor As String = "Black"
    Private _captionFont As String = GetDefaultWorksheetFontString(12)
    Private _captionColor As String = "Black"
    Private _sectionTitleFont As String = GetDefaultWorksheetFontString(16)
    Private _sectionTitleColor As String = "Black"
    Private _dividerWidth As String = "3"
    Private _dividerColor As String = "Black"
    Private _multipleChoiceLayout As String = "1 Column"
    Private _trueFalseLayout As String = "1 Column"
    Private _printerName As String = String.Empty
    Private _paperSource As String = String.Empty
    Private _paperName As String = "Letter"
    ''' <summary>
    ''' The bounds defaults below equal the paper size, and landscape starts off.
    ''' </summary>
    Private _paperWidth As Integer = 850
    Private _paperHeight As Integer = 1100
    Private _landscape As Boolean = False
    Private _boundsWidth As Integer = 850
    Private _boundsHeight As Integer = 1100
    Private _marginsLeft As Integer = 100
    Private _marginsRight As Integer = 100
    Private _marginsTop As Integer = 100
    Private _marginsBottom As Integer = 100
    ''' <summary>
    ''' Each document creates its own nested property objects, so two documents share one only if a
    ''' setter hands them the same instance.
    ''' </summary>
    Private _docMarks As New CDocumentMarksProperties
    Private _docHeader As New CDocumentHeaderProperties
    Private _pageHeader As New CPageHeaderProperties
    Private _footer As New CFooterProperties
#End Region

End Class

''' <summary>
''' Nested marks settings, shown through OptionsConverter as one expandable entry under the
''' document's Marks property. Its setters follow the same validate-then-notify rules as
''' CDocProperties.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(OptionsConverter)), _
System.ComponentModel.Description("Expand to view the marks options.")> _
Public Class CDocumentMarksProperties
    Inherits CPropertiesBase
    Private m_strModuleName As String = "CDocumentMarksProperties"

    Public Sub New()
    End Sub

#Region "Public Properties"
    <System.ComponentModel.DescriptionAttribute("Indicates whether the " & _
        "assigned possible marks for each question are displayed."), _
            System.ComponentModel.CategoryAttribute("Format"), _
            PropertyGridUtils.DisplayNameAttribute("Marks Visible"), _
            PropertyGridUtils.PropertyOrderAttribute(8), _
            System.ComponentModel.TypeConverter(GetType(YesNoConverter))> _
    Public Property MarksVisible() As String
        Get
            Return _marksVisible
        End Get
        Set(ByVal Value As String)
            _marksVisible = Value
            FireDocumentChanged()
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Marks Font"), _
    System.ComponentModel.Description("The font used to display marks. Press the ellipsis button to display the font selector."), _
    PropertyGridUtils.PropertyOrderAttribute(9), _
    System.ComponentModel.Editor(GetType(EditorFont), GetType(Drawing.Design.UITypeEditor))> _
    Public Property MarksFont() As String
        Get
            Return _marksFont
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidFont(Value) Then
                _marksFont = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.Editor(GetType(EditorColor), GetType(Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Marks Color"), _
    System.ComponentModel.Description("The color used to display marks. Press the ellipsis button to display the color selector."), _
    PropertyGridUtils.PropertyOrderAttribute(10)> _
    Public Overridable Property MarksColor() As String
        Get
            Return _marksColor
        End Get
        Set(ByVal Value As String)
            If MUtilities.IsValidColor(Value) Then
                _marksColor = Value
                FireDocumentChanged()
            End If
        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Format"), _
    PropertyGridUtils.DisplayNameAttribute("Marks Alignment"), _
    System.ComponentModel.Description("Indicates the alignment for the marks column."), _
    PropertyGridUtils.PropertyOrderAttribute(11), _
    System.ComponentModel.TypeConverter(GetType(MarksAlignmentConverter))> _
    Public Property MarksAlignment() As String
        Get
            Return _marksAlignment
        End Get
        Set(ByVal Value As String)
            _marksAlignment = Value
            FireDocumentChanged()
        End Set
    End Property

#End Region

#Region "Private variables"
    ''' <summary>
    ''' The marks font starts from GetDefaultWorksheetFontString(12), the same call used for
    ''' question and caption fonts.
    ''' </summary>
    Private _marksVisible As String = "Yes"
    Private _marksFont As String = GetDefaultWorksheetFontString(12)
    Private _marksColor As String = "Black"
    Private _marksAlignment As String = "Left"
#End Region
End Class

End Namespace
