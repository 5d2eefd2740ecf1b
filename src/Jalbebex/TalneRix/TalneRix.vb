Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices


Namespace Jalbebex.TalneRix

Partial Public Class TestDocument
Inherits UserControl

#Region " v.2.0.0 Toolbar Code "
    ''' <summary>
    ''' Runs the toolbar command named by strButton. Unknown names match no case and change nothing,
    ''' but the three button-state refreshes below still run. Any exception goes to HandleException
    ''' rather than to the caller.
    ''' </summary>
    Public Sub MainMenuSelection(ByVal strButton As String)
        Try
            'This is the menu that calls tha appropriate calls for
            'the print, page setup, and new item.
            'All other menu selections are handled by their respective toolbar.
            Select Case strButton
                Case "btnPrintDocument"
                    DocumentPrint()
                Case "btnPrintAnswerSheet"
                    AnswerSheetPrint()
                Case "btnSetupDocument"
                    DocumentPageSetup()
                Case "btnSetupAnswerSheet"
                    AnswerSheetPageSetup()
                Case "btnAddNewItem"
                    AddItem()
                Case "btnDeleteItem"
                    ' Deletes whichever item m_intCurrentItem points at when the button is
                    ' pressed.
                    DeleteItem(m_intCurrentItem)
                Case "btnFirstItem"
                    MoveFirst()
                Case "btnPreviousItem"
                    MovePrevious()
                Case "btnNextItem"
                    MoveNext()
                Case "btnLastItem"
                    MoveLast()
                Case "btnMoveItemUp"
                    MoveItemUp()
                Case "btnMoveItemDown"
                    MoveItemDown()
                Case "btnCutItems"
                    CutItem()
                Case "btnCopyItems"
                    CopyItem()
                Case "btnPasteItems"
                    PasteItem()
                Case "btnRandomizeItems"
                    RandomizeItems()
                Case "btnSpelling"
                    ' Spell check is ignored outside Design View.
                    If m_strCurrentView = "Design View" Then
                        SpellCheck()
                    End If
                Case "btnInsertSymbol"
                    InsertSymbol()
                Case "btnDocViewKey"
                    ' The key view toggles only in Document View. The button's Checked state and
                    ' KeyView are always set together, so they stay in step.
                    If m_strCurrentView = "Document View" Then
                        If btnDocument3.Checked Then
                            btnDocument3.Checked = False
                            Document.KeyView = False
                        Else
                            btnDocument3.Checked = True
                            Document.KeyView = True
                        End If
                        DocumentDrawPage()
                    End If
                Case "btnDocFirstPage"
                    ' Pages are zero-based. Moving back from page 0 does nothing and skips the
                    ' redraw.
                    If Document.PageCurrent > 0 Then
                        Document.PageCurrent = 0
                        DocumentDrawPage()
                    End If
                Case "btnDocPreviousPage"
                    If Document.PageCurrent > 0 Then
                        Document.PageCurrent -= 1
                        DocumentDrawPage()
                    End If
                Case "btnDocNextPage"
                    ' Valid pages run from 0 to Pages.Count - 1, so with 5 pages the last is 4.
                    ' With no pages this test is false at page 0, so nothing moves.
                    If Document.PageCurrent < Document.Pages.Count - 1 Then
                        Document.PageCurrent += 1
                        DocumentDrawPage()
                    End If
                Case "btnDocLastPage"
                    If Document.PageCurrent < Document.Pages.Count - 1 Then
                        Document.PageCurrent = Document.Pages.Count - 1
                        DocumentDrawPage()
                    End If
                Case "btnDocZoomOut"
                    ' Zoom moves in steps of 0.1. It is refused at or below 0.3 and at or above
                    ' 1.0. Only zoom changes call GetDocumentGraphics before redrawing; page moves
                    ' only redraw.
                    If Document.PageZoom > 0.3 Then
                        Document.PageZoom -= 0.1F
                        GetDocumentGraphics()
                        DocumentDrawPage()
                    End If
                Case "btnDocZoomIn"
                    If Document.PageZoom < 1.0 Then
                        Document.PageZoom += 0.1F
                        GetDocumentGraphics()
                        DocumentDrawPage()
                    End If
                Case "btnAnsViewKey"
                    ' Same toggle rule as the document key view, limited to Answer Sheet View.
                    If m_strCurrentView = "Answer Sheet View" Then
                        If btnAnswerSheet3.Checked Then
                            btnAnswerSheet3.Checked = False
                            AnswerSheet.KeyView = False
                        Else
                            btnAnswerSheet3.Checked = True
                            AnswerSheet.KeyView = True
                        End If
                        AnswerSheetDrawPage()
                    End If
                Case "btnAnsFirstPage"
                    If AnswerSheet.PageCurrent > 0 Then
                        AnswerSheet.PageCurrent = 0
                        AnswerSheetDrawPage()
                    End If
                Case "btnAnsPreviousPage"
                    If AnswerSheet.PageCurrent > 0 Then
                        AnswerSheet.PageCurrent -= 1
                        AnswerSheetDrawPage()
                    End If
                Case "btnAnsNextPage"
                    If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
                        AnswerSheet.PageCurrent += 1
                        AnswerSheetDrawPage()
                    End If
                Case "btnAnsLastPage"
                    If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
                        AnswerSheet.PageCurrent = AnswerSheet.Pages.Count - 1
                        AnswerSheetDrawPage()
                    End If
                Case "btnAnsZoomOut"
                    ' Same zoom limits and step as the document.
                    If AnswerSheet.PageZoom > 0.3 Then
                        AnswerSheet.PageZoom -= 0.1F
                        GetAnswerSheetGraphics()
                        AnswerSheetDrawPage()
                    End If
                Case "btnAnsZoomIn"
                    If AnswerSheet.PageZoom < 1.0 Then
                        AnswerSheet.PageZoom += 0.1F
                        GetAnswerSheetGraphics()
                        AnswerSheetDrawPage()
                    End If
            End Select
            ' Runs after every command, including ones that changed nothing, so button states are
            ' recomputed for all three views whichever command ran.
            EnableDisableDesignViewButtons()
            EnableDisableDocumentViewButtons()
            EnableDisableAnswerSheetViewButtons()
        Catch exp As Exception
            HandleException(Me.Name, exp)
        End Try
    End Sub
#End Region
#Region " New Code for Document and Answer Sheet viewing "

    ''' <summary>
    ''' Only Document View and Answer Sheet View are rebuilt. In any other view this only shows the
    ''' wait cursor.
    ''' </summary>
    Public Sub RefreshTest()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Select Case m_strCurrentView
                Case "Document View"
                    ' The changed flag is set before the view call, so it is already true when
                    ' DocumentView runs.
                    m_blnDocumentIsChanged = True
                    DocumentView()
                Case "Answer Sheet View"
                    m_blnAnswerSheetIsChanged = True
                    AnswerSheetView()
            End Select
        Catch exp As Exception
            HandleException(Me.Name, exp)
        Finally
            ' Runs even after an exception, so the wait cursor is never left showing.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private WithEvents btnDocument3 As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnAnswerSheet3 As DevComponents.DotNetBar.ButtonItem

#End Region

End Class
'***********************************************************
'*
'*  Class:  TestDocumentCollection
'*
'***********************************************************
Public Class TestDocumentCollection
Inherits CollectionBase
    ''' <summary>
    ''' Holds the open tests. Index records the position at the moment of adding.
    ''' </summary>
    Public Sub Add(ByVal TestDoc As TestDocument)
        'Purpose:   Adds an instance of TestDocument to a TestDocumentCollection instance
        'Inputs:    TestDoc As TestDocument
        'Returns:   Nothing
        Try
            List.Add(TestDoc)
            ' Read after List.Add, so Count - 1 is the new document's position; the first document
            ' added gets 0.
            TestDoc.Index = Count - 1
        Catch exp As Exception
            HandleException(m_strModuleName, exp)
        End Try
    End Sub
    Public Sub Add(ByVal TestDoc As TestDocument, ByVal strKey As String)
        'Purpose:   Adds an instance of TestDocument with a key to a TestDocumentCollection instance
        'Inputs:    TestDoc As TestDocument,  strKey As String
        'Returns:   Nothing
        Try
            List.Add(TestDoc)
            TestDoc.Key = strKey
            TestDoc.Index = Count - 1
        Catch exp As Exception
            HandleException(m_strModuleName, exp)
        End Try
    End Sub
    ''' <summary>
    ''' An index outside 0 to Count - 1 throws here; nothing is caught.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As TestDocument
        'Purpose:   Returns the TestDocument at a given index
        'Inputs:    index As Integer     index in the collection
        'Returns:   TestDocument
        Get
            Return CType(List.Item(index), TestDocument)
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal strKey As String) As TestDocument
        'Purpose:   Returns the TestDocument with a given key
        'Inputs:    Key As String      The key of the  TestDocument to be found
        'Returns:   TestDocument
        Get
            ' Returns the first document with a matching key; later duplicates are never reached.
            ' No match gives Nothing.
            If strKey <> Nothing Then
                For Each objTestDoc As TestDocument In List
                    If objTestDoc.Key = strKey Then
                        Return objTestDoc
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property
    Public Sub [Remove](ByVal index As Integer)
        'PROGRAMMER NOTES:
        'Purpose: Deletes the TestDocument at a specified index
        'Inputs:    index As Integer          index of the TestDocument
        '           to be deleted
        'Returns:   Nothing.
        Try
            ' A bad index shows a message box instead of throwing, so callers get no error back.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If
        Catch exp As Exception
            HandleException(m_strModuleName, exp)
        End Try

    End Sub
    Public Sub [Remove](ByVal strKey As String)
        'PROGRAMMER NOTES:
        'Purpose: Deletes the TestDocument with a given Key.
        'Inputs:    Key As String          key of the TestDocument
        '           to be deleted
        'Returns:   Nothing.
        Try
            If strKey <> Nothing Then
                'We have to find it and then call the remove from individual objects
                For i As Integer = 0 To Count - 1
                    If Item(i).Key = strKey Then
                        [Remove](i)
                        ' The loop's upper bound was fixed when the loop started, and the list is
                        ' now one shorter, so going on could read past the end. Only the first
                        ' matching key is removed.
                        Exit For
                    End If
                Next
            End If
        Catch exp As Exception
            HandleException(m_strModuleName, exp)
        End Try
    End Sub
    Private m_strModuleName As String = "TestDocumentCollection"
