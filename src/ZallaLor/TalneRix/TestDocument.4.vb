Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Math
Imports System.Resources

Namespace ZallaLor.TalneRix
  Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    Private Sub CutItem()
      'Cut the selected questions if any; otherwise no action is taken.
      Dim i As Integer 'Integer used as counter in For loops
      Dim intIndex As Integer 'Index of item being processed
      If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then
        'Delete all existing items in clipboard
        FWorkspace.ClipboardItems.Clear()
        'Copy items to clipboard
        i = 0
        intIndex = 0
        Dim strType As String = String.Empty
        ' Every selected item goes to the clipboard before any is removed, so the positions read
        ' here still match DataItems. The clipboard receives GetCopy results, not the items held
        ' by the document.
        For i = 0 To Me.ListViewDesignTestItems.SelectedItems.Count - 1
          intIndex = Me.ListViewDesignTestItems.SelectedItems(i).Index
          strType = Me.ListViewDesignTestItems.SelectedItems(i).SubItems(1).Text
          Dim CopyItem As New DataItem
          CopyItem = Me.DataItems(intIndex).GetCopy()
          FWorkspace.ClipboardItems.Add(CopyItem)
        Next
        'Remove the items cut from the list
        For i = (Me.ListViewDesignTestItems.SelectedItems.Count - 1) To 0 Step -1
          ' Removal runs from the last selected entry back to the first. The list view is not
          ' refreshed until RefreshList, so each entry still reports its original position.
          ' Removing higher positions first keeps the lower ones pointing at the right items. With
          ' entries 1 and 4 selected, removing 1 first would shift the item at 4 down to 3, and
          ' the wrong item would go.
          intIndex = Me.ListViewDesignTestItems.SelectedItems(i).Index
          DataItems.Remove(intIndex)
        Next
        ResetQuestionNumbers()
        ' After removal the current position may lie past the end. It is pulled back to the last
        ' item, or to -1 when nothing remains, which is why ShowItem runs only when items are
        ' left.
        If m_currentDataItem >= DataItems.Count Then m_currentDataItem = DataItems.Count - 1
        If DataItems.Count > 0 Then
          ShowItem(False)
        Else
          CurrentUTestItem.Visible = False
        End If
        RefreshList()
        SetChangeSwitches()
      End If
    End Sub

    ''' <summary>
    ''' The list selection alone decides which items go. The value passed in is replaced by the
    ''' selected positions before it is used. Nothing happens when no item is selected.
    ''' </summary>
    Private Sub DeleteItem(ByVal intItemNumber As Integer)

      If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then
        Dim i As Integer = 0
        For i = 0 To Me.ListViewDesignTestItems.SelectedItems.Count - 1
          intItemNumber = Me.ListViewDesignTestItems.SelectedItems(i).Index
        Next
        For i = (Me.ListViewDesignTestItems.SelectedItems.Count - 1) To 0 Step -1
          ' Removal goes from last to first for the same reason as in CutItem: the list still
          ' reports positions from before any removal.
          intItemNumber = Me.ListViewDesignTestItems.SelectedItems(i).Index
          DataItems.Remove(intItemNumber)
        Next
        ResetQuestionNumbers()
        If m_currentDataItem >= DataItems.Count Then m_currentDataItem = DataItems.Count - 1
        If DataItems.Count > 0 Then
          ShowItem(False)
        Else
          CurrentUTestItem.Visible = False
        End If
        RefreshList()
        SetChangeSwitches()
      End If

    End Sub

    Private Sub PasteItem()
      'Paste the items in the clipboard into the document.
      Dim blnChanged As Boolean = False 'Used to track if any changes occur in procedure
      Dim oItem As DataItem 'Temporary data item objects
      Dim oNewItem As DataItem 'Temporary data item objects
      Dim i As Integer 'Integer used as counter in For loops
      Dim intIndex As Integer 'Index of item being processed
      If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then
        ' Pasted items go straight after the first selected item, whatever else is selected. The
        ' position is advanced before each insert, so the block keeps clipboard order. With item 2
        ' selected and three clipboard items, they land at 3, 4 and 5, and the old item 3 moves to
        ' 6.
        intIndex = Me.ListViewDesignTestItems.SelectedItems(0).Index
        'There are one or more items selected. Paste the items immediately after the first selected item
        For Each oItem In FWorkspace.ClipboardItems
          ' Each paste inserts a fresh GetCopy result, never the clipboard object, so the same
          ' clipboard contents can be pasted again.
          oNewItem = New DataItem
          oNewItem = oItem.GetCopy()
          intIndex += 1
          Me.DataItems.Insert(intIndex, oNewItem)
          blnChanged = True
        Next
        ' With an empty clipboard nothing was inserted, so numbering and the list are left alone.
        If blnChanged Then
          ResetQuestionNumbers()
          RefreshList()
        End If
      ElseIf Me.ListViewDesignTestItems.Items.Count > 0 Then
        'There are no selected items. Paste the items at the end
        i = Me.ListViewDesignTestItems.Items.Count - 1
        ' The start is the last list position and is advanced before each insert, so items are
        ' appended in clipboard order. With four items they go in at 4, 5 and so on. The list view
        ' count stands in for the DataItems count here, so both must hold the same number of
        ' entries.
        For Each oItem In FWorkspace.ClipboardItems
          oNewItem = New DataItem
          oNewItem = oItem.GetCopy()
          i += 1
          Me.DataItems.Insert(i, oNewItem)
          blnChanged = True
        Next
        If blnChanged Then
          ResetQuestionNumbers()
          RefreshList()
        End If
      Else
        'The test document is empty; paste the item into the empty list
        i = 0
        ' In an empty document the position starts at 0 and is advanced after each insert, giving
        ' 0, 1, 2 in clipboard order.
        For Each oItem In FWorkspace.ClipboardItems
          oNewItem = New DataItem
          oNewItem = oItem.GetCopy()
          Me.DataItems.Insert(i, oNewItem)
          i += 1
          blnChanged = True
        Next
        If blnChanged Then
          ' Only this branch sets and shows a current item, because no item was on display before
          ' the paste.
          m_currentDataItem = 0
          ResetQuestionNumbers()
          RefreshList()
          ShowItem(False)
        End If
      End If
      ' This runs even when nothing was pasted.
      SetChangeSwitches()

    End Sub

    ''' <summary>
    ''' The current item is checked first. On request, every later item to the end follows, then the
    ''' check wraps to the start and stops just before the first item checked, so each item is
    ''' offered once. Nothing happens without a selection.
    ''' </summary>
    Private Sub SpellCheck()
      'Spell check the selected test items

      'Check if there is a selected test item
      If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then

        ' This is kept so the wrap-around pass knows where to stop, since m_currentDataItem moves
        ' with each MoveTo.
        Dim intFirstDataItem As Integer = 0 'Index of the current item in the document

        'Get the current item in the document
        intFirstDataItem = m_currentDataItem

        'Check if the required spelling dictionary files are available
        If Utilities.LoadSpellCheckDictionary() = False Then
          Utilities.ShowErrorMessage("There are no spelling dictionary files available. Ensure that spelling dictionaries are available in the dictionaries folder in the program directory.")
          Exit Sub
        End If

        'Initialize the change all collection
        Utilities.ChangeAllList = New ChangeAllCollection

        Dim blnCancelled As Boolean = False 'Indicates if the spell check has been cancelled

        'Spell check the currently selected text data item
        CurrentUTestItem.SpellCheck(blnCancelled)

        'Update the current dataitem from the u_TestItem control
        UpdateCurrentUTestItem()

        ' A cancel during the first item ends the run without offering the rest.
        If blnCancelled = False Then
          'Ask if want to spell check the remainder of the test items after this point to the end
          Dim intReply As DialogResult = MessageBox.Show(My.Resources.stringSpellCheckFinishedTestItem, My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
          If intReply = DialogResult.Yes Then
            ' The loop bounds come from the list view, so it must hold one entry for each
            ' DataItems entry.
            Dim i As Integer = Me.ListViewDesignTestItems.Items.Count - 1

            'Get the index of the first item after the current item
            Dim intFirstItemAfterLastSelectedItem As Integer = m_currentDataItem + 1

            'Check each item after the selected item if they have text data items in them
            For i = intFirstItemAfterLastSelectedItem To Me.ListViewDesignTestItems.Items.Count - 1
              ' Only items whose SpellCheck flag is True are visited. Others are passed over
              ' without being shown.
              If DataItems(i).SpellCheck = True Then
                'The test item has text data that can be checked, spell check it
                MoveTo(i)
                ' MoveTo has already written back the edits of the item being left and shown item
                ' i, because CurrentUTestItem checks whatever item it is showing.
                CurrentUTestItem.SpellCheck(blnCancelled)
                ' A cancel leaves at once, skipping the completion message and SetChangeSwitches.
                If blnCancelled = True Then Exit Sub
              End If
            Next

            ' When checking began at item 0 there is nothing before it to wrap to.
            If intFirstDataItem > 0 Then
              'Spell check from the beginning of the document up to the first checked item
              For i = 0 To intFirstDataItem - 1
                If DataItems(i).SpellCheck = True Then
                  'The test item has text data that can be checked, spell check it
                  MoveTo(i)
                  CurrentUTestItem.SpellCheck(blnCancelled)
                  If blnCancelled = True Then Exit Sub
                End If
              Next
            End If
            MessageBox.Show(My.Resources.stringSpellCheckComplete, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
          End If

        End If

        SetChangeSwitches()
      End If
    End Sub

    ''' <summary>
    ''' Edits in the control are written back before the index changes, so they land on the item
    ''' being left rather than the one about to be shown.
    ''' </summary>
    Private Sub MoveTo(ByVal intItemNumber As Integer)
      'Move to the specified item in the test document
      UpdateCurrentUTestItem()
      m_currentDataItem = intItemNumber
      ShowItem(False)
      RefreshList()
    End Sub

    ''' <summary>
    ''' Menu entries are addressed by position. Entries 0, 1 and 4 need a selection, and entry 2
    ''' needs clipboard content. Reordering the context menu changes which entries these lines
    ''' switch.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuDesign.Popup
      'Enable/disable Delete, Cut, and Spell Check menu items if no items are selected
      If Me.ListViewDesignTestItems.SelectedItems.Count > 0 Then
        Me.ContextMenuDesign.MenuItems(0).Enabled = True
        Me.ContextMenuDesign.MenuItems(1).Enabled = True
        Me.ContextMenuDesign.MenuItems(4).Enabled = True
      Else
        Me.ContextMenuDesign.MenuItems(0).Enabled = False
        Me.ContextMenuDesign.MenuItems(1).Enabled = False
        Me.ContextMenuDesign.MenuItems(4).Enabled = False
      End If

      'Enable/disable Paste menu items if there are no items in the clipboard
      If FWorkspace.ClipboardItems.Count > 0 Then
        Me.ContextMenuDesign.MenuItems(2).Enabled = True
      Else
        Me.ContextMenuDesign.MenuItems(2).Enabled = False
      End If

    End Sub

    Private Sub SetTotalMarks()
      'Update the total marks for the test from the marks for all the active questions
      Dim oItem As DataItem 'Temporary data item object
      Dim sngMarks, sngTotalMarks As Double

      'Get the total number of marks of all active items for the test
      sngTotalMarks = 0
      ' Picture, Divider, Section Title and Instructions items never count, and the type must
      ' match that text exactly. Among the rest, only active items whose marks parse as a number
      ' count. Others are skipped without a message. Active questions with marks of "2", "1.5", ""
      ' and "two" give 3.5.
      For Each oItem In DataItems
        Select Case oItem.Type
          Case "Picture", "Divider", "Section Title", "Instructions"
            'Ignore these item types
          Case Else
            If (oItem.IsActive = True) Then
              'The question is active, process it
              If oItem.Marks <> String.Empty Then
                ' TryParse uses the current culture, so the decimal separator follows the user's
                ' settings.
                If Double.TryParse(oItem.Marks, sngMarks) = True Then
                  sngTotalMarks += sngMarks
                End If
              End If
            End If
        End Select
      Next

      'Set the total marks area of the document
      Document.Properties.DocumentHeader.TotalMarks = Utilities.GetLocalSingle(sngTotalMarks.ToString).ToString

    End Sub

#Region "Document View Events"
    Private Sub ToolStripButtonDocumentPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentPrint.Click
      DocumentPrint()
    End Sub

    Private Sub ToolStripButtonDocumentPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentPageSetup.Click
      DocumentPageSetup()
    End Sub

    Private Sub ToolStripButtonDocumentAnswerKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentAnswerKey.Click
      'Display the document with or without the answers
      If Document.KeyView = True Then
        Document.KeyView = False
      Else
        Document.KeyView = True
      End If
      DocumentDrawPage()
    End Sub

    Private Sub ToolStripButtonDocumentFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentFirstPage.Click
      'Go to the first page in the document
      If Document.PageCurrent > 0 Then
        Document.PageCurrent = 0
        DocumentDrawPage()
        EnableDisableDocumentViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonDocumentPreviousPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentPreviousPage.Click
      'Go to the previous page in the document
      If Document.PageCurrent > 0 Then
        Document.PageCurrent -= 1
        DocumentDrawPage()
        EnableDisableDocumentViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonDocumentNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentNextPage.Click
      'Go to the next page in the document
      If Document.PageCurrent < Document.Pages.Count - 1 Then
        Document.PageCurrent += 1
        DocumentDrawPage()
        EnableDisableDocumentViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonDocumentLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentLastPage.Click
      'Go to the last page in the document
      If Document.PageCurrent < Document.Pages.Count - 1 Then
        Document.PageCurrent = Document.Pages.Count - 1
        DocumentDrawPage()
        EnableDisableDocumentViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonDocumentZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentZoomOut.Click
      'Zoom out the page in the Document View if it is not already zoomed to 30% of the actual
      'size
      If Document.PageZoom > 0.3 Then
        ' Zoom moves in steps of 0.1 between 0.3 and 1.0, the same limits the button update uses.
        ' The bitmap is rebuilt before drawing because its size depends on the zoom.
        Document.PageZoom -= 0.1F
        GetDocumentGraphics()
        DocumentDrawPage()
        EnableDisableDocumentViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonDocumentZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDocumentZoomIn.Click
      'Zoom in the page in the Document View if it is not already 100% of the actual
      'size
      If Document.PageZoom < 1.0 Then
        Document.PageZoom += 0.1F
        GetDocumentGraphics()
        DocumentDrawPage()
        EnableDisableDocumentViewButtons()
      End If
    End Sub

    Private Sub EnableDisableDocumentViewButtons()
      'Enable/disable the zoom buttons depending if the document can be zoomed in or out more

      'Enable/disable the zoom buttons and menu items
      If Document.PageZoom >= 1.0 Then
        ToolStripButtonDocumentZoomIn.Enabled = False
        FWorkspace.ToolStripMenuItemViewDocumentZoomIn.Enabled = False
      Else
        ToolStripButtonDocumentZoomIn.Enabled = True
        FWorkspace.ToolStripMenuItemViewDocumentZoomIn.Enabled = True
      End If
      If Document.PageZoom <= 0.3 Then
        ToolStripButtonDocumentZoomOut.Enabled = False
        FWorkspace.ToolStripMenuItemViewDocumentZoomOut.Enabled = False
      Else
        ToolStripButtonDocumentZoomOut.Enabled = True
        FWorkspace.ToolStripMenuItemViewDocumentZoomOut.Enabled = True
      End If

      'Enable/disable the toolbar and menu buttons for paging through the document
      FWorkspace.ToolStripMenuItemViewDocumentFirstPage.Enabled = True
      FWorkspace.ToolStripMenuItemViewDocumentPreviousPage.Enabled = True
      FWorkspace.ToolStripMenuItemViewDocumentNextPage.Enabled = True
      FWorkspace.ToolStripMenuItemViewDocumentLastPage.Enabled = True
      Me.ToolStripButtonDocumentFirstPage.Enabled = True
      Me.ToolStripButtonDocumentPreviousPage.Enabled = True
      Me.ToolStripButtonDocumentNextPage.Enabled = True
      Me.ToolStripButtonDocumentLastPage.Enabled = True
      ' Every paging control is enabled first and then switched off at the ends. With a single
      ' page, all four end up disabled.
      If Document.PageCurrent = Document.Pages.Count - 1 Then
        Me.ToolStripButtonDocumentNextPage.Enabled = False
        Me.ToolStripButtonDocumentLastPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewDocumentNextPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewDocumentLastPage.Enabled = False
      End If
      If Document.PageCurrent = 0 Then
        Me.ToolStripButtonDocumentFirstPage.Enabled = False
        Me.ToolStripButtonDocumentPreviousPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewDocumentFirstPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewDocumentPreviousPage.Enabled = False
      End If
    End Sub

    Private Sub DocumentPrint()
      'Print the document
      If Utilities.GetPrinter() <> String.Empty Then
        ' Pending edits in the item control are written to DataItems before printing.
        UpdateCurrentUTestItem()
        ' The view is rebuilt only when flagged. The flag stays set, so the next switch to
        ' Document View still rebuilds and redraws the screen.
        If m_blnDocumentIsChanged = True Then
          Document.DataItems = DataItems
          Document.BuildView()
        End If
        Document.Print()
      Else
        MessageBox.Show(My.Resources.stringPrinterCannotBeAccessed, My.Resources.stringPrint, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
      End If
    End Sub

    Private Sub DocumentPageSetup()
      'Set the page setup and change the margins as required
      If Utilities.GetPrinter() <> String.Empty Then
        Document.PageSetup()
        ' Both flags are set whether or not the dialog changed anything. The view is rebuilt now
        ' only if Document View is showing. Otherwise the flag makes the next switch rebuild it.
        m_blnDocumentIsChanged = True
        m_testIsChanged = True
        If m_currentView = "Document View" Then
          DocumentView()
        End If
      Else
        MessageBox.Show(My.Resources.stringPrinterDriverMustBeInstalled, My.Resources.stringPageSetup, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
      End If
    End Sub

    ''' <summary>
    ''' This rebuilds only when flagged and clears the flag afterwards, so repeated switches with no
    ''' change redraw nothing.
    ''' </summary>
    Private Sub DocumentView()
      'Change from the Design view to the document view
      If m_blnDocumentIsChanged = True Then
        'The document has changed, build a new view
        Document.DataItems = DataItems
        Document.BuildView()
        ' The bitmap is recreated after BuildView because it is sized from the bounds, which page
        ' setup can change.
        GetDocumentGraphics()
        DocumentDrawPage()
      End If
      m_blnDocumentIsChanged = False
    End Sub

    Private Sub DocumentDrawPage()
      'Draw the document to the picturebox
      Document.DrawPage(DocumentGraphics)
      Me.picPrintView.Refresh()
    End Sub

    Private Sub GetDocumentGraphics()
      'Initialize a new graphics object for drawing on the screen in the Document View

      Dim lngWidth As Integer = Document.Properties.BoundsWidth 'Width of the document bounds
      Dim lngHeight As Integer = Document.Properties.BoundsHeight  'Height of the document bounds

      'Set up the picture to display as full screen device independent bitmap as we always draw full screen
      Me.picPrintView.Width = CInt(lngWidth * Document.PageZoom)
      Me.picPrintView.Height = CInt(lngHeight * Document.PageZoom)
      ' The bitmap is sized from the already rounded control size, so the two always match.
      If DocumentGraphics IsNot Nothing Then DocumentGraphics.Dispose()
      Dim oldDocumentImage As Image = Me.picPrintView.Image
      Me.picPrintView.Image = New Bitmap(Me.picPrintView.Width, Me.picPrintView.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
      If oldDocumentImage IsNot Nothing Then oldDocumentImage.Dispose()

      'Get the new graphics object that is to be drawn on in the document view
      DocumentGraphics = Graphics.FromImage(Me.picPrintView.Image)
    End Sub

    ''' <summary>
    ''' The flag is set before DocumentView, which would otherwise skip the rebuild.
    ''' </summary>
    Private Sub DocumentChanged(ByVal sender As Object, ByVal e As DocumentChangedEventArgs)
      'Handle the document change event and redraw the document
      m_blnDocumentIsChanged = True
      m_testIsChanged = True
      DocumentView()
      EnableDisableDocumentViewButtons()
    End Sub

    Private Sub PropertiesRefresh(ByVal sender As Object, ByVal e As PropertiesRefreshEventArgs)
      Me.PropertyGrid.Refresh()
    End Sub


