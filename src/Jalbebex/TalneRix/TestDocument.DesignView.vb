' Loads saved document and answer-sheet layout settings from an XML file, builds the design-view
' toolbar at run time, and routes its buttons and item-type combo to the item editing routines.
' Test items live in DataItems, and m_intCurrentItem indexes the one being edited. AddItem inserts
' a new data item after the current one, and ShowItem swaps in the matching editor control; that
' editor's UpdateItem and ItemChanged events feed back into UpdateCurrentItem and the change
' flags. Any code that sets cboTypes must wrap the change in m_blnBlockEvents, or the combo's
' click handler adds an item. EnableDisableDesignViewButtons keeps the toolbar buttons and the
' matching menu items in step with the item count and position.
Imports Microsoft.Win32
Imports Jalbebex.PropertyGridUtils
Imports System.Xml
Imports System.Xml.XPath
Imports Keyoti.RapidSpell
Imports DevComponents.DotNetBar
Imports DevComponents
Imports System.IO

Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only when testsettings.xml exists and is applied in full. A parse failure
    ''' returns False after a warning box. A missing file, or an exception after parsing, falls
    ''' through to the end of the Function, which in VB yields the default value False.
    ''' </summary>
    Public Function LoadTestSettings() As Boolean

        Try
            ' The settings file sits beside the other per-user data in the workspace's application
            ' data folder.
            Dim strLoadFileName As String = MStartUp.Workspace.ApplicationDataFolder & "\testsettings.xml"
            If System.IO.File.Exists(strLoadFileName) Then
                Dim xnavigator As XPathNavigator
                Dim xpath As XPathDocument
                ' Parsing happens before any property is touched, so a malformed file leaves the
                ' current document and answer sheet exactly as they were.
                Try
                    xpath = New XPathDocument(strLoadFileName)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End Try
                xnavigator = xpath.CreateNavigator
                Dim nodeiterator As XPathNodeIterator
                Dim strVersion As String = String.Empty
                Dim strApplication As String = String.Empty

                ' Takes the first ApplicationInfo element in the given namespace and reads its
                ' Application and Version child elements into locals; any other children are
                ' ignored by the Select Case.
                nodeiterator = xnavigator.SelectDescendants("ApplicationInfo", "http://www.zallalor.com", True)
                nodeiterator.MoveNext()
                nodeiterator = nodeiterator.Current.SelectChildren(XPathNodeType.Element)
                While nodeiterator.MoveNext
                    Select Case nodeiterator.Current.Name
                        Case "Application"
                            strApplication = nodeiterator.Current.Value
                        Case "Version"
                            strVersion = nodeiterator.Current.Value
                    End Select
                End While
                ' Each settings section is optional. The Count > 0 guard skips absent sections, so
                ' their current values stay in place. The iterator is passed on unmoved, and the
                ' Read methods do their own navigation from it.
                nodeiterator = xnavigator.SelectDescendants("DocumentProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    Document.ReadProperties(nodeiterator)
                End If
                nodeiterator = xnavigator.SelectDescendants("DocumentHeaderProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    Document.ReadHeaderProperties(nodeiterator)
                End If
                nodeiterator = xnavigator.SelectDescendants("PageHeaderProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    Document.ReadPageHeaderProperties(nodeiterator)
                End If
                nodeiterator = xnavigator.SelectDescendants("FooterProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    Document.ReadFooterProperties(nodeiterator)
                End If
                nodeiterator = xnavigator.SelectDescendants("MarksProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    Document.ReadMarksProperties(nodeiterator)
                End If
                ' The last three sections go to AnswerSheet rather than Document; the element
                ' names must match what was written for each object.
                nodeiterator = xnavigator.SelectDescendants("AnswerSheetProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    AnswerSheet.ReadProperties(nodeiterator)
                End If
                nodeiterator = xnavigator.SelectDescendants("AnswerSheetHeaderProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    AnswerSheet.ReadHeaderProperties(nodeiterator)
                End If
                nodeiterator = xnavigator.SelectDescendants("AnswerSheetFooterProperties", "http://www.zallalor.com", True)
                If nodeiterator.Count > 0 Then
                    AnswerSheet.ReadFooterProperties(nodeiterator)
                End If

                ' Once loading is done, totals are recomputed and all three change flags are
                ' raised, so the applied settings count as unsaved changes. The property grid is
                ' then refreshed to show the new values.
                SetTotalMarks()
                m_blnDocumentIsChanged = True
                m_blnAnswerSheetIsChanged = True
                m_blnTestIsChanged = True
                PropertyGrid1.Refresh()

                ' Print settings are fetched again for both outputs after their properties change.
                Document.GetPrintSettings()
                AnswerSheet.GetPrintSettings()

                ' Only the view currently on screen is rebuilt. These literal view names must
                ' match the strings stored in m_strCurrentView exactly, or neither branch runs.
                If m_strCurrentView = "Document View" Then
                    DocumentView()
                End If
                If m_strCurrentView = "Answer Sheet View" Then
                    AnswerSheetView()
                End If
                Return True
            End If
        Catch ex As Exception
            ' Errors raised while applying sections go to the shared handler, and the function
            ' then returns its default False.
            MExceptionHandler.HandleException(Name, ex)
        End Try

    End Function

#Region " Design View Toolbar Code "

    ''' <summary>
    ''' Toggles between the two toolbar sizes. The heights 35 and 26 must stay the same as the pair
    ''' used in SetUpDesignViewToolBars, or the panel and bar fall out of step.
    ''' </summary>
    Public Sub ChangeToolbarButtonSize(ByVal largeIcons As Boolean)

        If largeIcons = True Then
            barDesignView.ImageSize = eBarImageSize.Large
            pnlToolBarBase.Height = 35
        Else
            barDesignView.ImageSize = eBarImageSize.Default
            pnlToolBarBase.Height = 26
        End If

    End Sub

    ''' <summary>
    ''' Builds the design toolbar in code. The order of the Items.Add calls is the left-to-right
    ''' order on the bar.
    ''' </summary>
    Private Sub SetUpDesignViewToolBars()

        Try

            ' The override applies only when both tests pass: the working area is 800 pixels wide
            ' or less, and appsettings.xml does not yet exist. Once that file exists, the stored
            ' LargeToolbarIcons value is used unchanged.
            If Screen.PrimaryScreen.WorkingArea.Width <= 800 Then
                If File.Exists(MStartUp.Workspace.ApplicationDataFolder & "\appsettings.xml") = False Then
                    'the large icons will leave the developer only so much room for material on the screen
                    'for their test. This way of resetting the application settings before it even begins
                    'is not so invasive and is more likely to keep the individual developers that may be
                    'installing on any given machine from getting upset about it using up their work space
                    MStartUp.Workspace.ApplicationSettings.LargeToolbarIcons = False
                End If
            End If

            If MStartUp.Workspace.ApplicationSettings.LargeToolbarIcons = True Then
                barDesignView.ImageSize = eBarImageSize.Large
                pnlToolBarBase.Height = 35
            Else
                barDesignView.ImageSize = eBarImageSize.Default
                pnlToolBarBase.Height = 26
            End If

            'this is the components used to build the controls for the design toolbar
            Dim cbo As New ComboBox
            ' Each LabelItem with BeginGroup set starts a new visual group. A fresh one is created
            ' for each gap instead of reusing one instance.
            Dim li As LabelItem

            'm_blnBlockEvents prevents the AddItem() events from firing in the top combobox is 'manually changed 
            'during the add/remove item process
            m_blnBlockEvents = True
            ' The order of these twelve entries is a contract. AddItem maps SelectedIndex 0 to 11
            ' to item classes in this order, and ShowItem sets SelectedIndex back by the same
            ' numbers. For example, "Multiple Choice" is index 4, which creates
            ' CItemMultipleChoice.
            cboTypes = New ComboBoxItem("cboTypes")
            cboTypes.Tooltip = "Select Test Items"
            cboTypes.ComboWidth = 160

            cboTypes.ComboBoxEx.MaxDropDownItems = 20

            cboTypes.Items.Add("Fill-in-the-Blanks")
            cboTypes.Items.Add("List")
            cboTypes.Items.Add("Long Answer")
            cboTypes.Items.Add("Matching")
            cboTypes.Items.Add("Multiple Choice")
            cboTypes.Items.Add("Order")
            cboTypes.Items.Add("Short Answer")
            cboTypes.Items.Add("True False")
            cboTypes.Items.Add("Divider")
            cboTypes.Items.Add("Instructions")
            cboTypes.Items.Add("Picture")
            cboTypes.Items.Add("Section Title")
            ' The default selection is set while events are still blocked, so it does not create
            ' an item.
            cboTypes.ComboBoxEx.Text = "Multiple Choice"
            m_blnBlockEvents = False

            barDesignView.Items.Add(cboTypes)

            ' The string given to each ButtonItem is the Name that barDesignViewButton_Click
            ' switches on; the variable name plays no part. Only Add Item starts enabled. The rest
            ' wait for EnableDisableDesignViewButtons.
            btnDesign1 = New ButtonItem("btnDesignAddItem")
            btnDesign1.ImageIndex = 11
            btnDesign1.Tooltip = "Add Item"
            ' Ctrl+N adds an item of the type currently shown in cboTypes.
            btnDesign1.Shortcuts.Add(eShortcut.CtrlN)
            btnDesign1.Enabled = True
            barDesignView.Items.Add(btnDesign1)

            li = New LabelItem

            li.BeginGroup = True

            barDesignView.Items.Add(li)

            btnDesign3 = New ButtonItem("btnDesignFirstItem")
            btnDesign3.ImageIndex = 4
            btnDesign3.Tooltip = "First Item"
            btnDesign3.Enabled = False
            barDesignView.Items.Add(btnDesign3)

            btnDesign4 = New ButtonItem("btnDesignPreviousItem")
            btnDesign4.ImageIndex = 5
            btnDesign4.Tooltip = "Previous Item"
            btnDesign4.Enabled = False
            barDesignView.Items.Add(btnDesign4)

            btnDesign5 = New ButtonItem("btnDesignNextItem")
            btnDesign5.ImageIndex = 6
            btnDesign5.Tooltip = "Next Item"
            btnDesign5.Enabled = False
            barDesignView.Items.Add(btnDesign5)

            btnDesign6 = New ButtonItem("btnDesignLastItem")
            btnDesign6.ImageIndex = 7
            btnDesign6.Tooltip = "Last Item"
            btnDesign6.Enabled = False
            barDesignView.Items.Add(btnDesign6)

            li = New LabelItem

            li.BeginGroup = True

            barDesignView.Items.Add(li)

            btnDesign7 = New ButtonItem("btnDesignMoveItemUp")
            btnDesign7.ImageIndex = 9
            btnDesign7.Tooltip = "Move Item Up"
            btnDesign7.Enabled = False
            barDesignView.Items.Add(btnDesign7)

            btnDesign8 = New ButtonItem("btnDesignMoveItemDown")
            btnDesign8.ImageIndex = 10
            btnDesign8.Tooltip = "Move Item Down"
            btnDesign8.Enabled = False
            barDesignView.Items.Add(btnDesign8)

            li = New LabelItem

            li.BeginGroup = True

            barDesignView.Items.Add(li)

            btnDesign9 = New ButtonItem("btnDesignCutItem")
            btnDesign9.ImageIndex = 13
            btnDesign9.Tooltip = "Cut Item(s)"
            btnDesign9.Enabled = False
            barDesignView.Items.Add(btnDesign9)

            btnDesign10 = New ButtonItem("btnDesignCopyItem")
            btnDesign10.ImageIndex = 14
            btnDesign10.Tooltip = "Copy Item(s)"
            btnDesign10.Enabled = False
            barDesignView.Items.Add(btnDesign10)

            btnDesign11 = New ButtonItem("btnDesignPasteItem")
            btnDesign11.ImageIndex = 15
            btnDesign11.Tooltip = "Paste Item(s)"
            btnDesign11.Enabled = False
            barDesignView.Items.Add(btnDesign11)

            li = New LabelItem

            li.BeginGroup = True

            barDesignView.Items.Add(li)

            ' The variable numbers do not follow the bar order. btnDesign2 is Delete, placed in
            ' its own group after the clipboard buttons.
            btnDesign2 = New ButtonItem("btnDesignDeleteItem")
            btnDesign2.ImageIndex = 12
            btnDesign2.Tooltip = "Delete Selected Item(s)"
            btnDesign2.Enabled = False
            barDesignView.Items.Add(btnDesign2)

            li = New LabelItem

            li.BeginGroup = True

            barDesignView.Items.Add(li)

            btnDesign12 = New ButtonItem("btnDesignRandomize")
            btnDesign12.ImageIndex = 16
            btnDesign12.Tooltip = "Randomize Items"
            btnDesign12.Enabled = False
            barDesignView.Items.Add(btnDesign12)

            btnDesign13 = New ButtonItem("btnDesignSpelling")
            btnDesign13.ImageIndex = 17
            btnDesign13.Tooltip = "Spelling"
            btnDesign13.Enabled = False
            barDesignView.Items.Add(btnDesign13)

            btnDesign14 = New ButtonItem("btnDesignInsertSymbol")
            btnDesign14.ImageIndex = 18
            btnDesign14.Tooltip = "Insert Symbol"
            btnDesign14.Enabled = False
            barDesignView.Items.Add(btnDesign14)

        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves all fourteen buttons and dispatches on the item's Name. A Name that
    ''' matches no Case is silently ignored.
    ''' </summary>
    Private Sub barDesignViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    btnDesign1.Click, btnDesign2.Click, btnDesign3.Click, btnDesign4.Click, _
    btnDesign5.Click, btnDesign6.Click, btnDesign7.Click, btnDesign8.Click, _
    btnDesign9.Click, btnDesign10.Click, btnDesign11.Click, btnDesign12.Click, btnDesign13.Click, btnDesign14.Click

        Try

            ' The wait cursor is set before dispatch, and the Finally block restores it even when
            ' the action throws.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim btn As BaseItem

            btn = CType(sender, BaseItem)

            Select Case btn.Name

                Case "btnDesignAddItem"
                    AddItem()

                Case "btnDesignDeleteItem"
                    ' Delete always targets the current item index, not a separate selection.
                    DeleteItem(m_intCurrentItem)

                Case "btnDesignFirstItem"
                    MoveFirst()

                Case "btnDesignPreviousItem"
                    MovePrevious()

                Case "btnDesignNextItem"
                    MoveNext()

                Case "btnDesignLastItem"
                    MoveLast()

                Case "btnDesignMoveItemUp"
                    MoveItemUp()

                Case "btnDesignMoveItemDown"
                    MoveItemDown()

                Case "btnDesignCutItem"
                    CutItem()

                Case "btnDesignCopyItem"
                    CopyItem()

                Case "btnDesignPasteItem"
                    PasteItem()

                Case "btnDesignRandomize"
                    RandomizeItems()

                Case "btnDesignSpelling"
                    SpellCheck()

                Case "btnDesignInsertSymbol"
                    InsertSymbol()

            End Select

        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Choosing a type in the combo immediately adds an item of that type. This is skipped while
    ''' events are blocked or when nothing is selected (-1).
    ''' </summary>
    Private Sub cboTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTypes.Click

        If m_blnBlockEvents = False Then
            If cboTypes.SelectedIndex <> -1 Then
                AddItem()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Recomputes which item buttons and menu items are usable from DataItems.Count,
    ''' m_intCurrentItem and the workspace clipboard. Later rules override earlier ones, so the
    ''' order of the three blocks matters.
    ''' </summary>
    Private Sub EnableDisableDesignViewButtons()

        Try

            ' It is skipped entirely while a test is loading, so the buttons keep their previous
            ' state until a later call.
            If m_blnTestLoading = True Then
                Exit Sub
            End If

            ' The first pass enables or disables everything except Add (btnDesign1) and Paste
            ' (btnDesign11), based only on whether any items exist. The menu items are looked up
            ' by their own names in the workspace bar manager.
            If DataItems.Count > 0 Then
                'buttons
                btnDesign2.Enabled = True
                btnDesign3.Enabled = True
                btnDesign4.Enabled = True
                btnDesign5.Enabled = True
                btnDesign6.Enabled = True
                btnDesign7.Enabled = True
                btnDesign8.Enabled = True
                btnDesign9.Enabled = True
                btnDesign10.Enabled = True
                btnDesign12.Enabled = True
                btnDesign13.Enabled = True
                btnDesign14.Enabled = True

                'menu items
                MStartUp.Workspace.DotNetBarManager.Items("btnDeleteItem").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnFirstItem").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnPreviousItem").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnNextItem").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnLastItem").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnMoveItemUp").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnMoveItemDown").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnCutItems").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnCopyItems").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnRandomizeItems").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnSpelling").Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnInsertSymbol").Enabled = True
            Else
                btnDesign2.Enabled = False
                btnDesign3.Enabled = False
                btnDesign4.Enabled = False
                btnDesign5.Enabled = False
                btnDesign6.Enabled = False
                btnDesign7.Enabled = False
                btnDesign8.Enabled = False
                btnDesign9.Enabled = False
                btnDesign10.Enabled = False
                btnDesign12.Enabled = False
                btnDesign13.Enabled = False
                btnDesign14.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDeleteItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnFirstItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnPreviousItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnNextItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnLastItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnMoveItemUp").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnMoveItemDown").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnCutItems").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnCopyItems").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnRandomizeItems").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnSpelling").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnInsertSymbol").Enabled = False
            End If

            ' At the last item, or with no items, forward navigation and Move Down are turned off.
            ' For example, with 3 items and current index 2, Next, Last and Move Down are
            ' disabled. With a single item this rule and the next both apply, leaving only Delete,
            ' Cut, Copy, Randomize, Spelling and Symbol enabled.
            If m_intCurrentItem = DataItems.Count - 1 Or DataItems.Count = 0 Then
                btnDesign5.Enabled = False
                btnDesign6.Enabled = False
                btnDesign8.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnNextItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnLastItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnMoveItemDown").Enabled = False
            End If

            ' At index 0, First, Previous and Move Up are turned off. This also fires for an empty
            ' list when the index is 0.
            If m_intCurrentItem = 0 Then
                btnDesign3.Enabled = False
                btnDesign4.Enabled = False
                btnDesign7.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnFirstItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnPreviousItem").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnMoveItemUp").Enabled = False
            End If

            ' Paste depends on the workspace clipboard, not on DataItems, so it can be enabled
            ' even when the test has no items.
            If MStartUp.Workspace.ClipboardItems.Count > 0 Then
                btnDesign11.Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnPasteItems").Enabled = True
            End If


        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the editor's values into the current item first, so they are not lost when the editor
    ''' is replaced. It then creates an item of the combo's type and inserts it directly after the
    ''' current one. For example, with 5 items and current index 2, the new item goes to index 3,
    ''' which becomes current. With an empty list it goes to index 0.
    ''' </summary>
    Private Sub AddItem()

        Try

            Dim dataitemNew As CDataItem = Nothing

            'update the current item

            UpdateCurrentItem()

            'add a new item to the collection and get ready to increment the bindingmanagerbase

            Select Case cboTypes.SelectedIndex
                ' Case numbers follow the cboTypes list order built in SetUpDesignViewToolBars.
                Case 0
                    dataitemNew = New CItemFillBlank
                Case 1
                    dataitemNew = New CItemList
                Case 2
                    dataitemNew = New CItemLongAnswer
                Case 3
                    dataitemNew = New CItemMatching
                Case 4
                    dataitemNew = New CItemMultipleChoice
                Case 5
                    dataitemNew = New CItemOrder
                Case 6
                    dataitemNew = New CItemShortAnswer
                Case 7
                    dataitemNew = New CItemTrueFalse
                Case 8
                    dataitemNew = New CItemDivider
                Case 9
                    dataitemNew = New CItemInstructions
                Case 10
                    dataitemNew = New CItemPicture
                Case 11
                    dataitemNew = New CItemSectionTitle
            End Select

            If DataItems.Count > 0 Then
                m_intCurrentItem += 1
                DataItems.Insert(m_intCurrentItem, dataitemNew)
            Else
                DataItems.Add(dataitemNew)
                m_intCurrentItem = 0
            End If
            ' The list-view check guard stays raised through renumbering, editor display and list
            ' refresh, and is lowered only after all three are done.
            m_blnBlockListViewItemCheck = True
            ' Numbers are reset before the editor is shown, so the new item is displayed with its
            ' final number.
            ResetQuestionNumbers()

            ' Passing True puts keyboard focus in the new item's editor.
            ShowItem(True)

            'update the grid and change switched so we don't get a warning message
            'when the user clicks exit

            RefreshList()

            ' The change switches are raised so the new item counts as an unsaved change.
            SetChangeSwitches()

            m_blnBlockListViewItemCheck = False

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the editor panel's contents with a new editor control chosen by the current item's
    ''' Type string. These strings must match the cboTypes texts, or no editor is created. Does
    ''' nothing while m_blnBlockShowItem is set.
    ''' </summary>
    Private Sub ShowItem(Optional ByVal blnSetInitialFocus As Boolean = False)

        Try

            If m_blnBlockShowItem = True Then
                Exit Sub
            End If

            ' The caller must already have set m_intCurrentItem to a valid index in DataItems.
            Dim dataitem As CDataItem = DataItems.Item(m_intCurrentItem)

            Dim strName As String = dataitem.Type

            ' The previous editor is disposed before a new one is created, so only one editor
            ' instance is live at a time.
            If Not CurrentItem Is Nothing Then
                CurrentItem.Dispose()
            End If

            'set this flag to prevent the cboTypes click events from firing when
            'the selected index is changed internally.

            'm_blnBlockEvents prevents the AddItem() events from firing in the top combobox is 'manually changed 
            'during the add/remove item process

            m_blnBlockEvents = True

            ' Each branch also moves cboTypes to the matching index, keeping the combo in step
            ' with the item being shown. Events are blocked so this does not trigger AddItem.
            Select Case strName

                Case "Fill-in-the-Blanks"
                    CurrentItem = New Jalbebex.TalneRix.UItemFillBlank
                    cboTypes.SelectedIndex = 0

                Case "List"
                    CurrentItem = New Jalbebex.TalneRix.UItemList
                    cboTypes.SelectedIndex = 1

                Case "Long Answer"
                    CurrentItem = New Jalbebex.TalneRix.UItemLongAnswer
                    cboTypes.SelectedIndex = 2

                Case "Matching"
                    CurrentItem = New Jalbebex.TalneRix.UItemMatching
                    cboTypes.SelectedIndex = 3

                Case "Multiple Choice"
                    CurrentItem = New Jalbebex.TalneRix.UItemMultipleChoice
                    cboTypes.SelectedIndex = 4

                Case "Order"
                    CurrentItem = New Jalbebex.TalneRix.UItemOrder
                    cboTypes.SelectedIndex = 5

                Case "Short Answer"
                    CurrentItem = New Jalbebex.TalneRix.UItemShortAnswer
                    cboTypes.SelectedIndex = 6

                Case "True False"
                    CurrentItem = New Jalbebex.TalneRix.UItemTrueFalse
                    cboTypes.SelectedIndex = 7

                Case "Divider"
                    CurrentItem = New Jalbebex.TalneRix.UItemDivider
                    cboTypes.SelectedIndex = 8

                Case "Instructions"
                    CurrentItem = New Jalbebex.TalneRix.UItemInstructions
                    cboTypes.SelectedIndex = 9

                Case "Picture"
                    CurrentItem = New Jalbebex.TalneRix.UItemPicture
                    cboTypes.SelectedIndex = 10

                Case "Section Title"
                    CurrentItem = New Jalbebex.TalneRix.UItemSectionTitle
                    cboTypes.SelectedIndex = 11

            End Select

            m_blnBlockEvents = False

            'lets trap the itemchanged event so we don't have to save 
            'for ever and ever on this program, but we do need to justify
            'even though we swtiched items and made no changes.
            AddHandler CurrentItem.UpdateItem, AddressOf UpdateItem
            ' Handlers are attached to each new editor, so the write-back and change tracking
            ' follow whichever item is shown.
            AddHandler CurrentItem.ItemChanged, AddressOf ItemChanged

            ' Docking to the top with the panel's width lets the editor fill the panel
            ' horizontally.
            CurrentItem.Dock = DockStyle.Top
            CurrentItem.Width = pnlItemBase.Width

            ' Clearing and adding inside a suspended layout avoids an intermediate layout pass
            ' with an empty panel.
            pnlItemBase.SuspendLayout()
            pnlItemBase.Controls.Clear()
            pnlItemBase.Controls.Add(CurrentItem)
            pnlItemBase.ResumeLayout()

            ' Values are loaded once the editor is in the panel at its width, so that Mono wraps
            ' the text boxes at that width.
            CurrentItem.SetValues(dataitem)

            ' Focus is requested only on demand, so plain navigation does not steal focus.
            If blnSetInitialFocus = True Then
                CurrentItem.SetFocus()
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any edit in the editor marks the test, document and answer sheet as changed. Edits fired
    ''' while a test is loading are ignored, so populating an editor from file does not count as a
    ''' change.
    ''' </summary>
    Private Sub ItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If m_blnTestLoading = True Then
            'don't do this if you are loading
        Else
            m_blnTestIsChanged = True
            m_blnDocumentIsChanged = True
            m_blnAnswerSheetIsChanged = True
        End If


    End Sub

    ''' <summary>
    ''' Raised by the editor when its contents should be committed. The values are written back, the
    ''' list is refreshed, and the change switches are raised, in that order.
    ''' </summary>
    Private Sub UpdateItem(ByVal sender As Object, ByVal e As EventArgs)
        UpdateCurrentItem()
        RefreshList()
        SetChangeSwitches()

    End Sub

    ''' <summary>
    ''' Copies the editor's values into the data item at m_intCurrentItem. It then refreshes the
    ''' list values and recomputes total marks, which run even when there are no items.
    ''' </summary>
    Private Sub UpdateCurrentItem()

        'Note: This is called from the activated event
        'and the exit event so if things seem off its got
        'to do with these events.

        Try

            ' With an empty DataItems there is no item to write into, so the editor's contents are
            ' dropped.
            If DataItems.Count > 0 Then
                DataItems.Item(m_intCurrentItem).Update(CurrentItem)
            End If

            UpdateListValues()

            SetTotalMarks()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try


    End Sub

#End Region

    ''' <summary>
    ''' Opens the symbol picker modally. If symbols were chosen, they are put on the system
    ''' clipboard and pasted into the editor's current text box. This replaces whatever the user had
    ''' on the clipboard. An empty result changes nothing.
    ''' </summary>
    Private Sub InsertSymbol()

        Try

            Using fSymbol As New FSymbols

                fSymbol.ShowDialog()
                If fSymbol.Symbols <> String.Empty Then
                    Clipboard.SetDataObject(fSymbol.Symbols)

                    CurrentItem.CurrentTextBox.Paste()
                End If

            End Using

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

End Class
End Namespace
