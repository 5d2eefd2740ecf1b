' Supports a test-editing user control with Design, Document and Answer Sheet tabs. One shared
' PropertyGrid is moved between two panels depending on the tab, and the expanded state of its
' named categories is written to and read back from ApplicationSettings. Splitter drags are
' clamped to fixed pixel limits and the resulting panel widths are stored in ApplicationSettings.
' Menu command strings are dispatched to editing, page navigation and zoom actions, after which
' every button group is refreshed. The file also holds a keyed collection of these controls, and a
' shuffler that fills an integer array from a pool of CNumber values held in a CNumberCollection.
Imports ZallaLor
Imports Crownwood.DotNetMagic.Controls
Imports Crownwood.DotNetMagic.Common
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Collections.Generic
Imports PropGridX.PropertyGridEx

Namespace ZallaLor.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

#Region "Private Variables"

#End Region

#Region " Form Layout "

    ''' <summary>
    ''' The tab title decides what the single shared PropertyGrid shows and which panel owns it:
    ''' document properties go into pnlPropertyGrid1 and answer sheet properties into
    ''' pnlPropertyGrid2. Design View keeps the current selection, but PropertyGridLayout still runs
    ''' afterwards in every case, so saved expanded states are reapplied.
    ''' </summary>
    Public Sub ChangePropertyGridSelection()
        Cursor.Current = Cursors.WaitCursor

        Select Case TabControl.SelectedTab.Title
            Case "Design View"
                ' do not change

            Case "Document View"
                ' Layout is suspended while the selection, parent and sort change, so the grid
                ' lays out once at ResumeLayout rather than after each step.
                PropertyGrid.SuspendLayout()

                ' to get rid of the jumpy performance
                PropertyGrid.SelectedObject = Document.Properties
                PropertyGrid.Parent = pnlPropertyGrid1
                PropertyGrid.BringToFront()

                ' NoSort shows properties in the order the grid receives them rather than
                ' alphabetically.
                PropertyGrid.PropertySort = PropertySort.NoSort
                PropertyGrid.HelpVisible = True

                PropertyGrid.ResumeLayout()

                ' Buttons are refreshed only after the grid has settled, and only for the view
                ' just shown.
                EnableDisableDocumentViewButtons()

            Case "Answer Sheet View"
                PropertyGrid.SuspendLayout()

                ' to get rid of the jumpy performance
                PropertyGrid.SelectedObject = AnswerSheet.Properties
                PropertyGrid.Parent = pnlPropertyGrid2
                PropertyGrid.BringToFront()

                PropertyGrid.PropertySort = PropertySort.NoSort
                PropertyGrid.HelpVisible = True

                PropertyGrid.ResumeLayout()

                EnableDisableAnswerSheetViewButtons()

        End Select

        PropertyGridLayout()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Records in ApplicationSettings whether each known category (Marks, Document Header, Page
    ''' Header, Header, Page Footer, Footer) is expanded, so that PropertyGridLayout can restore it.
    ''' It starts at the selected item, climbs toward the root, and then scans that item's children
    ''' and grandchildren.
    ''' </summary>
    Public Sub PropertyGridSaveLayout()
        Dim g As GridItem, g1 As GridItem, g2 As GridItem

        Try
            g2 = PropertyGrid.SelectedGridItem
            Try
                ' With no selected item, g2 is Nothing, so reading Parent throws and the method
                ' returns without saving anything.
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            ' The walk climbs only when a parent exists. Once the root is reached, g stays Nothing
            ' and the remaining steps leave g2 unchanged. Example: a selection two levels deep
            ' reaches the root after two climbs, and the last two steps do nothing.
            If g IsNot Nothing Then g2 = g2.Parent
            Try
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            Try
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            Try
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            ' Only two levels below g2 are inspected, so a category nested deeper than a
            ' grandchild is neither saved nor restored.
            For Each g1 In g2.GridItems
                If g1.GridItems.Count > 0 Then
                    For Each g In g1.GridItems
                        ' Labels are compared exactly, so "Header" does not match "Page Header" or
                        ' "Document Header". When several items share a label, the last one
                        ' visited decides the stored value.
                        If g.Label.ToString = "Marks" Then FWorkspace.ApplicationSettings.DocumentMarksExpanded = g.Expanded
                        If g.Label.ToString = "Document Header" Then FWorkspace.ApplicationSettings.DocumentHeaderExpanded = g.Expanded
                        If g.Label.ToString = "Page Header" Then FWorkspace.ApplicationSettings.PageHeaderExpanded = g.Expanded
                        If g.Label.ToString = "Header" Then FWorkspace.ApplicationSettings.HeaderExpanded = g.Expanded
                        If g.Label.ToString = "Page Footer" Then FWorkspace.ApplicationSettings.PageFooterExpanded = g.Expanded
                        If g.Label.ToString = "Footer" Then FWorkspace.ApplicationSettings.FooterExpanded = g.Expanded
                    Next
                End If
                ' A child is checked after its own children, so its value wins over a grandchild
                ' with the same label.
                If g1.Label.ToString = "Marks" Then FWorkspace.ApplicationSettings.DocumentMarksExpanded = g1.Expanded
                If g1.Label.ToString = "Document Header" Then FWorkspace.ApplicationSettings.DocumentHeaderExpanded = g1.Expanded
                If g1.Label.ToString = "Page Header" Then FWorkspace.ApplicationSettings.PageHeaderExpanded = g1.Expanded
                If g1.Label.ToString = "Header" Then FWorkspace.ApplicationSettings.HeaderExpanded = g1.Expanded
                If g1.Label.ToString = "Page Footer" Then FWorkspace.ApplicationSettings.PageFooterExpanded = g1.Expanded
                If g1.Label.ToString = "Footer" Then FWorkspace.ApplicationSettings.FooterExpanded = g1.Expanded
            Next
        Catch ex As Exception
            ' Failures other than a missing selection go to ExceptionHandler instead of
            ' propagating to the caller.
            ExceptionHandler.HandleException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors PropertyGridSaveLayout. It uses the same climb and the same two-level scan, but
    ''' writes the stored flags into each matching item's Expanded instead of reading them.
    ''' </summary>
    Private Sub PropertyGridLayout()
        Dim g As GridItem, g1 As GridItem, g2 As GridItem
        Try
            ' This walk climbs at most four levels from the selection before applying the saved
            ' expanded states. The exact label matches below must agree with the ones used when
            ' saving.
            g2 = PropertyGrid.SelectedGridItem
            Try
                ' A missing selection ends the method here silently rather than reaching the
                ' exception handler.
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            Try
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            Try
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            Try
                g = TryCast(g2.Parent, GridItem)
            Catch ex As Exception
                Return
            End Try

            If g IsNot Nothing Then g2 = g2.Parent
            ' Any item whose label matches none of the six keeps its current expanded state.
            For Each g1 In g2.GridItems
                If g1.GridItems.Count > 0 Then
                    For Each g In g1.GridItems
                        If g.Label.ToString = "Marks" Then g.Expanded = FWorkspace.ApplicationSettings.DocumentMarksExpanded
                        If g.Label.ToString = "Document Header" Then g.Expanded = FWorkspace.ApplicationSettings.DocumentHeaderExpanded
                        If g.Label.ToString = "Page Header" Then g.Expanded = FWorkspace.ApplicationSettings.PageHeaderExpanded
                        If g.Label.ToString = "Header" Then g.Expanded = FWorkspace.ApplicationSettings.HeaderExpanded
                        If g.Label.ToString = "Page Footer" Then g.Expanded = FWorkspace.ApplicationSettings.PageFooterExpanded
                        If g.Label.ToString = "Footer" Then g.Expanded = FWorkspace.ApplicationSettings.FooterExpanded
                    Next
                End If
                If g1.Label.ToString = "Marks" Then g1.Expanded = FWorkspace.ApplicationSettings.DocumentMarksExpanded
                If g1.Label.ToString = "Document Header" Then g1.Expanded = FWorkspace.ApplicationSettings.DocumentHeaderExpanded
                If g1.Label.ToString = "Page Header" Then g1.Expanded = FWorkspace.ApplicationSettings.PageHeaderExpanded
                If g1.Label.ToString = "Header" Then g1.Expanded = FWorkspace.ApplicationSettings.HeaderExpanded
                If g1.Label.ToString = "Page Footer" Then g1.Expanded = FWorkspace.ApplicationSettings.PageFooterExpanded
                If g1.Label.ToString = "Footer" Then g1.Expanded = FWorkspace.ApplicationSettings.FooterExpanded
            Next
        Catch ex As Exception
            ExceptionHandler.HandleException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the caller may close the test and False to keep it open. With no unsaved
    ''' changes there is no prompt. Otherwise Yes closes only if Save succeeds, No discards the
    ''' changes, and Cancel keeps the test open.
    ''' </summary>
    Public Function CloseTest() As Boolean
        If Not m_testIsChanged Then
            Return True
        Else
            Select Case MessageBox.Show(My.Resources.stringSaveChanges, _
                                        My.Application.Info.ProductName, _
                                        MessageBoxButtons.YesNoCancel, _
                                        MessageBoxIcon.Warning, _
                                        MessageBoxDefaultButton.Button1, _
                                        Utilities.GetMessageBoxOptions)
                Case DialogResult.Yes
                    If Save() = False Then
                        Return False
                    Else
                        Return True
                    End If
                Case DialogResult.No
                    Return True
                Case DialogResult.Cancel
                    Return False
            End Select
        End If
    End Function

    Public Sub Cleanup()
        ' cleans up any temp stored images,
        ' files that are not properly disposed of
        ' by the new DotNetMagic version that Crownwood
        ' just released
        ' no good place to put it where it can be guaranteed to happen
        ' should really write my own dnm components so it is dealt with properly
        Dim DataItem As DataItem
        ' Each image is disposed and its reference cleared, so a second Cleanup call skips it. Any
        ' exception ends the loop and is ignored, leaving later images undisposed.
        Try
            For Each DataItem In DataItems
                If DataItem.QuestionImage IsNot Nothing Then
                    DataItem.QuestionImage.Dispose()
                    DataItem.QuestionImage = Nothing
                End If
            Next
        Catch ex As Exception
            ' nothing
        End Try
    End Sub

#Region "Splitter Bar Moves"
    ' OK handles lots of things in here
    Private Sub Splitter1_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterDesignView.SplitterMoving
        ' component splitter that separates the grid area from the rest of the form
        If e.X < 530 Then
            ' Keeps the component splitter between 530 pixels and 150 pixels short of the
            ' workspace width. Example: with FWorkspace.Width 1200, a drag to 400 snaps to 530 and
            ' a drag to 1100 snaps to 1050. The floor is tested first, so on a workspace narrower
            ' than 680 the split stays at 530.
            e.SplitX = 530
        ElseIf e.X > FWorkspace.Width - 150 Then
            e.SplitX = FWorkspace.Width - 150
        End If
    End Sub

    Private Sub Splitter2_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterDocumentView.SplitterMoving
        ' component splitter that separates Property Grid 1 from the Design and Document view
        If e.X < 300 Then
            ' Same clamp with a 300 pixel floor. Example: at FWorkspace.Width 1000, the split
            ' stays within 300 to 850.
            e.SplitX = 300
        ElseIf e.X > FWorkspace.Width - 150 Then
            e.SplitX = FWorkspace.Width - 150
        End If
    End Sub

    Private Sub Splitter3_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterAnswerSheetView.SplitterMoving
        ' component splitter that separates Property Grid 2 from the Design and Answer Sheet view
        If e.X < 300 Then
            ' Uses the same limits as the document view splitter, so both property grid panels
            ' obey one range.
            e.SplitX = 300
        ElseIf e.X > FWorkspace.Width - 150 Then
            e.SplitX = FWorkspace.Width - 150
        End If
    End Sub

    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterDesignView.SplitterMoved
        ' component splitter that separates the grid area from the rest of the form
        ResizeControls()
        ' The stored value is PanelGridBase.Width after the move and after ResizeControls has run,
        ' not the event's split position.
        FWorkspace.ApplicationSettings.GridBaseWidth = PanelGridBase.Width
    End Sub

    ''' <summary>
    ''' Each property grid panel has its own stored width, so moving one splitter leaves the other
    ''' view's setting untouched.
    ''' </summary>
    Private Sub Splitter2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterDocumentView.SplitterMoved
        ' component splitter that separates Property Grid 1 from the Design and Document view
        FWorkspace.ApplicationSettings.PropertyGrid1BaseWidth = pnlPropertyGrid1.Width
    End Sub

    Private Sub Splitter3_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitterAnswerSheetView.SplitterMoved
        ' component splitter that separates Property Grid 2 from the Design and Answer Sheet view
        FWorkspace.ApplicationSettings.PropertyGrid2BaseWidth = pnlPropertyGrid2.Width
    End Sub

#End Region

#End Region

#Region "Methods"


    ''' <summary>
    ''' Maps a command string to an action. Unknown strings do nothing, but the three button
    ''' refreshes at the end run on every call, so all button groups reflect the state after the
    ''' command.
    ''' </summary>
    Public Sub MainMenuSelection(ByVal button As String)
        Select Case button
            Case "PrintDocument"
                DocumentPrint()

            Case "PrintAnswerSheet"
                AnswerSheetPrint()

            Case "SetupDocument"
                DocumentPageSetup()

            Case "SetupAnswerSheet"
                AnswerSheetPageSetup()

            Case "DesignViewAddNewItem"
                AddItem()

            Case "DesignViewDeleteItems"
                ' Deletes the item tracked in m_currentDataItem; the caller passes no selection of
                ' its own.
                DeleteItem(m_currentDataItem)

            Case "DesignViewFirstItem"
                MoveFirst()

            Case "DesignViewPreviousItem"
                MovePrevious()

            Case "DesignViewNextItem"
                MoveNext()

            Case "DesignViewLastItem"
                MoveLast()

            Case "DesignViewMoveItemUp"
                MoveItemUp()

            Case "DesignViewMoveItemDown"
                MoveItemDown()

            Case "DesignViewCutItems"
                CutItem()

            Case "DesignViewCopyItems"
                CopyItem()

            Case "DesignViewPasteItems"
                PasteItem()

            Case "DesignViewRandomizeItems"
                RandomizeItems()

            Case "DesignViewSpellChecker"
                ' Spell checking and the key toggles act only while their own view is current.
                ' Otherwise the call goes straight to the button refresh.
                If m_currentView = "Design View" Then
                    SpellCheck()
                End If

            Case "DesignViewInsertSymbol"
                InsertSymbol()

            Case "DocumentViewKey"
                If m_currentView = "Document View" Then
                    If Document.KeyView Then
                        Document.KeyView = False
                    Else
                        Document.KeyView = True
                    End If
                    DocumentDrawPage()
                End If

            Case "DocumentViewFirstPage"
                ' Pages are numbered from zero, so valid pages run from 0 to Pages.Count - 1, and
                ' a redraw happens only when the page actually changes. Example: with 3 pages and
                ' page 2 showing, Next and Last do nothing.
                If Document.PageCurrent > 0 Then
                    Document.PageCurrent = 0
                    DocumentDrawPage()
                End If

            Case "DocumentViewPreviousPage"
                If Document.PageCurrent > 0 Then
                    Document.PageCurrent = Document.PageCurrent - 1
                    DocumentDrawPage()
                End If

            Case "DocumentViewNextPage"
                If Document.PageCurrent < Document.Pages.Count - 1 Then
                    Document.PageCurrent = Document.PageCurrent + 1
                    DocumentDrawPage()
                End If

            Case "DocumentViewLastPage"
                If Document.PageCurrent < Document.Pages.Count - 1 Then
                    Document.PageCurrent = Document.Pages.Count - 1
                    DocumentDrawPage()
                End If

            Case "DocumentViewZoomOut"
                ' Zoom moves in steps of 0.1. Zooming out is allowed only while the zoom is above
                ' 0.3, and zooming in only while it is below 1.0, so one step can land up to 0.1
                ' beyond either limit; for example, 0.35 zooms out to about 0.25.
                ' GetDocumentGraphics is called before each redraw that follows a zoom change.
                If Document.PageZoom > 0.3 Then
                    Document.PageZoom -= 0.1F
                    GetDocumentGraphics()
                    DocumentDrawPage()
                End If

            Case "DocumentViewZoomIn"
                If Document.PageZoom < 1.0 Then
                    Document.PageZoom += 0.1F
                    GetDocumentGraphics()
                    DocumentDrawPage()
                End If

            Case "AnswerSheetViewKey"
                If m_currentView = "Answer Sheet View" Then
                    If AnswerSheet.KeyView Then
                        AnswerSheet.KeyView = False
                    Else
                        AnswerSheet.KeyView = True
                    End If
                    AnswerSheetDrawPage()
                End If

            Case "AnswerSheetViewFirstPage"
                ' The answer sheet follows the same zero-based page rules and zoom limits as the
                ' document, using its own PageCurrent and PageZoom.
                If AnswerSheet.PageCurrent > 0 Then
                    AnswerSheet.PageCurrent = 0
                    AnswerSheetDrawPage()
                End If

            Case "AnswerSheetViewPreviousPage"
                If AnswerSheet.PageCurrent > 0 Then
                    AnswerSheet.PageCurrent = AnswerSheet.PageCurrent - 1
                    AnswerSheetDrawPage()
                End If

            Case "AnswerSheetViewNextPage"
                If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
                    AnswerSheet.PageCurrent = AnswerSheet.PageCurrent + 1
                    AnswerSheetDrawPage()
                End If

            Case "AnswerSheetViewLastPage"
                If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
                    AnswerSheet.PageCurrent = AnswerSheet.Pages.Count - 1
                    AnswerSheetDrawPage()
                End If

            Case "AnswerSheetViewZoomOut"
                If AnswerSheet.PageZoom > 0.3 Then
                    AnswerSheet.PageZoom -= 0.1F
                    GetAnswerSheetGraphics()
                    AnswerSheetDrawPage()
                End If

            Case "AnswerSheetViewZoomIn"
                If AnswerSheet.PageZoom < 1.0 Then
                    AnswerSheet.PageZoom += 0.1F
                    GetAnswerSheetGraphics()
                    AnswerSheetDrawPage()
                End If


        End Select

        EnableDisableDesignViewButtons()
        EnableDisableDocumentViewButtons()
        EnableDisableAnswerSheetViewButtons()
    End Sub

    ''' <summary>
    ''' Sets the changed flag for the current view before calling that view's method. Design View
    ''' has no branch, so for it only the cursor changes.
    ''' </summary>
    Public Sub RefreshTest()
        Cursor.Current = Cursors.WaitCursor

        Select Case m_currentView
            Case "Document View"
                m_blnDocumentIsChanged = True
                DocumentView()
            Case "Answer Sheet View"
                m_blnAnswerSheetIsChanged = True
                AnswerSheetView()
        End Select
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class

''' <summary>
''' A typed list of TestDocument controls, reachable by position or by the Key string given when a
''' document is added.
''' </summary>
Public Class TestDocumentCollection
    Inherits CollectionBase

    ' Indexer property
    Default Public ReadOnly Property Item(ByVal index As Integer) As TestDocument
        Get
            Return CType(List.Item(index), TestDocument)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal key As String) As TestDocument
        Get
            ' A Nothing key skips the search. Otherwise the first document with an equal Key is
            ' returned, so a duplicate key hides later documents; no match returns Nothing.
            If key <> Nothing Then
                For Each m As TestDocument In Me
                    If m.Key = key Then
                        Return m
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    Public Sub Add(ByVal testDoc As TestDocument)
        List.Add(testDoc)
        ' Index records the position just filled, which is Count - 1 after the add. Example:
        ' adding to a list of 2 gives Index 2.
        testDoc.Index = Count - 1
    End Sub

    Public Sub Add(ByVal testDoc As TestDocument, ByVal key As String)
        List.Add(testDoc)
        ' The key is not checked for uniqueness, and lookups by key find only the first match.
        testDoc.Key = key
        testDoc.Index = Count - 1
    End Sub

    Public Sub Remove(ByVal index As Integer)
        'Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            ' An out-of-range index is reported to the user in a message box rather than thrown,
            ' so callers get no sign that nothing was removed.
            MessageBox.Show(My.Resources.stringIndexNotValid, _
                            My.Application.Info.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1, _
                            Utilities.GetMessageBoxOptions)
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Remove(ByVal key As String)
        If key <> Nothing Then
            ' The loop bound is fixed at the starting Count, so Exit For is needed after a
            ' removal; continuing would read past the end of the shortened list.
            For i As Integer = 0 To Count - 1
                If Item(i).Key = key Then
                    Remove(i)
                    Exit For
                End If
            Next
        End If
    End Sub