#End Region

#Region "Answer Sheet View Events"
    Private Sub ToolStripButtonAnswerSheetPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetPrint.Click
      AnswerSheetPrint()
    End Sub

    Private Sub ToolStripButtonAnswerSheetPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetPageSetup.Click
      AnswerSheetPageSetup()
    End Sub

    Private Sub ToolStripButtonAnswerSheetAnswerKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetAnswerKey.Click
      'Display the answer sheet with or without the answers
      If AnswerSheet.KeyView = True Then
        AnswerSheet.KeyView = False
      Else
        AnswerSheet.KeyView = True
      End If
      AnswerSheetDrawPage()
    End Sub

    Private Sub ToolStripButtonAnswerSheetFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetFirstPage.Click
      'Go to the first page in the answer sheet
      If AnswerSheet.PageCurrent > 0 Then
        AnswerSheet.PageCurrent = 0
        AnswerSheetDrawPage()
        EnableDisableAnswerSheetViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonAnswerSheetPreviousPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetPreviousPage.Click
      'Go to the previous page in the answer sheet
      If AnswerSheet.PageCurrent > 0 Then
        AnswerSheet.PageCurrent -= 1
        AnswerSheetDrawPage()
        EnableDisableAnswerSheetViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonAnswerSheetNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetNextPage.Click
      'Go to the next page in the answer sheet
      If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
        AnswerSheet.PageCurrent += 1
        AnswerSheetDrawPage()
        EnableDisableAnswerSheetViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonAnswerSheetLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetLastPage.Click
      'Go to the last page in the answer sheet
      If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
        AnswerSheet.PageCurrent = AnswerSheet.Pages.Count - 1
        AnswerSheetDrawPage()
        EnableDisableAnswerSheetViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonAnswerSheetZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetZoomOut.Click
      'Zoom out the page in the Answer Sheet View if it is not already zoomed to 30% of the actual
      'size
      If AnswerSheet.PageZoom > 0.3 Then
        AnswerSheet.PageZoom -= 0.1F
        GetAnswerSheetGraphics()
        AnswerSheetDrawPage()
        EnableDisableAnswerSheetViewButtons()
      End If
    End Sub

    Private Sub ToolStripButtonAnswerSheetZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAnswerSheetZoomIn.Click
      'Zoom in the page in the Answer Sheet View if it is not already 100% of the actual
      'size
      If AnswerSheet.PageZoom < 1.0 Then
        AnswerSheet.PageZoom += 0.1F
        GetAnswerSheetGraphics()
        AnswerSheetDrawPage()
        EnableDisableAnswerSheetViewButtons()
      End If
    End Sub

    Private Sub EnableDisableAnswerSheetViewButtons()
      'Enable/disable the zoom buttons depending if the answer sheet can be zoomed in or out more

      'Enable/disable the zoom buttons and menu items
      If AnswerSheet.PageZoom >= 1.0 Then
        ToolStripButtonAnswerSheetZoomIn.Enabled = False
        FWorkspace.ToolStripMenuItemViewAnswerSheetZoomIn.Enabled = False
      Else
        ToolStripButtonAnswerSheetZoomIn.Enabled = True
        FWorkspace.ToolStripMenuItemViewAnswerSheetZoomIn.Enabled = True
      End If
      If AnswerSheet.PageZoom <= 0.3 Then
        ToolStripButtonAnswerSheetZoomOut.Enabled = False
        FWorkspace.ToolStripMenuItemViewAnswerSheetZoomOut.Enabled = False
      Else
        ToolStripButtonAnswerSheetZoomOut.Enabled = True
        FWorkspace.ToolStripMenuItemViewAnswerSheetZoomOut.Enabled = True
      End If

      'Enable/disable the toolbar and menu buttons for paging through the answer sheet
      FWorkspace.ToolStripMenuItemViewAnswerSheetFirstPage.Enabled = True
      FWorkspace.ToolStripMenuItemViewAnswerSheetPreviousPage.Enabled = True
      FWorkspace.ToolStripMenuItemViewAnswerSheetNextPage.Enabled = True
      FWorkspace.ToolStripMenuItemViewAnswerSheetLastPage.Enabled = True
      ToolStripButtonAnswerSheetFirstPage.Enabled = True
      ToolStripButtonAnswerSheetPreviousPage.Enabled = True
      ToolStripButtonAnswerSheetNextPage.Enabled = True
      ToolStripButtonAnswerSheetLastPage.Enabled = True
      If AnswerSheet.PageCurrent = AnswerSheet.Pages.Count - 1 Then
        ToolStripButtonAnswerSheetNextPage.Enabled = False
        ToolStripButtonAnswerSheetLastPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewAnswerSheetNextPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewAnswerSheetLastPage.Enabled = False
      End If
      If AnswerSheet.PageCurrent = 0 Then
        ToolStripButtonAnswerSheetFirstPage.Enabled = False
        ToolStripButtonAnswerSheetPreviousPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewAnswerSheetFirstPage.Enabled = False
        FWorkspace.ToolStripMenuItemViewAnswerSheetPreviousPage.Enabled = False
      End If
    End Sub

    Private Sub AnswerSheetPrint()
      'Print the answer sheet
      If Utilities.GetPrinter() <> String.Empty Then
        UpdateCurrentUTestItem()
        ' The rebuild happens only when flagged, and the flag stays set for the next switch to
        ' Answer Sheet View.
        If m_blnAnswerSheetIsChanged = True Then
          AnswerSheet.DataItems = DataItems
          AnswerSheet.BuildView()
        End If
        AnswerSheet.Print()
      Else
        MessageBox.Show(My.Resources.stringPrinterCannotBeAccessed, My.Resources.stringPrint, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
      End If
    End Sub

    Private Sub AnswerSheetPageSetup()
      'Set the page setup and change the margins as required
      If Utilities.GetPrinter() <> String.Empty Then
        AnswerSheet.PageSetup()
        ' Both flags are set whether or not the dialog changed anything. The rebuild waits for the
        ' next switch unless Answer Sheet View is showing.
        m_blnAnswerSheetIsChanged = True
        m_testIsChanged = True
        If m_currentView = "Answer Sheet View" Then
          AnswerSheetView()
        End If
      Else
        MessageBox.Show(My.Resources.stringPrinterDriverMustBeInstalled, My.Resources.stringPageSetup, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
      End If
    End Sub

    ''' <summary>
    ''' The same rule as DocumentView applies. The answer sheet tab is brought to front only when a
    ''' rebuild happens.
    ''' </summary>
    Private Sub AnswerSheetView()
      'Change from the Design view to the answer sheet view
      If m_blnAnswerSheetIsChanged = True Then
        'The answer sheet has changed, build a new view
        AnswerSheet.DataItems = DataItems
        AnswerSheet.BuildView()
        GetAnswerSheetGraphics()
        AnswerSheetDrawPage()
        TabPageAnswerSheet.BringToFront()
      End If
      m_blnAnswerSheetIsChanged = False
    End Sub

    Private Sub AnswerSheetDrawPage()
      'Draw the answer sheet to the picturebox
      AnswerSheet.DrawPage(AnswerSheetGraphics)
      Me.picAnswerSheet.Refresh()
    End Sub

    Private Sub GetAnswerSheetGraphics()
      'Initialize a new graphics object for drawing on the screen in the Answer Sheet View

      Dim lngWidth As Integer = AnswerSheet.Properties.BoundsWidth 'Width of the answer sheet bounds
      Dim lngHeight As Integer = AnswerSheet.Properties.BoundsHeight 'Height of the answer sheet bounds

      'Set up the picture to display as full screen device independent bitmap as we always draw full screen
      Me.picAnswerSheet.Width = CInt(lngWidth * AnswerSheet.PageZoom)
      Me.picAnswerSheet.Height = CInt(lngHeight * AnswerSheet.PageZoom)
      If AnswerSheetGraphics IsNot Nothing Then AnswerSheetGraphics.Dispose()
      Dim oldAnswerSheetImage As Image = Me.picAnswerSheet.Image
      Me.picAnswerSheet.Image = New Bitmap(Me.picAnswerSheet.Width, Me.picAnswerSheet.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
      If oldAnswerSheetImage IsNot Nothing Then oldAnswerSheetImage.Dispose()

      'Get the new graphics object that is to be drawn on in the Answer Sheet View
      AnswerSheetGraphics = Graphics.FromImage(Me.picAnswerSheet.Image)
    End Sub

    Private Sub AnswerSheetChanged(ByVal sender As Object, ByVal e As AnswerSheetChangedEventArgs)
      'Handle the answer sheet change event and redraw the answer sheet
      m_testIsChanged = True
      m_blnAnswerSheetIsChanged = True
      AnswerSheetView()
      EnableDisableAnswerSheetViewButtons()
    End Sub


#End Region

#Region "Other Form Events"
    ''' <summary>
    ''' The new tab's title picks the view, so the tab titles must read exactly "Document View" and
    ''' "Answer Sheet View" to match ChangeSelection and EnableMenuItems. This runs before the
    ''' selection changes.
    ''' </summary>
    Private Sub TabControl_SelectionChanging(ByVal sender As Crownwood.DotNetMagic.Controls.TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles TabControl.SelectionChanging
      'Change the view depending on which page is selected
      ChangeSelection(newPage.Title)
    End Sub

    Private Sub TabControl_SelectionChanged(ByVal sender As Crownwood.DotNetMagic.Controls.TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles TabControl.SelectionChanged
      'Update the property grid for the Design View
      ChangePropertyGridSelection()
      'Enable any required menu items
      EnableMenuItems()
    End Sub

    ''' <summary>
    ''' This runs on every layout pass, so the buttons follow the current zoom and page each time
    ''' the control is laid out.
    ''' </summary>
    Private Sub TestDocument_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
      ' Setup document toolbar buttons if required 
      EnableDisableDesignViewButtons()
      EnableDisableDocumentViewButtons()
      EnableDisableAnswerSheetViewButtons()
    End Sub

#End Region

    Public Sub ChangeSelection(ByVal tabPage As String)
      'Change the current tab page for the test document 
      'Save the property grid layout before changing the view
      Cursor.Current = Cursors.WaitCursor
      ' The property grid layout is saved before m_currentView changes. Design View only records
      ' the name and builds nothing.
      PropertyGridSaveLayout()
      'Change the views
      m_currentView = tabPage
      Select Case tabPage
        Case "Document View"
          'Switch to document view
          UpdateCurrentUTestItem()
          DocumentView()
        Case "Answer Sheet View"
          'Switch to answersheet view
          UpdateCurrentUTestItem()
          AnswerSheetView()
      End Select
      Cursor.Current = Cursors.Default
    End Sub

    Public Sub EnableMenuItems()
      'Enable the appropriate menu items for view changes
      If m_toolbarsSetup = False Then
        Me.SetUpDesignViewToolBars()
        m_toolbarsSetup = True
      End If
      ' A view name not listed here leaves the menu items as they were.
      Select Case m_currentView
        Case "Design View"
          FWorkspace.ToolStripMenuItemViewDesignView.Enabled = True
          FWorkspace.ToolStripMenuItemViewDocumentView.Enabled = False
          FWorkspace.ToolStripMenuItemViewAnswerSheetView.Enabled = False
          Me.ToolStripButtonDesignAddItem.Enabled = True
        Case "Document View"
          FWorkspace.ToolStripMenuItemViewDesignView.Enabled = False
          FWorkspace.ToolStripMenuItemViewDocumentView.Enabled = True
          FWorkspace.ToolStripMenuItemViewAnswerSheetView.Enabled = False
          Me.ToolStripButtonDesignAddItem.Enabled = False
        Case "Answer Sheet View"
          FWorkspace.ToolStripMenuItemViewDesignView.Enabled = False
          FWorkspace.ToolStripMenuItemViewDocumentView.Enabled = False
          FWorkspace.ToolStripMenuItemViewAnswerSheetView.Enabled = True
          Me.ToolStripButtonDesignAddItem.Enabled = False
      End Select
    End Sub
  End Class
End Namespace
