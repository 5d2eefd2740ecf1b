' Keeps the item list of a test document in step with its DataItems collection, and lets the user
' randomize, navigate, reorder, cut, copy, paste, delete and spell check items. m_intCurrentItem
' is one index shared by DataItems and the rows of ListView1. Most operations follow the same
' order: call UpdateCurrentItem to commit the editor into the item being left, change DataItems or
' the index, renumber with ResetQuestionNumbers, then rebuild the rows with RefreshList or patch
' them in place. After that they show the current item and call SetChangeSwitches. Errors are
' caught in each method and passed to HandleException.
Imports Com.Keyoti.RapidSpell
Imports PrintAdjust

Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

#Region "Local Variables"
#End Region

#Region "Document Specific Functions"

#Region "Sequence Controls"

#Region "Randomize Items"
    ''' <summary>
    ''' Shuffles the selected items among the slots they already occupy, so unselected items never
    ''' move. It can also randomize the inner elements of some item types, depending on the check
    ''' boxes in the FRandomize dialog.
    ''' </summary>
    Private Sub RandomizeItems()
        Try

            If Me.ListView1.SelectedItems.Count > 0 Then
                ' Commits pending editor changes before any item is shuffled, so edits to the
                ' current item are not lost.
                UpdateCurrentItem()
                Dim objRand As New FRandomize
                Dim LDialogResult As DialogResult
                'Get Dialog Results of Current Item to determine where we are going
                LDialogResult = objRand.ShowDialog(Me)

                ' A cancelled dialog leaves DataItems untouched and the change flags unset.
                If LDialogResult = Windows.Forms.DialogResult.Cancel Then
                    objRand.Dispose()
                    Exit Sub
                End If

                Dim intCounter As Integer = 0
                Dim intPosition As Integer = Me.ListView1.SelectedItems(0).Index
                Dim intLastPosition As Integer = Me.ListView1.SelectedItems(0).Index
                Dim intArray() As Integer = Nothing
                Dim lstNewDataOrder As New ListBox
                Dim objDataItem As CDataItem

                ' Records each selected index in intArray and collects the matching items in a
                ' ListBox that serves only as an object list. ReDim to intCounter + 1 keeps the
                ' array one longer than the count; with 3 selected rows it ends as (3), so UBound
                ' is 3 and the reselect loop below runs 0 to 2.
                For intCounter = 0 To Me.ListView1.SelectedItems.Count - 1
                    intLastPosition = Me.ListView1.SelectedItems(intCounter).Index
                    ReDim Preserve intArray(intCounter + 1)
                    intArray(intCounter) = intLastPosition
                    objDataItem = DataItems.Item(intLastPosition)
                    lstNewDataOrder.Items.Add(objDataItem)
                Next


                'randomize items
                If objRand.chkTestItems.Checked Then
                    ' RandomizeObjects returns a ListBox with the same items in a new order. Slot
                    ' i of that list is later written back to the original index intArray(i).
                    lstNewDataOrder = Jalbebex.TalneRix.MUtilities.RandomizeObjects(lstNewDataOrder)
                End If


                'individual items
                'options
                If objRand.chkChoiceElements.Checked Then
                    ' Only items typed exactly "Multiple Choice" are randomized here; the next two
                    ' loops do the same for "Order" and "Matching". An item type matched by none
                    ' of these loops keeps its inner order.
                    For intCounter = 0 To lstNewDataOrder.Items.Count - 1
                        objDataItem = CType(lstNewDataOrder.Items(intCounter), CDataItem)
                        If objDataItem.Type = "Multiple Choice" Then
                            objDataItem.Randomize()
                        End If
                    Next
                End If

                'Order
                If objRand.chkOrderElements.Checked Then
                    For intCounter = 0 To lstNewDataOrder.Items.Count - 1
                        objDataItem = CType(lstNewDataOrder.Items(intCounter), CDataItem)
                        If objDataItem.Type = "Order" Then
                            objDataItem.Randomize()
                        End If
                    Next
                End If

                'Matching
                If objRand.chkMatchElements.Checked Then
                    For intCounter = 0 To lstNewDataOrder.Items.Count - 1
                        objDataItem = CType(lstNewDataOrder.Items(intCounter), CDataItem)
                        If objDataItem.Type = "Matching" Then
                            objDataItem.Randomize()
                        End If
                    Next
                End If
                ' The dialog's check boxes have all been read by this point, so it can be
                ' disposed.
                objRand.Dispose()


                'replace items in collection
                For intCounter = 0 To Me.ListView1.SelectedItems.Count - 1
                    ' Inserting at the original index pushes the old entry down one place, and
                    ' Remove(index + 1) drops that displaced entry. For example, with selected
                    ' indices 1 and 4, shuffled item 0 lands at 1 and shuffled item 1 lands at 4.
                    intLastPosition = intArray(intCounter)
                    objDataItem = CType(lstNewDataOrder.Items(intCounter), CDataItem)
                    DataItems.Insert(intLastPosition, objDataItem)
                    DataItems.Remove(intLastPosition + 1)
                Next

            ' These steps sit inside the selection check. RefreshList clears the rows and selects
            ' only m_intCurrentItem, so the loop below reselects the original positions, which now
            ' hold the shuffled items.
            ReSetQuestionNumbers()
            RefreshList()

            ' UBound is one past the last filled slot, so subtracting 1 reselects exactly the rows
            ' that were shuffled.
            For intCounter = 0 To UBound(intArray) - 1
                Me.ListView1.Items(intArray(intCounter)).Selected = True
            Next

            ShowItem(False)

            SetChangeSwitches()
        End If
    Catch ex As Exception
        HandleException(Me.Name, ex)

    End Try
    End Sub
#End Region

    ''' <summary>
    ''' Any edit to items can affect the test, the document and the answer sheet, so all three flags
    ''' are set together.
    ''' </summary>
    Private Sub SetChangeSwitches()
        m_blnTestIsChanged = True
        m_blnDocumentIsChanged = True
        m_blnAnswerSheetIsChanged = True
    End Sub

#Region "Move First, Previous, Next and Last"
    Private Sub MoveFirst()
        Try
            ' Each move commits the editor before changing the index. The guard makes the call do
            ' nothing when already at the first item; MoveLast and MoveNext guard the other end
            ' the same way.
            If m_intCurrentItem > 0 Then
                UpdateCurrentItem()
                m_intCurrentItem = 0
                UpdateListView()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub MovePrevious()
        Try
            If m_intCurrentItem > 0 Then
                UpdateCurrentItem()
                m_intCurrentItem = m_intCurrentItem - 1
                UpdateListView()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub MoveNext()
        Try
            ' With 5 items the last index is 4, so MoveNext at 4 does nothing.
            If m_intCurrentItem < DataItems.Count - 1 Then
                UpdateCurrentItem()
                m_intCurrentItem = m_intCurrentItem + 1
                UpdateListView()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub MoveLast()
        Try
            If m_intCurrentItem < DataItems.Count - 1 Then
                UpdateCurrentItem()
                m_intCurrentItem = DataItems.Count - 1
                UpdateListView()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Clears any multi-row selection so only the current row stays selected, then scrolls it into
    ''' view and loads it into the editor. m_intCurrentItem must be a valid row index.
    ''' </summary>
    Private Sub UpdateListView()
        Try
            Me.ListView1.SelectedItems.Clear()
            Me.ListView1.Items(m_intCurrentItem).Selected = True
            Me.ListView1.EnsureVisible(m_intCurrentItem)
            ShowItem(False)
            EnableDisableDesignViewButtons()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

#Region "List Functions"
    ''' <summary>
    ''' Rewrites the texts and check states of the existing rows without rebuilding them. It assumes
    ''' row i belongs to DataItems item i.
    ''' </summary>
    Public Sub UpdateListValues()
        Try
            ' During loading the rows may not yet match DataItems, so no update is attempted.
            If m_blnTestLoading Then
                Exit Sub
            End If
            Dim objListItem As ListViewItem
            Dim objDataItem As CDataItem
            Dim strTemp As String
            Dim Counter As Integer = 0

            Me.ListView1.BeginUpdate()
            If DataItems.Count > 0 Then
                strTemp = String.Empty
                Dim DataItemList As CDataItemCollection
                DataItemList = DataItems
                ' Setting Checked below raises ItemCheck. The flag makes that handler return
                ' early, so IsActive is not written back and items are not renumbered during the
                ' update.
                m_blnBlockListViewItemCheck = True
                For Each objDataItem In DataItemList
                    Try
                        ' The local try means a row that fails to update is skipped and the loop
                        ' goes on with the next item. Unlike RefreshList, this method leaves row
                        ' colours unchanged.
                        objListItem = Me.ListView1.Items(Counter)
                        Counter = Counter + 1

                        objListItem.Checked = objDataItem.IsActive
                        objListItem.SubItems(0).Text = objDataItem.QuestionNumber.ToString
                        objListItem.SubItems(1).Text = objDataItem.Type.ToString

                        ' Non-question types carry no marks, so their marks column is blank.
                        ' Column 3 shows the trimmed text with returns stripped.
                        If objDataItem.Type.ToString = "Section Title" Or objDataItem.Type.ToString = "Picture" Or objDataItem.Type.ToString = "Divider" Or objDataItem.Type.ToString = "Instructions" Then
                            objListItem.SubItems(2).Text = String.Empty
                        Else
                            objListItem.SubItems(2).Text = objDataItem.Marks.ToString
                        End If

                        objListItem.SubItems(3).Text = Jalbebex.TalneRix.MUtilities.StripReturns(objDataItem.Text.Trim)

                    Catch ex As Exception
                    End Try
                Next
                m_blnBlockListViewItemCheck = False
            End If
            Me.ListView1.EndUpdate()

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds every row from DataItems and selects m_intCurrentItem. That index must be within
    ''' range whenever items exist, otherwise the selection throws and goes to HandleException.
    ''' </summary>
    Public Sub RefreshList()
        Try
            Dim objListItem As ListViewItem
            Dim objDataItem As CDataItem


            Dim strTemp As String
            Me.ListView1.BeginUpdate()
            Me.ListView1.Items.Clear()
            If DataItems.Count > 0 Then
                strTemp = String.Empty
                Dim DataItemList As CDataItemCollection
                DataItemList = DataItems
                ' Blocks ItemCheck while Checked is assigned to new rows, so building the list
                ' does not change IsActive or renumber items.
                m_blnBlockListViewItemCheck = True
                For Each objDataItem In DataItemList
                    objListItem = New ListViewItem(objDataItem.QuestionNumber)
                    ' ResetQuestionNumbers gives inactive items the number "X", so those rows are
                    ' drawn grey.
                    If objDataItem.QuestionNumber = "X" Then
                        objListItem.ForeColor = SystemColors.GrayText
                    Else
                        objListItem.ForeColor = SystemColors.WindowText
                    End If
                    objListItem.Checked = objDataItem.IsActive
                    objListItem.SubItems.Add(objDataItem.Type.ToString)

                    If objDataItem.Type.ToString = "Section Title" Or objDataItem.Type.ToString = "Picture" Or objDataItem.Type.ToString = "Divider" Or objDataItem.Type.ToString = "Instructions" Then
                        objListItem.SubItems.Add(String.Empty)
                    Else
                        objListItem.SubItems.Add(objDataItem.Marks.ToString)
                    End If

                    strTemp = Jalbebex.TalneRix.MUtilities.StripReturns(objDataItem.Text.Trim)

                    objListItem.SubItems.Add(strTemp)
                    Me.ListView1.Items.Add(objListItem)
                Next
                m_blnBlockListViewItemCheck = False

                ' Items.Clear removed any selection, so only the current row is selected after a
                ' rebuild; callers that need a multi-row selection restore it afterwards.
                Me.ListView1.Items(m_intCurrentItem).Selected = True
                Me.ListView1.EnsureVisible(m_intCurrentItem)
                ' Both controls are enabled only when items exist. An empty list skips this block
                ' and leaves their state to EnableDisableDesignViewButtons.
                Me.btnDesign1.Enabled = True
                Workspace.DotNetBarManager.Items.Item("btnAddNewItem").Enabled = True
            End If

            Me.ListView1.EndUpdate()
            EnableDisableDesignViewButtons()

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally

        End Try
    End Sub

    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        Try
            ' Clicks with X from 5 to 20 pixels do not switch items here.
            If e.X < 5 OrElse e.X > 20 Then
                If DataItems.Count > 0 Then
                    ' Holding only Shift extends a selection, so the current item does not change.
                    ' A single selected row becomes current after the old one is committed.
                    If Me.ListView1.SelectedItems.Count = 1 AndAlso Control.ModifierKeys <> Keys.Shift Then
                        UpdateCurrentItem()
                        m_intCurrentItem = Me.ListView1.SelectedItems(0).Index
                        ShowItem(False)
                    End If
                    EnableDisableDesignViewButtons()
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        Try
            ' Only the Up and Down arrows switch the current item on key release; other navigation
            ' keys just refresh the buttons.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                If Me.ListView1.SelectedItems.Count = 1 Then
                    UpdateCurrentItem()
                    m_intCurrentItem = Me.ListView1.SelectedItems(0).Index
                    ShowItem(False)
                End If
                EnableDisableDesignViewButtons()
            End If
        Catch ex As Exception

            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the row check box into the item's IsActive flag and renumbers. Returns early while
    ''' loading or while a rebuild holds m_blnBlockListViewItemCheck.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView1.ItemCheck
        Try
            If m_blnTestLoading Then
                Exit Sub
            End If
            If m_blnBlockListViewItemCheck Then
                Exit Sub
            End If

            If Me.ListView1.SelectedItems.Count > 1 Then
                ' Setting NewValue back to CurrentValue cancels the check change while more than
                ' one row is selected.
                e.NewValue = e.CurrentValue
                Exit Sub
            End If

            If e.NewValue = CheckState.Checked Then
                DataItems(e.Index).IsActive = True
            Else
                DataItems(e.Index).IsActive = False
            End If
            ' Renumbers DataItems first, then copies the new numbers into the existing rows
            ' without a rebuild. The editor is refreshed only when the toggled row is the current
            ' one, whose number may have changed.
            ResetQuestionNumbers()
            ResetListNumbers()
            If e.Index = m_intCurrentItem Then
                ShowItem(False)
            End If
            SetChangeSwitches()

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers active question items 1, 2, 3… in collection order. Active items of the four layout
    ''' types get an empty number, and inactive items get "X". For example, active Multiple Choice,
    ''' active Instructions, inactive Matching and active Order become "1", "", "X", "2".
    ''' </summary>
    Private Sub ResetQuestionNumbers()
        Try
            Dim objDataItem As CDataItem
            Dim intCurrentQuestionNumber As Integer
            Dim DataItemList As CDataItemCollection
            DataItemList = DataItems
            For Each objDataItem In DataItemList
                If objDataItem.IsActive Then
                    ' Layout types are not counted, so they leave no gaps in question numbering.
                    If objDataItem.Type <> "Instructions" And objDataItem.Type <> "Picture" And objDataItem.Type <> "Divider" And objDataItem.Type <> "Section Title" Then
                        intCurrentQuestionNumber += 1
                        objDataItem.QuestionNumber = intCurrentQuestionNumber.ToString
                    Else
                        objDataItem.QuestionNumber = String.Empty
                    End If
                Else
                    objDataItem.QuestionNumber = "X"
                End If
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each item's number and grey or normal colour into column 0 of its row. It only
    ''' touches the rows and does not renumber.
    ''' </summary>
    Private Sub ResetListNumbers()
        Try
            Dim objLItem As ListViewItem
            Dim objDataItem As CDataItem


            ' Runs only when there is exactly one row per item, because rows are paired with items
            ' by position.
            If DataItems.Count > 0 AndAlso DataItems.Count = Me.ListView1.Items.Count Then
                Dim DataItemList As CDataItemCollection
                DataItemList = DataItems
                Dim intCurrentQuestionNumber As Integer = 0
                For Each objDataItem In DataItemList

                    ' The counter here is a row index that rises for every item, not a question
                    ' number.
                    objLItem = Me.ListView1.Items(intCurrentQuestionNumber)
                    objLItem.SubItems(0).Text = objDataItem.QuestionNumber

                    If objDataItem.QuestionNumber = "X" Then
                        objLItem.ForeColor = SystemColors.GrayText
                    Else
                        objLItem.ForeColor = SystemColors.WindowText
                    End If
                    intCurrentQuestionNumber += 1

                Next

            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

#Region "Re-arrange Items"
    ''' <summary>
    ''' Moves every selected item up one place. It does nothing if the first selected row is already
    ''' at the top.
    ''' </summary>
    Private Sub MoveItemUp()
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then


                Dim intCounter As Integer = 0
                Dim intPosition As Integer = Me.ListView1.SelectedItems(0).Index
                Dim intLastPosition As Integer = Me.ListView1.SelectedItems(0).Index
                Dim intArray() As Integer = Nothing
                ' Only the first selected index is checked. The rows are moved from the top down,
                ' each into the slot just vacated or still held by the unselected item above the
                ' block.
                If intLastPosition > 0 Then
                    UpdateCurrentItem()

                    ' Indices come from the ListView, which is not rebuilt until after the loop,
                    ' so they are the original positions. intArray stores each new position (old −
                    ' 1) for reselection; for selection {2, 3} it becomes [1, 2].
                    For intCounter = 0 To Me.ListView1.SelectedItems.Count - 1
                        intLastPosition = Me.ListView1.SelectedItems(intCounter).Index
                        ReDim Preserve intArray(intCounter + 1)
                        intArray(intCounter) = intLastPosition - 1

                        Dim objDataItem As CDataItem = DataItems.Item(intLastPosition)
                        DataItems.Remove(intLastPosition)
                        DataItems.Insert(intLastPosition - 1, objDataItem)

                    Next intCounter

                    ' The current item follows the first selected row up one place.
                    m_intCurrentItem = intPosition - 1  'subtract one to move current item up
                    ReSetQuestionNumbers()
                    ' The flag is raised while RefreshList rebuilds the rows and cleared
                    ' afterwards; ShowItem is then called once explicitly after the selection is
                    ' restored.
                    m_blnBlockShowItem = True
                    RefreshList()
                    m_blnBlockShowItem = False

                    ' After RefreshList only the current row is selected. It is deselected here,
                    ' and the loop then reselects all moved rows, including that one.
                    Me.ListView1.SelectedItems(Me.ListView1.SelectedItems.Count - 1).Selected = False
                    For intCounter = 0 To UBound(intArray) - 1
                        Me.ListView1.Items(intArray(intCounter)).Selected = True
                    Next

                    ShowItem(False)
                    SetChangeSwitches()
                    EnableDisableDesignViewButtons()
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves every selected item down one place. It does nothing if the last selected row is
    ''' already at the bottom.
    ''' </summary>
    Private Sub MoveItemDown()
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then
                Dim intCounter As Integer = 0
                Dim intSecondCounter As Integer = 0
                Dim intPosition As Integer = Me.ListView1.SelectedItems(0).Index
                Dim intLastPosition As Integer = Me.ListView1.SelectedItems(Me.ListView1.SelectedItems.Count - 1).Index
                Dim intArray() As Integer = Nothing

                ' The index of the last selected row decides whether the block can move down.
                If intLastPosition < Me.ListView1.Items.Count - 1 Then
                    UpdateCurrentItem()

                    ' Rows are moved from the bottom of the selection upward, so each moves into a
                    ' slot its selected neighbour has already left. For selection {2, 3} of 5
                    ' rows, 3 goes to 4, then 2 goes to 3, and intArray becomes [4, 3].
                    For intCounter = Me.ListView1.SelectedItems.Count - 1 To 0 Step -1
                        intLastPosition = Me.ListView1.SelectedItems(intCounter).Index
                        ReDim Preserve intArray(intSecondCounter + 1)
                        intArray(intSecondCounter) = intLastPosition + 1

                        Dim objDataItem As CDataItem = DataItems.Item(intLastPosition)
                        DataItems.Remove(intLastPosition)
                        DataItems.Insert(intLastPosition + 1, objDataItem)
                        intSecondCounter += 1
                    Next intCounter

                    ' The current item becomes the first selected index + 1, which is 3 in the
                    ' example above.
                    m_intCurrentItem = intPosition + 1  'add one to move current item down

                    ReSetQuestionNumbers()
                    m_blnBlockShowItem = True
                    RefreshList()
                    m_blnBlockShowItem = False
                    ' This clears the single selection that RefreshList made, so that only the
                    ' moved rows end up selected.
                    Me.ListView1.SelectedItems(0).Selected = False
                    For intCounter = 0 To UBound(intArray) - 1
                        intSecondCounter = intArray(intCounter)
                        Me.ListView1.Items(intArray(intCounter)).Selected = True
                    Next

                    ShowItem(False)
                    SetChangeSwitches()
                    EnableDisableDesignViewButtons()
                End If
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

#Region "Cut, Copy, Paste and Delete Items"

    ''' <summary>
    ''' Replaces the clipboard contents with the GetCopy result of each selected item. DataItems and
    ''' the list are left unchanged.
    ''' </summary>
    Private Sub CopyItem()
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then
                ' The clipboard is cleared first so it holds only the latest selection.
                Workspace.ClipboardItems.Clear()

                Dim intCounter As Integer = 0
                Dim intItemNumber As Integer = 0
                Dim strTypeCheck As String = String.Empty
                Dim objDataItem As CDataItem

                For intCounter = 0 To Me.ListView1.SelectedItems.Count - 1
                    intItemNumber = Me.ListView1.SelectedItems(intCounter).Index
                    strTypeCheck = Me.ListView1.SelectedItems(intCounter).SubItems(1).Text
                    objDataItem = New CDataItem
                    ' What is stored is the object returned by GetCopy; the CDataItem created on
                    ' the line above is replaced at once.
                    objDataItem = DataItems.Item(intItemNumber).GetCopy
                    Workspace.ClipboardItems.Add(objDataItem)

                Next intCounter
            End If
            EnableDisableDesignViewButtons()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the clipboard the same way CopyItem does, then removes the selected items from the
    ''' document.
    ''' </summary>
    Private Sub CutItem()
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then
                Workspace.ClipboardItems.Clear()

                Dim intCounter As Integer = 0
                Dim intItemNumber As Integer = 0
                Dim strTypeCheck As String = String.Empty
                Dim objDataItem As CDataItem
                For intCounter = 0 To Me.ListView1.SelectedItems.Count - 1
                    intItemNumber = Me.ListView1.SelectedItems(intCounter).Index
                    strTypeCheck = Me.ListView1.SelectedItems(intCounter).SubItems(1).Text
                    objDataItem = New CDataItem
                    objDataItem = DataItems.Item(intItemNumber).GetCopy

                    Workspace.ClipboardItems.Add(objDataItem)

                Next intCounter

                ' Items are removed from the highest index down, so each removal leaves the
                ' indices still to be removed unchanged. For selection {1, 3}, item 3 goes first,
                ' then item 1.
                For intCounter = Me.ListView1.SelectedItems.Count - 1 To 0 Step -1
                    intItemNumber = Me.ListView1.SelectedItems(intCounter).Index
                    DataItems.Remove(intItemNumber)
                Next intCounter
                ResetQuestionNumbers()

                ' Clamps the current index to the new last item. When every item was cut it
                ' becomes −1, so the editor is hidden instead of shown.
                If m_intCurrentItem >= DataItems.Count Then
                    m_intCurrentItem = DataItems.Count - 1
                End If
                If DataItems.Count > 0 Then
                    ShowItem(False)
                Else
                    CurrentItem.Visible = False
                End If
                RefreshList()
                SetChangeSwitches()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every selected item. The intItemNumber argument is overwritten by selected indices,
    ''' so the result depends only on the selection.
    ''' </summary>
    Private Sub DeleteItem(ByVal intItemNumber As Integer)
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then


                Dim intCounter As Integer = 0
                For intCounter = 0 To Me.ListView1.SelectedItems.Count - 1
                    intItemNumber = Me.ListView1.SelectedItems(intCounter).Index
                Next intCounter

                'remove all questions
                For intCounter = Me.ListView1.SelectedItems.Count - 1 To 0 Step -1
                    ' This is a descending removal, as in CutItem, so earlier removals do not
                    ' shift later indices.
                    intItemNumber = Me.ListView1.SelectedItems(intCounter).Index
                    DataItems.Remove(intItemNumber)
                Next intCounter
                ResetQuestionNumbers()

                ' As in CutItem, the index is clamped to the last remaining item, or to −1 when
                ' nothing is left.
                If m_intCurrentItem >= DataItems.Count Then
                    m_intCurrentItem = DataItems.Count - 1
                End If
                If DataItems.Count > 0 Then
                    ShowItem(False)
                Else
                    CurrentItem.Visible = False
                End If
                RefreshList()
                SetChangeSwitches()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts GetCopy results of the clipboard items, in clipboard order. Where they go depends on
    ''' the list: after the first selected row, after the last row if nothing is selected, or from
    ''' index 0 if the list is empty. The clipboard keeps its contents, so the same items can be
    ''' pasted again.
    ''' </summary>
    Private Sub PasteItem()
        Try
            Dim intCounter As Integer = 0
            Dim blnProcessPaste As Boolean = False
            If Me.ListView1.SelectedItems.Count > 0 Then
                ' Insertion starts just after the first selected row. With row 2 selected and two
                ' clipboard items, they land at 3 and 4, and m_intCurrentItem keeps its value.
                Dim intItemNumber As Integer = Me.ListView1.SelectedItems(0).Index
                Dim objDataItem As CDataItem
                Dim objNewDataItem As CDataItem

                For Each objDataItem In Workspace.ClipboardItems
                    objNewDataItem = New CDataItem
                    'get data
                    objNewDataItem = objDataItem.GetCopy
                    intItemNumber += 1

                    'insert data into data collection
                    DataItems.Insert(intItemNumber, objNewDataItem)
                    blnProcessPaste = True

                Next

                If blnProcessPaste Then
                    ResetQuestionNumbers()
                    RefreshList()
                End If
            ElseIf Me.ListView1.Items.Count > 0 Then
                ' With rows but no selection, the items are appended after the current last row.
                Dim intItemNumber As Integer = Me.ListView1.Items.Count - 1
                Dim objDataItem As CDataItem
                Dim objNewDataItem As CDataItem

                For Each objDataItem In Workspace.ClipboardItems
                    objNewDataItem = New CDataItem
                    'get data
                    objNewDataItem = objDataItem.GetCopy
                    intItemNumber += 1

                    'insert data into data collection
                    DataItems.Insert(intItemNumber, objNewDataItem)
                    blnProcessPaste = True

                Next

                If blnProcessPaste Then
                    ResetQuestionNumbers()
                    RefreshList()
                End If

            Else
                ' Into an empty document, the items fill from index 0 and the first one becomes
                ' current and is shown.
                Dim intItemNumber As Integer = 0
                Dim objDataItem As CDataItem
                Dim objNewDataItem As CDataItem
                For Each objDataItem In Workspace.ClipboardItems
                    objNewDataItem = New CDataItem
                    'get data
                    objNewDataItem = objDataItem.GetCopy

                    'insert data into data collection
                    DataItems.Insert(intItemNumber, objNewDataItem)
                    intItemNumber += 1
                    blnProcessPaste = True
                Next

                If blnProcessPaste Then
                    m_intCurrentItem = 0
                    ResetQuestionNumbers()
                    RefreshList()
                    ShowItem(False)
                End If
            End If

            ' The change flags are set even when the clipboard was empty and nothing was pasted.
            SetChangeSwitches()

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

#Region "Spell Check"
    ''' <summary>
    ''' Spell checks the current item and can then go on through the rest of the test. It wraps from
    ''' the item after the start to the end, then from the top back to the item before the start.
    ''' </summary>
    Private Sub SpellCheck()
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then

                'Store active Index to return to if necessary
                Dim intCurrentLoc As Integer = 0
                intCurrentLoc = m_intCurrentItem

                ' A new checker and change-all list are created for each session and kept on
                ' Workspace. Every item checked in this session shares them.
                Workspace.SpellChecker = New RapidSpellChecker
                Workspace.ChangeAllList = New CChangeAllCollection

                Dim blnSkipAll As Boolean = False
                ' The session stops early if blnSkipAll is True after an item's check; the prompt
                ' to continue appears only when it stays False.
                CurrentItem.SpellCheck(blnSkipAll)
                UpdateCurrentItem()

                If blnSkipAll = False Then
                    Dim dr As DialogResult = MessageBox.Show("TalneRix has finished checking this test item. Do you want to check the rest of the test?", Workspace.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                    If dr = Windows.Forms.DialogResult.Yes Then

                        'Check all items starting at next item
                        Dim intCounter As Integer = Me.ListView1.Items.Count - 1
                        ' The loop bounds are fixed when the loop starts, so MoveTo changing
                        ' m_intCurrentItem does not alter the range. Only items whose SpellCheck
                        ' property is True are visited. With 6 items and a start at 2, the order
                        ' is 3, 4, 5, then 0, 1.
                        For intCounter = m_intCurrentItem + 1 To Me.ListView1.Items.Count - 1
                            If DataItems.Item(intCounter).SpellCheck Then
                                MoveTo(intCounter)
                                CurrentItem.SpellCheck(blnSkipAll)

                                If blnSkipAll Then
                                    Workspace.SpellChecker = Nothing
                                    SetChangeSwitches()
                                    Exit Sub
                                End If
                            End If
                        Next

                        'Check all items up to the starting item
                        If intCurrentLoc > 0 Then
                            ' This second pass wraps around to check the items before the starting
                            ' one.
                            For intCounter = 0 To intCurrentLoc - 1
                                If DataItems.Item(intCounter).SpellCheck Then
                                    MoveTo(intCounter)
                                    CurrentItem.SpellCheck(blnSkipAll)
                                    If blnSkipAll Then

                                        Workspace.SpellChecker = Nothing
                                        SetChangeSwitches()
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If

                        MessageBox.Show("The spelling check is complete.", Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If
                End If

                ' The checker is released after every session. The change flags are set whether or
                ' not any text changed.
                Workspace.SpellChecker = Nothing
                SetChangeSwitches()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Commits the editor, makes the given index current, loads it, and rebuilds the rows so that
    ''' the list selects it.
    ''' </summary>
    Private Sub MoveTo(ByVal intItemNumber As Integer)
        Try
            UpdateCurrentItem()
            m_intCurrentItem = intItemNumber
            ShowItem(False)
            RefreshList()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
#End Region

#Region "Context Menu"
    ''' <summary>
    ''' Menu items 0, 1 and 4 are enabled only when rows are selected, and item 2 only when the
    ''' clipboard holds items. Item 3 is not changed here.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        Try
            If Me.ListView1.SelectedItems.Count > 0 Then
                Me.ContextMenu1.MenuItems(0).Enabled = True
                Me.ContextMenu1.MenuItems(1).Enabled = True
                Me.ContextMenu1.MenuItems(4).Enabled = True
            Else
                Me.ContextMenu1.MenuItems(0).Enabled = False
                Me.ContextMenu1.MenuItems(1).Enabled = False
                Me.ContextMenu1.MenuItems(4).Enabled = False

            End If
            ' The clipboard is shared through Workspace, so items copied elsewhere can enable this
            ' entry.
            If Workspace.ClipboardItems.Count > 0 Then
                Me.ContextMenu1.MenuItems(2).Enabled = True
            Else
                Me.ContextMenu1.MenuItems(2).Enabled = False

            End If

        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
