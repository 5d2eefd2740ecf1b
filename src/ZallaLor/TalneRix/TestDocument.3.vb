' Design view of the test editor: a list view shows one row per DataItem in DataItems, and the
' panel below edits the item at m_currentDataItem through a UI control created by ShowItem. Any
' action that leaves the current item first calls UpdateCurrentUTestItem, so the control's edits
' are written back to the data before the index, order or list rows change. After items are added,
' moved, checked or shuffled, ResetQuestionNumbers renumbers the data and RefreshList rebuilds the
' rows, which also updates the buttons. The flags m_blnBlockListViewItemCheck and
' m_blnBlockShowItem stop re-entrant handlers while those rebuilds run. m_testIsChanged,
' m_blnDocumentIsChanged and m_blnAnswerSheetIsChanged record that the test needs saving or
' regenerating.
Imports ZallaLor.TalneRix.Utilities
Imports ZallaLor.TalneRix

Namespace ZallaLor.TalneRix

Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

#End Region

#Region "Design view procedures"


    ''' <summary>
    ''' Keeps the toolbar buttons and the matching FWorkspace menu items in step. All of them are
    ''' enabled or disabled by whether any items exist, and then the position checks below turn off
    ''' the ones that make no sense. Example: with one item at index 0, both position checks match,
    ''' so only cut, copy, delete, randomize, spell check and insert symbol stay enabled.
    ''' </summary>
    Private Sub EnableDisableDesignViewButtons()

        ' Don't change enabling or disabling of buttons during load unless explicitly wanted.
        If m_blnTestLoading Then Exit Sub

        If DataItems.Count > 0 Then
            ToolStripButtonDesignFirstItem.Enabled = True
            ToolStripButtonDesignPreviousItem.Enabled = True
            ToolStripButtonDesignNextItem.Enabled = True
            ToolStripButtonDesignLastItem.Enabled = True
            ToolStripButtonDesignMoveItemUp.Enabled = True
            ToolStripButtonDesignMoveItemDown.Enabled = True
            ToolStripButtonDesignCutItems.Enabled = True
            ToolStripButtonDesignCopyItems.Enabled = True
            ToolStripButtonDesignDeleteItems.Enabled = True
            ToolStripButtonDesignRandomizeItems.Enabled = True
            ToolStripButtonDesignSpellChecker.Enabled = True
            ToolStripButtonDesignInsertSymbol.Enabled = True

            FWorkspace.ToolStripMenuItemViewDesignFirstItem.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignPreviousItem.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignNextItem.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignLastItem.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignMoveItemUp.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignMoveItemDown.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignCutItems.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignCopyItems.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignDeleteSelectedItems.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignRandomizeItems.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignSpellChecker.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignInsertSymbol.Enabled = True
        Else
            ToolStripButtonDesignFirstItem.Enabled = False
            ToolStripButtonDesignPreviousItem.Enabled = False
            ToolStripButtonDesignNextItem.Enabled = False
            ToolStripButtonDesignLastItem.Enabled = False
            ToolStripButtonDesignMoveItemUp.Enabled = False
            ToolStripButtonDesignMoveItemDown.Enabled = False
            ToolStripButtonDesignCutItems.Enabled = False
            ToolStripButtonDesignCopyItems.Enabled = False
            ToolStripButtonDesignDeleteItems.Enabled = False
            ToolStripButtonDesignRandomizeItems.Enabled = False
            ToolStripButtonDesignSpellChecker.Enabled = False
            ToolStripButtonDesignInsertSymbol.Enabled = False

            FWorkspace.ToolStripMenuItemViewDesignFirstItem.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignPreviousItem.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignNextItem.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignLastItem.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignMoveItemUp.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignMoveItemDown.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignCutItems.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignCopyItems.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignDeleteSelectedItems.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignRandomizeItems.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignSpellChecker.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignInsertSymbol.Enabled = False
        End If

        ' At the last item, or with none, there is nothing below to go to or to swap with.
        If m_currentDataItem = DataItems.Count - 1 Or DataItems.Count = 0 Then
            ToolStripButtonDesignNextItem.Enabled = False
            ToolStripButtonDesignLastItem.Enabled = False

            ToolStripButtonDesignMoveItemDown.Enabled = False

            FWorkspace.ToolStripMenuItemViewDesignNextItem.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignLastItem.Enabled = False

            FWorkspace.ToolStripMenuItemViewDesignMoveItemDown.Enabled = False
        End If

        ' At the first item, there is nothing above to go to or to swap with.
        If m_currentDataItem = 0 Then
            ToolStripButtonDesignFirstItem.Enabled = False
            ToolStripButtonDesignPreviousItem.Enabled = False

            ToolStripButtonDesignMoveItemUp.Enabled = False

            FWorkspace.ToolStripMenuItemViewDesignFirstItem.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignPreviousItem.Enabled = False

            FWorkspace.ToolStripMenuItemViewDesignMoveItemUp.Enabled = False
        End If


        ' Paste depends only on the clipboard collection shared through FWorkspace, not on this
        ' document's items.
        If FWorkspace.ClipboardItems.Count > 0 Then
            ToolStripButtonDesignPasteItems.Enabled = True

            FWorkspace.ToolStripMenuItemViewDesignPasteItems.Enabled = True
        Else
            ToolStripButtonDesignPasteItems.Enabled = False

            FWorkspace.ToolStripMenuItemViewDesignPasteItems.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Creates an item of the kind chosen in the question-type combo and inserts it directly after
    ''' the current item, then makes it current and shows it with focus.
    ''' </summary>
    Private Sub AddItem()
        Dim item As DataItem = Nothing

        ' Save info in current item, whatever that may be.

        UpdateCurrentUTestItem()

        ' Create the new item, depending on the type of item the user wishes to insert.

        Select Case ToolStripComboBoxDesignQuestionTypes.SelectedIndex
            ' These Case numbers are the same combo indexes that ShowItem sets for each type
            ' string, so the two lists must stay in the same order.
            Case 0
                item = New itemFillBlank
            Case 1
                item = New itemList
            Case 2
                item = New itemLongAnswer
            Case 3
                item = New itemMatching
            Case 4
                item = New itemMultipleChoice
            Case 5
                item = New itemOrder
            Case 6
                item = New itemShortAnswer
            Case 7
                item = New itemTrueFalse
            Case 8
                item = New itemDivider
            Case 9
                item = New itemInstructions
            Case 10
                item = New itemPicture
            Case 11
                item = New itemSectionTitle
        End Select

        ' Insert new item into collection after current item.
        If DataItems.Count > 0 Then
            ' Moving the index first and then inserting there puts the new item just after the old
            ' current one; the old item and everything after it shift down by one.
            m_currentDataItem = m_currentDataItem + 1
            DataItems.Insert(m_currentDataItem, item)
        Else
            DataItems.Add(item)
            ' An empty collection has no current item to insert after, so the new item becomes the
            ' only one, at index 0.
            m_currentDataItem = 0
        End If

        ' Block ListView event from firing when we change the num. of items.
        m_blnBlockListViewItemCheck = True
        ' Numbers must be recomputed before the item is shown and the list rebuilt, because both
        ' read QuestionNumber.
        ResetQuestionNumbers()
        ShowItem(True)
        RefreshList()

        ' Adding an item always marks the test, the document and the answer sheet as changed.
        SetChangeSwitches()

        m_blnBlockListViewItemCheck = False
    End Sub

    ''' <summary>
    ''' Replaces the editor control in PanelDesignItemBase with a new one suited to the type of
    ''' DataItems(m_currentDataItem) and loads the item's values into it. It exits at once while
    ''' m_blnBlockShowItem is set, and it expects m_currentDataItem to be a valid index.
    ''' </summary>
    Private Sub ShowItem(Optional blnSetInitialFocus As Boolean = False)
        If m_blnBlockShowItem Then Exit Sub

        ' Get this item from the collection of items.
        Dim currentItem As DataItem = DataItems(m_currentDataItem)
        ' Type strings must match these literals exactly; the same literals are tested in
        ' ResetQuestionNumbers, RefreshList and RandomizeItems.
        Dim strItemType As String = currentItem.Type

        If CurrentUTestItem IsNot Nothing Then
            ' The previous editor is disposed before its replacement is created, so only one
            ' editor control exists per document.
            CurrentUTestItem.Dispose()
        End If


        ' Set itemClass based on type of the item "itemType".
        m_blnBlockEvents = True
        ' m_blnBlockEvents is raised only while the combo is set to match the shown item's type.
        Select Case strItemType
            Case "Fill-in-the-Blanks"
                CurrentUTestItem = New UItemFillBlank
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 0
            Case "List"
                CurrentUTestItem = New UIItemList
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 1
            Case "Long Answer"
                CurrentUTestItem = New UItemLongAnswer
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 2
            Case "Matching"
                CurrentUTestItem = New UIItemMatching
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 3
            Case "Multiple Choice"
                CurrentUTestItem = New UIItemMultipleChoice
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 4
            Case "Order"
                CurrentUTestItem = New UIItemOrder
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 5
            Case "Short Answer"
                CurrentUTestItem = New UIItemShortAnswer
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 6
            Case "True False"
                CurrentUTestItem = New UItemTrueFalse
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 7
            Case "Divider"
                CurrentUTestItem = New UItemDivider
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 8
            Case "Instructions"
                CurrentUTestItem = New UIItemInstructions
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 9
            Case "Picture"
                CurrentUTestItem = New UItemPicture
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 10
            Case "Section Title"
                CurrentUTestItem = New UItemSectionTitle
                ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 11

        End Select
        m_blnBlockEvents = False

        ' Listen for update event being fired later.
        AddHandler CurrentUTestItem.UpdateItem, AddressOf UpdateItem
        AddHandler CurrentUTestItem.ItemChanged, AddressOf ItemChanged

        ' Values are loaded before the control is docked and sized, and before it is added to the
        ' panel.
        CurrentUTestItem.SetValues(currentItem)
        CurrentUTestItem.Dock = DockStyle.Top
        CurrentUTestItem.Width = PanelDesignItemBase.Width

        ' Layout is suspended so the clear and add happen as one relayout.
        PanelDesignItemBase.SuspendLayout()
        PanelDesignItemBase.Controls.Clear()
        PanelDesignItemBase.Controls.Add(CurrentUTestItem)
        PanelDesignItemBase.ResumeLayout()

        If blnSetInitialFocus Then CurrentUTestItem.SetFocus()
    End Sub

    ''' <summary>
    ''' Handler for an editor's ItemChanged event. It sets the same three flags as
    ''' SetChangeSwitches, but ignores changes fired while a test is loading.
    ''' </summary>
    Private Sub ItemChanged(sender As Object, e As EventArgs)
        ' Block during load.
        If m_blnTestLoading Then Exit Sub

        m_testIsChanged = True
        m_blnDocumentIsChanged = True
        m_blnAnswerSheetIsChanged = True
    End Sub

    ''' <summary>
    ''' Handler for an editor's UpdateItem event. It writes the editor back into the data, rebuilds
    ''' the list rows from it and marks the test changed.
    ''' </summary>
    Private Sub UpdateItem(sender As Object, e As EventArgs)
        UpdateCurrentUTestItem()
        RefreshList()

        SetChangeSwitches()
    End Sub

    ''' <summary>
    ''' Copies the editor control's state into the current DataItem through its Update method. It
    ''' then refreshes the list rows in place and recomputes the total marks. The count guard skips
    ''' the write when there are no items, and the list and total steps still run.
    ''' </summary>
    Private Sub UpdateCurrentUTestItem()
        If DataItems.Count > 0 Then
            DataItems(m_currentDataItem).Update(CurrentUTestItem)
        End If

        UpdateListValues()

        SetTotalMarks()
    End Sub

    ''' <summary>
    ''' Uses the system clipboard to move the chosen symbol into the editor's active text box, so
    ''' whatever text the clipboard held before is replaced. Nothing is pasted if the dialog is
    ''' cancelled or returns an empty symbol.
    ''' </summary>
    Private Sub InsertSymbol()
        Dim frmSymbols As New Symbols
        If frmSymbols.ShowDialog() <> Windows.Forms.DialogResult.Cancel _
           AndAlso frmSymbols.SymbolToAdd <> String.Empty Then
            Clipboard.SetDataObject(frmSymbols.SymbolToAdd)

            CurrentUTestItem.CurrentTextBox.Paste()
        End If
        frmSymbols.Dispose()
    End Sub

    ''' <summary>
    ''' Shuffles the selected rows among their own positions and/or shuffles the choices, order
    ''' elements or match elements inside them, as chosen in FRandomize. Rows that are not selected
    ''' never move.
    ''' </summary>
    Private Sub RandomizeItems()
        If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then
            ' Update the document with any changes the user may have made before opening this dialog.
            UpdateCurrentUTestItem()

            ' Show a dialog allowing user to choose what he wants to randomize.
            Dim frmRandomize As New FRandomize
            Dim dlgResult As DialogResult = frmRandomize.ShowDialog(Me)
            Dim i As Integer
            Dim intIndex As Integer
            Dim intIndexList() As Integer
            Dim itemTemp As DataItem
            ' A ListBox is used only as an ordered container of the selected DataItems that
            ' RandomizeObjects can reorder.
            Dim listBoxItems As ListBox

            If dlgResult = Windows.Forms.DialogResult.Cancel Then
                frmRandomize.Dispose()
                Exit Sub
            End If

            i = 0
            intIndex = Me.ListViewDesignTestItems.SelectedItems(0).Index
            intIndexList = Nothing

            listBoxItems = New ListBox

            ' Build temporary collection to be randomized.
            For i = 0 To Me.ListViewDesignTestItems.SelectedItems.Count - 1
                intIndex = Me.ListViewDesignTestItems.SelectedItems(i).Index

                ' Each pass grows the array to one slot more than it needs. Example: three
                ' selected rows end with ReDim (3), which gives slots 0 to 3, and the reselect
                ' loop below stops at UBound - 1 = 2.
                ReDim Preserve intIndexList(i + 1)
                intIndexList(i) = intIndex

                ' The ListView has not been changed yet, so these indexes still match the
                ' positions in DataItems.
                itemTemp = DataItems.Item(intIndex)
                listBoxItems.Items.Add(itemTemp)
            Next

            ' Randomize the collection of items.
            ' http://www.aspmessageboard.com/showthread.php?t=45849
            If frmRandomize.chkTestItems.Checked = True Then
                listBoxItems = RandomizeObjects(listBoxItems)
            End If

            ' Check if option to randomize choiceElements is checked.
            If frmRandomize.chkChoiceElements.Checked Then
                For i = 0 To listBoxItems.Items.Count - 1
                    itemTemp = listBoxItems.Items.Item(i)

                    ' If item is a multiple choice, shuffle the choices.
                    If itemTemp.Type = "Multiple Choice" Then
                        itemTemp.Randomize()
                    End If
                Next
            End If

            ' Check if option to randomize orderElements is checked.
            If frmRandomize.chkOrderElements.Checked Then
                For i = 0 To listBoxItems.Items.Count - 1
                    itemTemp = listBoxItems.Items.Item(i)

                    ' If item is an order item, shuffle its elements.
                    If itemTemp.Type = "Order" Then
                        itemTemp.Randomize()
                    End If
                Next
            End If


            ' Check if option to randomize matchElements is checked.
            If frmRandomize.chkMatchElements.Checked Then
                For i = 0 To listBoxItems.Items.Count - 1
                    itemTemp = listBoxItems.Items.Item(i)

                    ' If item is a matching item, shuffle its elements.
                    If itemTemp.Type = "Matching" Then
                        itemTemp.Randomize()
                    End If
                Next
            End If

            ' Remove from list and insert randomized items back into bank.
            For i = 0 To Me.ListViewDesignTestItems.SelectedItems.Count - 1
                intIndex = intIndexList(i)
                itemTemp = listBoxItems.Items.Item(i)

                DataItems.Insert(intIndex, itemTemp)
                ' Inserting at intIndex pushes the old occupant to intIndex + 1, and removing that
                ' position leaves the new item in its place, so the count does not change.
                DataItems.Remove(intIndex + 1)
            Next i

            ResetQuestionNumbers()
            RefreshList()

            ' RefreshList leaves only the current item selected, so the shuffled slots are
            ' selected again here.
            For i = 0 To UBound(intIndexList) - 1
                Me.ListViewDesignTestItems.Items.Item(intIndexList(i)).Selected = True
            Next

            ShowItem()

            SetChangeSwitches()
            frmRandomize.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Marks the test, the generated document and the answer sheet as out of date; the save and
    ''' regenerate logic outside these methods reads these flags.
    ''' </summary>
    Private Sub SetChangeSwitches()
        m_testIsChanged = True

        m_blnDocumentIsChanged = True
        m_blnAnswerSheetIsChanged = True
    End Sub

    ''' <summary>
    ''' Each navigation method saves the editor before changing m_currentDataItem, and does nothing
    ''' when already at the target end, so no edit is lost and the index stays in range.
    ''' </summary>
    Private Sub MoveFirst()
        If m_currentDataItem > 0 Then
            UpdateCurrentUTestItem()
            m_currentDataItem = 0
            UpdateListView()
        End If
    End Sub

    Private Sub MovePrevious()
        If m_currentDataItem > 0 Then
            UpdateCurrentUTestItem()
            m_currentDataItem = m_currentDataItem - 1
            UpdateListView()
        End If
    End Sub

    Private Sub MoveNext()
        If m_currentDataItem < DataItems.Count - 1 Then
            UpdateCurrentUTestItem()
            m_currentDataItem = m_currentDataItem + 1
            UpdateListView()
        End If
    End Sub

    Private Sub MoveLast()
        If m_currentDataItem < DataItems.Count - 1 Then
            UpdateCurrentUTestItem()
            m_currentDataItem = DataItems.Count - 1
            UpdateListView()
        End If
    End Sub

    ''' <summary>
    ''' Makes the ListView follow m_currentDataItem: only that row is selected and scrolled into
    ''' view, then the editor and buttons are refreshed for it.
    ''' </summary>
    Private Sub UpdateListView()
        ListViewDesignTestItems.SelectedItems.Clear()
        ListViewDesignTestItems.Items(m_currentDataItem).Selected = True
        ListViewDesignTestItems.EnsureVisible(m_currentDataItem)
        ShowItem()
        EnableDisableDesignViewButtons()
    End Sub

    ''' <summary>
    ''' Updates the existing rows' text in place, without clearing the list, by pairing the n-th
    ''' DataItem with the n-th row. It expects the rows to have been built by RefreshList for the
    ''' same items.
    ''' </summary>
    Sub UpdateListValues()
        Dim item As ListViewItem
        Dim listIndex As Integer

        listIndex = 0

        If m_blnTestLoading Then Exit Sub

        ListViewDesignTestItems.BeginUpdate()

        If DataItems.Count > 0 Then
            Dim testItem As DataItem

            ' Setting item.Checked raises ItemCheck, and the flag makes ListView1_ItemCheck ignore
            ' those programmatic changes.
            m_blnBlockListViewItemCheck = True

            For Each testItem In DataItems
                Try
                    item = ListViewDesignTestItems.Items.Item(listIndex)
                    listIndex = listIndex + 1

                    item.Checked = testItem.IsActive
                    item.SubItems.Item(0).Text = testItem.QuestionNumber.ToString
                    item.SubItems.Item(1).Text = testItem.Type.ToString

                    ' Items that carry no marks show an empty Marks column, and RefreshList
                    ' applies the same rule.
                    If testItem.Type.ToString = "Section Title" Or testItem.Type.ToString = "Picture" Or testItem.Type.ToString = "Divider" Or testItem.Type.ToString = "Instructions" Then
                        item.SubItems.Item(2).Text = String.Empty
                    Else
                        item.SubItems.Item(2).Text = testItem.Marks.ToString
                    End If

                    item.SubItems.Item(3).Text = StripReturns(testItem.Text.Trim)

                Catch ex As Exception
                    ' Currently just doing this because an error occurs about item not existing.
                End Try
            Next testItem

            m_blnBlockListViewItemCheck = False

        End If

        ListViewDesignTestItems.EndUpdate()

    End Sub

    ''' <summary>
    ''' Rebuilds every row from DataItems in four columns (number, type, marks and text with line
    ''' breaks stripped), then reselects the current item and updates the buttons. With no items the
    ''' list is simply left empty.
    ''' </summary>
    Sub RefreshList()
        Dim item As ListViewItem

        ListViewDesignTestItems.BeginUpdate()
        ListViewDesignTestItems.Items.Clear()

        ' If there are no items, don't bother.
        If DataItems.Count > 0 Then

            Dim listText As String = String.Empty
            Dim testItem As DataItem

            m_blnBlockListViewItemCheck = True

            For Each testItem In DataItems
                item = New ListViewItem(testItem.QuestionNumber)

                ' "X" is the number ResetQuestionNumbers gives to inactive items, and such rows
                ' are drawn in grey text.
                If testItem.QuestionNumber = "X" Then
                    item.ForeColor = SystemColors.GrayText
                Else
                    item.ForeColor = SystemColors.WindowText
                End If

                ' Checked mirrors IsActive, and the blocking flag set above stops this from being
                ' treated as a user toggle.
                item.Checked = testItem.IsActive
                item.SubItems.Add(testItem.Type.ToString)

                'Format marks...
                If testItem.Type.ToString = "Section Title" Or testItem.Type.ToString = "Picture" Or testItem.Type.ToString = "Divider" Or testItem.Type.ToString = "Instructions" Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(testItem.Marks.ToString())
                End If

                listText = StripReturns(testItem.Text.Trim)
                item.SubItems.Add(listText)

                ListViewDesignTestItems.Items.Add(item)
            Next testItem

            m_blnBlockListViewItemCheck = False

            ' Show current index as selected and visible.
            ListViewDesignTestItems.Items(m_currentDataItem).Selected = True
            ListViewDesignTestItems.EnsureVisible(m_currentDataItem)
        End If

        ListViewDesignTestItems.EndUpdate()
        EnableDisableDesignViewButtons()
    End Sub

    ''' <summary>
    ''' A left click on a single row makes that row the current item after saving the editor. The
    ''' checks below leave the current item unchanged for checkbox clicks and for Shift range
    ''' selection, and the buttons are still refreshed.
    ''' </summary>
    Private Sub ListView1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListViewDesignTestItems.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Exit sub if the mouse clicks on hard to click checkbox.
            If e.X >= 5 And e.X <= 20 Then Exit Sub

            ' We only show the first item on test if there are > 0 items in the bank.
            If DataItems.Count = 0 Then Exit Sub

            ' We only retrieve the new item in the listview if they have the number of items = 1 (==) and they are not using SHIFT key.
            If ListViewDesignTestItems.SelectedItems.Count = 1 AndAlso ListView.ModifierKeys <> Keys.Shift Then
                UpdateCurrentUTestItem()

                m_currentDataItem = ListViewDesignTestItems.SelectedItems(0).Index
                ShowItem()
            End If

            EnableDisableDesignViewButtons()
        End If
    End Sub


    ''' <summary>
    ''' Arrow-key moves in the list switch the current item the same way a single click does.
    ''' </summary>
    Private Sub ListView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListViewDesignTestItems.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then

            If ListViewDesignTestItems.SelectedItems.Count = 1 Then
                UpdateCurrentUTestItem()
                m_currentDataItem = ListViewDesignTestItems.SelectedItems(0).Index
                ShowItem()
            End If

            EnableDisableDesignViewButtons()
        End If
    End Sub

    ''' <summary>
    ''' Turns a row's checkbox into the item's IsActive flag. ItemCheck fires before the checkbox
    ''' changes, so e.NewValue is the state being set.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListViewDesignTestItems.ItemCheck
        ' Block during load.
        If m_blnTestLoading Then Exit Sub

        ' Block when we don't want any of the listview item events to fire.
        If m_blnBlockListViewItemCheck Then Exit Sub

        ' If more than one item is selected, then allowing a single item to be checked is no good.
        If ListViewDesignTestItems.SelectedItems.Count > 1 Then
            ' Setting NewValue back to CurrentValue cancels the toggle while several rows are
            ' selected.
            e.NewValue = e.CurrentValue
        Else
            If e.NewValue = CheckState.Checked Then
                DataItems(e.Index).IsActive = True
            Else
                DataItems(e.Index).IsActive = False
            End If

            ' A change in active state shifts every later question number, so numbers are
            ' recomputed and written into the existing rows.
            ResetQuestionNumbers()
            ResetListNumbers()

            ' The shown editor is rebuilt only if it displays the toggled item.
            If e.Index = m_currentDataItem Then
                ShowItem()
            End If

            SetChangeSwitches()
        End If
    End Sub

    ''' <summary>
    ''' Gives consecutive numbers from 1 to active question items in collection order. Active
    ''' non-question items get an empty number, and inactive items of any type get "X". Example: an
    ''' active Instructions item, an active Multiple Choice, an inactive True False and an active
    ''' Short Answer get "", "1", "X" and "2".
    ''' </summary>
    Private Sub ResetQuestionNumbers()
        Dim count As Integer
        Dim testItem As DataItem

        ' Rewrite all question numbers for each active question.
        For Each testItem In DataItems
            If testItem.IsActive Then
                If Not testItem.Type = "Instructions" And
                   Not testItem.Type = "Picture" And
                   Not testItem.Type = "Divider" And
                   Not testItem.Type = "Section Title" Then
                    count = count + 1
                    testItem.QuestionNumber = count.ToString
                Else
                    testItem.QuestionNumber = String.Empty
                End If
            Else
                testItem.QuestionNumber = "X"
            End If
        Next testItem
    End Sub

    ''' <summary>
    ''' Copies the recomputed numbers and grey or normal colour into the existing rows without
    ''' rebuilding them. It does nothing unless the row count equals the item count, so rows are
    ''' paired with items by position.
    ''' </summary>
    Private Sub ResetListNumbers()
        Dim listIndex As Integer
        Dim item As ListViewItem
        Dim testItem As DataItem

        ' Make sure listview hasn't started empty and hasn't subsequently become unorganized.
        If DataItems.Count > 0 AndAlso DataItems.Count = ListViewDesignTestItems.Items.Count Then
            listIndex = 0

            For Each testItem In DataItems
                item = ListViewDesignTestItems.Items.Item(listIndex)
                item.SubItems.Item(0).Text = testItem.QuestionNumber
                If testItem.QuestionNumber = "X" Then
                    item.ForeColor = SystemColors.GrayText
                Else
                    item.ForeColor = SystemColors.WindowText
                End If

                listIndex = listIndex + 1
            Next testItem
        End If
    End Sub

    ''' <summary>
    ''' Moves every selected row up by one, keeping their order, and does nothing if the first
    ''' selected row is already at the top. The code treats SelectedItems(0) as the topmost
    ''' selection.
    ''' </summary>
    Private Sub MoveItemUp()
        If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then
            Dim i As Integer = 0
            Dim intIndex As Integer = ListViewDesignTestItems.SelectedItems.Item(0).Index
            Dim intRemIndex As Integer = ListViewDesignTestItems.SelectedItems.Item(0).Index
            Dim intIndexList() As Integer = Nothing
            Dim testItem As DataItem

            If intRemIndex > 0 Then
                UpdateCurrentUTestItem()

                ' Selections are handled from the top down. Example: with rows 2 and 3 selected,
                ' row 2 swaps with row 1, then row 3 swaps with the item now at 2, so the selected
                ' items end at 1 and 2 and the old row 1 ends at 3.
                For i = 0 To Me.ListViewDesignTestItems.SelectedItems.Count - 1
                    intRemIndex = Me.ListViewDesignTestItems.SelectedItems.Item(i).Index

                    ReDim Preserve intIndexList(i + 1)
                    intIndexList(i) = intRemIndex - 1

                    ' Remove this item, then insert it one position higher.
                    testItem = DataItems.Item(intRemIndex)

                    DataItems.Remove(intRemIndex)
                    DataItems.Insert(intRemIndex - 1, testItem)

                Next i

                ' Change the current item to be the current index.
                m_currentDataItem = intIndex - 1
                ' Renumber all questions.

                ResetQuestionNumbers()

                ' Display new list-view.
                m_blnBlockShowItem = True
                RefreshList()
                m_blnBlockShowItem = False

                ' After RefreshList only the current row is selected; it is unselected, then every
                ' moved row is selected at its new index.
                ListViewDesignTestItems.SelectedItems.Item(ListViewDesignTestItems.SelectedItems.Count - 1).Selected = False

                For i = 0 To UBound(intIndexList) - 1
                    Me.ListViewDesignTestItems.Items.Item(intIndexList(i)).Selected = True
                Next

                ShowItem()

                SetChangeSwitches()
                EnableDisableDesignViewButtons()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves every selected row down by one and does nothing if the last selected row is already at
    ''' the bottom.
    ''' </summary>
    Private Sub MoveItemDown()
        If ListViewDesignTestItems.SelectedItems.Count > 0 Then
            Dim i As Integer = 0
            Dim intIndex As Integer = 0

            Dim intRemoveIndex As Integer = ListViewDesignTestItems.SelectedItems.Item(0).Index
            Dim intLastInsertIndex As Integer = ListViewDesignTestItems.SelectedItems.Item(ListViewDesignTestItems.SelectedItems.Count - 1).Index
            Dim intIndexList() As Integer = Nothing
            Dim testItem As DataItem

            ' If item is not the last item in the list.
            If intLastInsertIndex < Me.ListViewDesignTestItems.Items.Count - 1 Then
                UpdateCurrentUTestItem()

                ' Selections are handled from the bottom up, the mirror of MoveItemUp, so each
                ' item swaps into a slot below it that no other selected item will move.
                For i = Me.ListViewDesignTestItems.SelectedItems.Count - 1 To 0 Step -1
                    intLastInsertIndex = Me.ListViewDesignTestItems.SelectedItems.Item(i).Index

                    ReDim Preserve intIndexList(intIndex + 1)
                    intIndexList(intIndex) = intLastInsertIndex + 1

                    ' Remove this item, then insert it one position lower.
                    testItem = DataItems.Item(intLastInsertIndex)

                    DataItems.Remove(intLastInsertIndex)
                    DataItems.Insert(intLastInsertIndex + 1, testItem)
                    intIndex = intIndex + 1
                Next i

                ' Change the current item to be the current index.
                m_currentDataItem = intRemoveIndex + 1

                ' Renumber all questions.
                ResetQuestionNumbers()

                ' Display new list-view.
                m_blnBlockShowItem = True
                RefreshList()
                m_blnBlockShowItem = False

                ListViewDesignTestItems.SelectedItems.Item(0).Selected = False

                For i = 0 To UBound(intIndexList) - 1
                    intIndex = intIndexList(i)
                    Me.ListViewDesignTestItems.Items.Item(intIndexList(i)).Selected = True
                Next

                ShowItem()

                SetChangeSwitches()
                EnableDisableDesignViewButtons()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the shared FWorkspace clipboard with the results of GetCopy on each selected item,
    ''' in selection order. With no selection the clipboard is left as it was, and the buttons are
    ''' refreshed either way so Paste can become enabled.
    ''' </summary>
    Private Sub CopyItem()
        If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then

            FWorkspace.ClipboardItems.Clear()

            Dim indexListView As Integer = 0
            Dim indexItem As Integer = 0
            Dim itemClassString As String = String.Empty

            ' Fill the clipboard collection with copies of the selected items.
            Dim testItem As DataItem
            For indexListView = 0 To ListViewDesignTestItems.SelectedItems.Count - 1
                indexItem = Me.ListViewDesignTestItems.SelectedItems.Item(indexListView).Index
                itemClassString = Me.ListViewDesignTestItems.SelectedItems.Item(indexListView).SubItems.Item(1).Text

                testItem = New DataItem
                testItem = DataItems.Item(indexItem).GetCopy
                FWorkspace.ClipboardItems.Add(testItem)
            Next indexListView
        End If

        EnableDisableDesignViewButtons()
    End Sub

#End Region

End Class

End Namespace