End Class

''' <summary>
''' Raw user32 clipboard calls. Win32 requires OpenClipboard to succeed before EmptyClipboard,
''' SetClipboardData or GetClipboardData. CloseClipboard must follow, or other programs cannot use
''' the clipboard.
''' </summary>
Public Class ClipboardAPI

    Public Declare Function OpenClipboard Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

    Public Declare Function EmptyClipboard Lib "user32.dll" () As Boolean

    Public Declare Function SetClipboardData Lib "user32.dll" (ByVal uFormat As Integer, ByVal hWnd As IntPtr) As IntPtr

    Public Declare Function CloseClipboard Lib "user32.dll" () As Boolean

    Public Declare Function GetClipboardData Lib "user32.dll" (ByVal uFormat As Integer) As IntPtr

    Public Declare Function IsClipboardFormatAvailable Lib "user32.dll" (ByVal uFormat As Integer) As Short

End Class
'***********************************************************
'*
'*  Class:  CRandomGenerator
'*
'***********************************************************
Public Class CRandomGenerator
    Private m_strModuleName As String = "CRandomGenerator"
    Private _objNumbers As New CNumberCollection
    Public Property Numbers() As CNumberCollection
        'Property:  Numbers
        'Purpose:   Gets or sets a CNumberCollection that
        '           holds the values to be randomized.
        'Inputs:    ByVal Value As CNumberCollection
        'Returns:   CNumberCollection
        Get
            Return _objNumbers
        End Get
        Set(ByVal Value As CNumberCollection)
            _objNumbers = Value
        End Set
    End Property
    ''' <summary>
    ''' Shuffles by drawing positions without replacement from Numbers. The array is passed ByVal,
    ''' but arrays are reference types, so writes to its elements reach the caller.
    ''' </summary>
    Public Sub RandomNumbers(ByVal intNumbers() As Integer)
        'Purpose:   Randomizes an integer array.
        'Inputs:   ByVal intNumbers As Integer() an array of integers to be
        '           randomized
        'Returns:   Nothing
        Dim i As Integer = 0
        Dim intCount As Integer = 0
        Dim intNumRand As Integer = 0
        Dim objNumber As CNumber
        ' Numbers is a field kept between calls, so it is cleared first. Randomize seeds Rnd from
        ' the system timer. Rnd returns a value from 0 up to but not including 1, so Int(intCount
        ' * Rnd()) lies in 0 to intCount - 1. For example, with 3 numbers left and Rnd at 0.7,
        ' index 2 is taken. Removing that entry and lowering intCount keeps the next draw inside
        ' what remains, so no position is used twice.
        Try
            'This collection will hold the numbers we are randomizing.
            Numbers.Clear()
            'get the number randomized
            intCount = UBound(intNumbers) + 1
            'Assign the numbers to the numbercollection
            For i = 0 To intCount - 1
                ' Number1 stores the zero-based position, and that is the value written back into
                ' the array.
                objNumber = New CNumber
                objNumber.Number1 = i
                Numbers.Add(objNumber)
            Next i
            'Initialize the random generator.
            Randomize()
            'Get the randomized numbers.
            For i = 0 To intCount - 1
                'Produce a random number from the set of numbers
                'available.
                intNumRand = CInt(Int(intCount * Rnd()))
                'We need to set the intNumbers array to that randomized number
                'The assumption here is that the Test create is built on a base
                'of 0 indexing.
                intNumbers(i) = Numbers(intNumRand).Number1
                'Remove this number from the original collection
                Numbers.Remove(intNumRand)
                'Set the upper bounds
                intCount = intCount - 1
            Next i
        Catch exp As Exception
            ' A Nothing array makes UBound throw and ends up here. Elements already written stay
            ' changed.
            HandleException(m_strModuleName, exp)
        End Try
    End Sub
End Class
'***********************************************************
'*
'*  Class:  CNumber
'*
'***********************************************************
Public Class CNumber
    Private _intNumber1 As Integer
    Private _intNumber2 As Integer
    Public Property Number1() As Integer
        'Property:  Number1
        'Purpose:   Gets or sets the first number in a
        '           Number Pair
        'Inputs:    ByVal Value As Integer
        'Returns:   Integer
        Get
            Return _intNumber1
        End Get
        Set(ByVal Value As Integer)
            _intNumber1 = Value
        End Set
    End Property
    Public Property Number2() As Integer
        'Property:  Number2
        'Purpose:   Gets or sets the second number in a
        '           Number pair.
        'Inputs:    ByVal Value As Integer 
        'Returns:   Integer
        Get
            Return _intNumber2
        End Get
        Set(ByVal Value As Integer)
            _intNumber2 = Value
        End Set
    End Property
End Class
Public Class CNumberCollection
    Inherits CollectionBase
    Public Sub Add(ByVal Number As CNumber)
        'Purpose:   Adds an instance of a CNumber to a
        '           CNumberCollection instance.
        'Inputs:    Number As CNumber   The instance of CNumber to be 
        '           added to the collection.
        'Returns:   Nothing
        Try
            List.Add(Number)
        Catch exp As Exception
            HandleException(m_strModuleName, exp)
        End Try
    End Sub
    Public Sub [Remove](ByVal index As Integer)
        'PROGRAMMER NOTES:
        'Purpose: Deletes CNumber at a specified
        '           Index
        'Inputs:    index As Integer - index of the CNumber
        '           to be deleted.
        'Returns:   Nothing.
        Try
            ' A bad index shows a message box and removes nothing.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If
        Catch exp As Exception
            HandleException(m_strModuleName, exp)
        End Try

    End Sub
    Private m_strModuleName As String = "CNumberCollection"
    Default Public ReadOnly Property Item(ByVal index As Integer) As CNumber
        'Purpose:   Returns the CNumber at a give index
        'Inputs:    index As Integer
        'Returns:   CNumber
        Get
            ' A bad index is reported through HandleException and Nothing is returned, so callers
            ' must check for Nothing.
            Try
                Return CType(List.Item(index), CNumber)
            Catch exp As Exception
                HandleException(m_strModuleName, exp)
                Return Nothing
            End Try
        End Get
    End Property
End Class
End Namespace