End Class

''' <summary>
''' Shuffles a run of indices into a caller's array, using Numbers as the pool of values still
''' waiting to be drawn.
''' </summary>
Public Class RandomGenerator

    Private _objNumbers As New CNumberCollection
    Public ReadOnly Property Numbers() As CNumberCollection
        Get
            Return _objNumbers
        End Get
    End Property

    Public Sub RandomNumbers(ByVal numbers As Integer())
        Dim i As Integer
        Dim intIndex As Integer, objNumber As CNumber
        Dim intMaxIndex As Integer

        Me.Numbers.Clear()
        ' UBound is the last index, which is one less than the length. Example: a five-element
        ' array gives intMaxIndex 4, so the pool holds 0, 1, 2 and 3, and positions 0 to 3 receive
        ' them in random order.
        intMaxIndex = UBound(numbers)

        ' Loop through all the numbers.
        For i = 0 To intMaxIndex - 1
            objNumber = New CNumber()
            objNumber.Number1 = i
            Me.Numbers.Add(objNumber)
        Next

        ' Seed a new number.
        Randomize()

        ' Randomize seeds Rnd from the system timer, so successive calls give different orders.
        For i = 0 To intMaxIndex - 1
            ' Rnd returns a value from 0 up to but not including 1, so the pick lies between 0 and
            ' intMaxIndex - 1. The For bound was evaluated once at the start, so decrementing
            ' intMaxIndex below shrinks only the pick range, keeping it equal to the pool size
            ' after each removal.
            intIndex = CInt(Int(Rnd() * intMaxIndex))
            numbers(i) = Me.Numbers.Item(intIndex).Number1
            Me.Numbers.Remove(intIndex)
            intMaxIndex = intMaxIndex - 1
        Next
    End Sub
End Class

''' <summary>
''' Holds two integers; RandomGenerator stores each pool value in Number1.
''' </summary>
Public Class CNumber
    Private _intNumber1 As Integer
    Private _intNumber2 As Integer


    Public Property Number1() As Integer
        Get
            Return _intNumber1
        End Get
        Set(ByVal Value As Integer)
            _intNumber1 = Value
        End Set
    End Property

    Public Property Number2() As Integer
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

    ' Indexer property
    Default Public ReadOnly Property Item(ByVal index As Integer) As CNumber
        Get
            ' Any failure, such as an index outside the list, returns Nothing instead of throwing;
            ' RandomNumbers keeps its picks within the pool size.
            Try
                Return CType(List.Item(index), CNumber)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public Sub Add(ByVal number As CNumber)
        List.Add(number)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        'Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            ' As in TestDocumentCollection.Remove, a bad index shows a message box and leaves the
            ' list unchanged.
            MessageBox.Show(My.Resources.stringIndexNotValid, _
                            My.Application.Info.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1, _
                            Utilities.GetMessageBoxOptions)
        Else
            List.RemoveAt(index)
        End If
    End Sub
End Class
End Namespace
