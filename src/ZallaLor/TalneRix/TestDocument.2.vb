Imports System.IO
Imports System.Xml
Imports System.Xml.XPath

Imports Crownwood.DotNetMagic.Controls
Imports Crownwood.DotNetMagic.Common
Imports System.Resources
Imports System.Text
Imports System.ComponentModel
Imports System.IO.IsolatedStorage
Imports System.Drawing.Printing

Namespace ZallaLor.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    '***********************************************
    'File level properties for Test file (*.tst)
    '***********************************************

#Region "Form Methods"

    Private Sub TestDocument_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Events are unblocked here, so any later change in the question type combo adds an item.
        m_blnBlockEvents = False
        ' The panel widths are restored from FWorkspace.ApplicationSettings.
        PanelGridBase.Width = FWorkspace.ApplicationSettings.GridBaseWidth
        pnlPropertyGrid1.Width = FWorkspace.ApplicationSettings.PropertyGrid1BaseWidth
        pnlPropertyGrid2.Width = FWorkspace.ApplicationSettings.PropertyGrid2BaseWidth

        PropertyGrid.Font = Utilities.GetSafeFont("Verdana", _
            8.0!, FontStyle.Regular)

        ' Each header, footer and marks object raises its own change event, so each one is
        ' subscribed separately. A sub-object left out here could change without DocumentChanged
        ' running.
        AddHandler Document.Properties.DocumentChanged, _
            AddressOf DocumentChanged
        AddHandler Document.Properties.DocumentHeader.DocumentChanged, _
            AddressOf DocumentChanged
        AddHandler Document.Properties.PageHeader.DocumentChanged, _
            AddressOf DocumentChanged
        AddHandler Document.Properties.Footer.DocumentChanged, _
            AddressOf DocumentChanged
        AddHandler Document.Properties.Marks.DocumentChanged, _
            AddressOf DocumentChanged

        AddHandler Document.Properties.DocumentHeader.PropertiesRefresh, _
            AddressOf PropertiesRefresh
        AddHandler Document.Properties.PageHeader.PropertiesRefresh, _
            AddressOf PropertiesRefresh
        AddHandler Document.Properties.Footer.PropertiesRefresh, _
            AddressOf PropertiesRefresh

        ' The answer sheet and its header and footer are subscribed separately for the same
        ' reason.
        AddHandler AnswerSheet.Properties.AnswerSheetChanged, _
            AddressOf AnswerSheetChanged
        AddHandler AnswerSheet.Properties.Header.AnswerSheetChanged, _
            AddressOf AnswerSheetChanged
        AddHandler AnswerSheet.Properties.Footer.AnswerSheetChanged, _
            AddressOf AnswerSheetChanged
        AddHandler AnswerSheet.Properties.Footer.PropertiesRefresh, _
            AddressOf PropertiesRefresh

        ' Menu order is cut, copy, paste, separator, delete. The separator gets no Click handler.
        ' These items are added every time Load runs.
        Dim menuItemCutItems As New MenuItem(My.Resources.menuItemCutItems)
        Dim menuItemCopyItems As New MenuItem(My.Resources.menuItemCopyItems)
        Dim menuItemPasteItems As New MenuItem(My.Resources.menuItemPasteItems)
        Dim menuItemSeparator As New MenuItem(My.Resources.menuItemSeparator)
        Dim menuItemDeleteItems As New MenuItem(My.Resources.menuItemDeleteItems)
        ContextMenuDesign.MenuItems.Add(menuItemCutItems)
        ContextMenuDesign.MenuItems.Add(menuItemCopyItems)
        ContextMenuDesign.MenuItems.Add(menuItemPasteItems)
        ContextMenuDesign.MenuItems.Add(menuItemSeparator)
        ContextMenuDesign.MenuItems.Add(menuItemDeleteItems)
        AddHandler menuItemCutItems.Click, AddressOf SelectCutItem
        AddHandler menuItemCopyItems.Click, AddressOf SelectCopyItem
        AddHandler menuItemPasteItems.Click, AddressOf SelectPasteItem
        AddHandler menuItemDeleteItems.Click, AddressOf SelectDeleteItem

        ' The paste state is taken from FWorkspace.ClipboardItems, which is held outside this
        ' document.
        If FWorkspace.ClipboardItems.Count > 0 Then
            ToolStripButtonDesignPasteItems.Enabled = True
            FWorkspace.ToolStripMenuItemViewDesignPasteItems.Enabled = True
        Else
            ToolStripButtonDesignPasteItems.Enabled = False
            FWorkspace.ToolStripMenuItemViewDesignPasteItems.Enabled = False
        End If

        ResizeControls()
        ' Both IsChanged flags start True, the same values Open and LoadTestSettings give them.
        m_blnDocumentIsChanged = True
        m_blnAnswerSheetIsChanged = True
        m_blnTestLoading = False
    End Sub

    Private Sub SelectCopyItem(ByVal sender As Object, _
        ByVal e As EventArgs)

        CopyItem()

    End Sub

    Private Sub SelectCutItem(ByVal sender As Object, _
        ByVal e As EventArgs)

        CutItem()

    End Sub

    Private Sub SelectPasteItem(ByVal sender As Object, _
        ByVal e As EventArgs)

        PasteItem()

    End Sub

    Private Sub SelectDeleteItem(ByVal sender As Object, _
        ByVal e As EventArgs)

        ' Delete from the context menu passes m_currentDataItem, the same index the toolbar delete
        ' button uses.
        DeleteItem(m_currentDataItem)

    End Sub

    Private Sub ResizeControls()

        ' The fourth column takes the remaining width, so a 400-pixel list gives 400 - 50 - 85 -
        ' 45 = 220. The list needs at least four columns.
        ListViewDesignTestItems.Columns(0).Width = 50
        ListViewDesignTestItems.Columns(1).Width = 85
        ListViewDesignTestItems.Columns(2).Width = 45
        ListViewDesignTestItems.Columns(3).Width = ListViewDesignTestItems.Width - _
             ListViewDesignTestItems.Columns(0).Width - _
             ListViewDesignTestItems.Columns(1).Width - _
             ListViewDesignTestItems.Columns(2).Width

    End Sub

    Private Sub TestDocument_GotFocus(ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.GotFocus

        ' This needs a selected tab. That tab's title text is what ChangeSelection receives as its
        ' key.
        Dim strKey As String = _
            TabControl.SelectedTab.Title.ToString()

        ChangeSelection(strKey)

    End Sub

#End Region

#Region "File Methods"

    Public Function Save() As Boolean

        ' In VB a Nothing string also compares equal to String.Empty, so a test that has never
        ' been saved goes straight to the Save As dialog.
        If TestFilePath = String.Empty Then
            If SaveAs() Then
                Return True
            Else
                Return False
            End If
        End If

        Dim objFileStream As FileStream = Nothing

        Try

            objFileStream = Utilities.OpenFileStreamWrite(TestFilePath, True)

            ' When the stored path cannot be opened for writing, the user is asked for a new
            ' location instead of the save simply failing.
            If objFileStream Is Nothing Then
                If SaveAs() Then
                    Return True
                Else
                    Return False
                End If
            End If

            If SaveData(objFileStream) Then
                Return True
            Else
                Return False
            End If

        Finally

            If objFileStream IsNot Nothing Then
                objFileStream.Close()
                objFileStream.Dispose()
            End If

        End Try

    End Function

    Public Function SaveAs() As Boolean
        Dim sfdTestFile As New SaveFileDialog

        sfdTestFile.ValidateNames = True
        sfdTestFile.DefaultExt = ".tst"
        sfdTestFile.AddExtension = True
        sfdTestFile.OverwritePrompt = True
        sfdTestFile.InitialDirectory = Utilities.AcquireTestsFolder()
        ' The document's Key is offered as the default file name.
        sfdTestFile.FileName = Key
        sfdTestFile.Filter = "Test Document (*.tst)|*.tst"

        Dim strFileName As String

        If sfdTestFile.ShowDialog = DialogResult.OK Then
            strFileName = sfdTestFile.FileName
            If strFileName Is Nothing Then
                Return False
            End If
        Else
            Return False
        End If

        strFileName = sfdTestFile.FileName
        ' The folder the user picked is stored as TestsFolder.
        If Not Path.GetDirectoryName(strFileName) = _
            FWorkspace.ApplicationSettings.TestsFolder Then
            FWorkspace.ApplicationSettings.TestsFolder = Path.GetDirectoryName(strFileName)
        End If

        sfdTestFile.Dispose()

        ' Saving over a file that is open in another document is refused. Saving over this
        ' document's own path is allowed.
        If Not strFileName = TestFilePath Then
            If FWorkspace.IsOpen(strFileName) Then
                Return False
            End If
        End If

        Dim objFileStream As FileStream = Nothing

        Try

            objFileStream = Utilities.OpenFileStreamWrite(strFileName, True)
            If objFileStream Is Nothing Then
                Return False
            End If

            If SaveData(objFileStream) Then
                ' TestFilePath changes only after the data has been written, so a failed save
                ' leaves the document pointing at its old file. If SaveData fails, the function
                ' ends without a Return and yields False.
                TestFilePath = strFileName
                Return True
            End If

        Finally
            If objFileStream IsNot Nothing Then
                objFileStream.Close()
                objFileStream.Dispose()
            End If
        End Try

    End Function

    Public Function SaveData(ByVal fs As System.IO.FileStream) As Boolean
        Dim objXmlTextWriter As XmlTextWriter

        'Save the current item information
        UpdateCurrentUTestItem()

        'Create the XmlTextWriter.
        Try
            ' The output is UTF-16, and the declaration written by WriteStartDocument names that
            ' encoding.
            objXmlTextWriter = New XmlTextWriter(fs, System.Text.Encoding.Unicode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                Utilities.GetMessageBoxOptions)
            Return False
        End Try

        'Opens the document.
        With objXmlTextWriter

            Try

                'Sets Indented to True so the document is easier to view.
                '(Also makes the file size larger though.)
                .Formatting = Formatting.Indented
                .Indentation = 4

                'Writes the XML declaration.
                .WriteStartDocument()

                'Add some comments.
                .WriteComment(My.Resources.stringCompanyWebsite + ": " + _
                    My.Resources.stringWebsiteURL)
                .WriteComment(My.Resources.stringCompanyEmail + ": " + _
                    My.Resources.stringSupportEmail)
                .WriteComment(My.Resources.stringXMLWarning)

                'Writes the document schema and namespace.
                .WriteStartElement("Test", "http://www.zallalor.com")

                '***********************************************
                'Save the application version for 2.1.3 upgrade
                '***********************************************

                'Application version, which is stored in the main assembly
                Dim strAppVersion As String = String.Empty
                Dim v As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
                strAppVersion = v.Major & "." & _
                                v.Minor & "." & _
                                v.Build
                v = Nothing

                'Document properties
                '***********************************************

                .WriteStartElement("ApplicationInfo")
                .WriteElementString("Application", My.Application.Info.ProductName)
                .WriteElementString("Version", strAppVersion)
                .WriteEndElement()

                Document.WriteProperties(objXmlTextWriter)

                '***********************************************
                'Save defaults for AnswerSheet
                '***********************************************

                AnswerSheet.WriteProperties(objXmlTextWriter)

                '***********************************************
                'Save the items for the test
                '***********************************************

                .WriteStartElement("TestData")

                ' Items are written in collection order, and ReadTestData adds them back in file
                ' order. This keeps the question order the same on disk and after reopening.
                For Each item As DataItem In DataItems
                    item.Save(objXmlTextWriter)
                Next

                .WriteEndElement()

                'Ends the document.
                .WriteEndDocument()

                'Write the XML to the file and close the XmlTextWriter.
                .Flush()
                ' Closing the writer also closes fs. The caller's Finally then closes it again,
                ' which FileStream permits.
                .Close()

                'Set test is changed flag
                m_testIsChanged = False

                ' This is reached only when every write and the close have succeeded. After a
                ' failed write, m_testIsChanged keeps its earlier value.
                Return True

            Catch exIO As IO.IOException
                Utilities.ShowWarningMessage("There was a problem saving the document to disk: " & _
                exIO.Message)
                ' Only IOException is caught here. Any other exception goes on to the caller of
                ' Save or SaveAs.
                Return False
            End Try
        End With
    End Function

    Public Function SaveTestSettings() As Boolean

        Dim objXmlTextWriter As XmlTextWriter
        ' Saving and loading use this same file name under the application data folder, so a
        ' change to one needs the same change in the other.
        Dim strTestSettingsFile As String = Utilities.AcquireApplicationDataPath() + "\testsettings.xml"

        'Save the current item information
        UpdateCurrentUTestItem()

        'Create the XmlTextWriter.
        Try
            ' This path overload creates the settings file, or overwrites an existing one.
            objXmlTextWriter = New XmlTextWriter(strTestSettingsFile, System.Text.Encoding.Unicode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                Utilities.GetMessageBoxOptions)
            Return False
        End Try

        'Opens the document.
        With objXmlTextWriter

            'Sets Indented to True so the document is easier to view.
            '(Also makes the file size larger though.)
            .Formatting = Formatting.Indented
            .Indentation = 4

            'Writes the XML declaration.
            .WriteStartDocument()

            'Add some comments.
            .WriteComment(My.Resources.stringCompanyWebsite + ": " + _
                My.Resources.stringWebsiteURL)
            .WriteComment(My.Resources.stringCompanyEmail + ": " + _
                My.Resources.stringSupportEmail)
            .WriteComment(My.Resources.stringXMLWarning)

            'Writes the document schema and namespace.
            .WriteStartElement("TestSettings", "http://www.zallalor.com")

            '***********************************************
            'Save the application version for 2.1.3 upgrade
            '***********************************************

            'Application version, which is stored in the main assembly
            Dim strAppVersion As String = String.Empty
            Dim v As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
            strAppVersion = v.Major & "." & _
                            v.Minor & "." & _
                            v.Build
            v = Nothing

            .WriteStartElement("ApplicationInfo")
            .WriteElementString("Application", My.Application.Info.ProductName)
            .WriteElementString("Version", strAppVersion)
            .WriteEndElement()

            'Document properties
            '***********************************************

            Document.WriteProperties(objXmlTextWriter)

            '***********************************************
            'Save defaults for AnswerSheet
            '***********************************************

            AnswerSheet.WriteProperties(objXmlTextWriter)

            'Ends the document.
            .WriteEndDocument()

            'Write the XML to the file and close the XmlTextWriter.
            .Flush()
            ' The settings file holds only the document and answer sheet properties and has no
            ' TestData section. Loading it therefore changes the settings without touching the
            ' questions.
            .Close()

            Return True

        End With

    End Function

    Public Function Open(ByVal filePath As String) As Boolean
        Dim objFileStream As FileStream = Nothing

        Try

            objFileStream = Utilities.OpenFileStreamReadOnly(filePath, False)
            If objFileStream Is Nothing Then
                ' If the file cannot be opened, Open returns False before m_blnTestLoading is set.
                Return False
            End If

            'A flag to indicate that the file is loading
            m_blnTestLoading = True

            'Load document and set up navigator
            Dim objXmlDoc As New XmlDocument()
            ' With no resolver, Load does not fetch any external DTD or entity named in the file.
            objXmlDoc.XmlResolver = Nothing

            'Load XML document
            Try
                objXmlDoc.Load(objFileStream)
            Catch ex As Exception
                'Error loading document
                m_blnTestLoading = False
                objFileStream.Close()
                ' A file that is not well-formed XML makes Open return False. The stream is closed
                ' here and again in Finally, which FileStream allows.
                Return False
            End Try

            'Create XPathNavigator
            Dim objXPathNav As XPathNavigator = objXmlDoc.CreateNavigator()
            Dim iteratorProperties As XPathNodeIterator
            Dim iteratorParent1 As XPathNodeIterator
            Dim iteratorChild1 As XPathNodeIterator
            Dim iteratorParent2 As XPathNodeIterator

            'Get any application information
            Dim strVersion As String = String.Empty
            Dim strApplication As String = String.Empty

            'Get to ApplicationInfo properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("ApplicationInfo", "http://www.zallalor.com", True)
            ' Only the first ApplicationInfo match is used.
            iteratorParent1.MoveNext()

            'Preserve the context node of the matching ApplicationInfo node.
            'in order to avoid accidentally selecting nodes of other
            'ApplicationInfo element descendants
            iteratorParent1 = iteratorParent1.Current.SelectChildren(XPathNodeType.Element)

            'Iterate and read each ApplicationInfo property
            While iteratorParent1.MoveNext
                Select Case iteratorParent1.Current.Name
                    Case "Application"
                        strApplication = iteratorParent1.Current.Value
                    Case "Version"
                        strVersion = iteratorParent1.Current.Value
                    Case Else
                        'Pass for now
                End Select
            End While

            'Get Document properties
            iteratorParent1 = objXPathNav.SelectDescendants("DocumentProperties", "http://www.zallalor.com", True)
            'If find passes, then DocumentProperties are present
            If iteratorParent1.Count > 0 Then
                ' Each section is found by name and namespace anywhere in the tree, so the order
                ' SaveData writes the sections in does not matter, but these element names must
                ' match the written ones. A section missing from the file leaves the current
                ' properties unchanged. The iterator is passed before MoveNext.
                Document.ReadProperties(iteratorParent1)
            End If

            'Get to DocumentHeader properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("DocumentHeaderProperties", "http://www.zallalor.com", True)
            'If find passes, then DocumentHeaderProperties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadHeaderProperties(iteratorParent1)
            End If

            'Get to PageHeader properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("PageHeaderProperties", "http://www.zallalor.com", True)
            'If find passes, then PageHeaderProperties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadPageHeaderProperties(iteratorParent1)
            End If

            'Get to DocumentFooter properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("FooterProperties", "http://www.zallalor.com", True)
            'If find passes, then DocumentFooter properties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadFooterProperties(iteratorParent1)
            End If

            'Get to Marks properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("MarksProperties", "http://www.zallalor.com", True)
            'If find passes, then Marks properties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadMarksProperties(iteratorParent1)
            End If

            'Get to AnswerSheetProperties properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("AnswerSheetProperties", "http://www.zallalor.com", True)
            'If find passes, then AnswerSheetProperties properties are present
            If iteratorParent1.Count > 0 Then
                AnswerSheet.ReadProperties(iteratorParent1)
            End If

            'Get to AnswerSheet header properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("AnswerSheetHeaderProperties", "http://www.zallalor.com", True)
            'If find passes, then AnswerSheetPrint header properties are present
            If iteratorParent1.Count > 0 Then
                AnswerSheet.ReadHeaderProperties(iteratorParent1)
            End If

            'Get to AnswerSheet footer properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("AnswerSheetFooterProperties", "http://www.zallalor.com", True)
            'If find passes, then AnswerSheetPrint footer properties are present
            If iteratorParent1.Count > 0 Then
                AnswerSheet.ReadFooterProperties(iteratorParent1)
            End If

            'Get to TestData properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("TestData", "http://www.zallalor.com", True)
            'If find passes, then TestData properties are present
            If iteratorParent1.Count > 0 Then
                'Open using methods for previous version
                If strVersion.Length > 8 Then
                    ' Files are treated as beta format only when the Version text is longer than 8
                    ' characters and its first 7 characters read "Version" in any letter case.
                    ' SaveData writes "Major.Minor.Build", such as "2.1.3", which never starts
                    ' that way, so files saved by this code always go to ReadTestData.
                    If String.Compare(strVersion.Substring(0, 7), "Version", True) = 0 Then
                        ReadTestDataFromBeta(iteratorParent1)
                    Else
                        ReadTestData(iteratorParent1)
                    End If
                Else
                    ' A Version shorter than 9 characters, or an empty one when ApplicationInfo
                    ' has no Version, also uses the current reader.
                    ReadTestData(iteratorParent1)
                End If
            End If

            'Display the first item
            If DataItems.Count > 0 Then
                ' ResetQuestionNumbers runs before ShowItem and RefreshList so both show the
                ' renumbered items. With no items, the list and the item view are not refreshed.
                ResetQuestionNumbers()
                ShowItem(False)
                RefreshList()
                ResizeControls()
            End If

            'Get the default printer settings for the document, if any
            Document.GetPrintSettings()

            'Get the default printer settings for the AnswerSheet, if any
            AnswerSheet.GetPrintSettings()

            'Reset change to show that all is fine
            m_blnDocumentIsChanged = True
            ' Both IsChanged flags are set True, as at the end of Load. m_testIsChanged, which
            ' SaveData clears after writing, is set False so the file just read starts with no
            ' unsaved changes.
            m_blnAnswerSheetIsChanged = True
            m_testIsChanged = False

            m_blnTestLoading = False

            objXmlDoc = Nothing
            objXPathNav = Nothing
            iteratorParent1 = Nothing
            iteratorChild1 = Nothing
            iteratorParent2 = Nothing
            iteratorProperties = Nothing

            EnableDisableDesignViewButtons()

            'Close the file stream
            objFileStream.Close()
            objFileStream.Dispose()

            'Success
            Return True

        Finally
            If objFileStream IsNot Nothing Then
                objFileStream.Close()
                objFileStream.Dispose()
            End If
        End Try

    End Function

    Private Sub ReadTestData(ByVal iteratorProperties As XPathNodeIterator)

        Dim iteratorChild As XPathNodeIterator
        Dim iteratorChildProperties As XPathNodeIterator

        Dim bolHasChildren As Boolean
        Dim bolHasAttributes As Boolean
        Dim bolIsEmptyElement As Boolean
        Dim strReturn As String
        Dim strKey As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strTitle As String = String.Empty
        Dim intCount As Integer = 0
        Dim objDataItem As DataItem = Nothing

        'Echo the name of the TestData node selected
        strReturn = iteratorProperties.Current.Name
        strReturn = iteratorProperties.Current.Value
        bolHasChildren = iteratorProperties.Current.HasChildren
        bolHasAttributes = iteratorProperties.Current.HasAttributes
        bolIsEmptyElement = iteratorProperties.Current.IsEmptyElement

        'Get first child set of data item properties
        iteratorProperties.MoveNext()
        ' Open passes the iterator before calling MoveNext, so it is positioned here on the first
        ' TestData match. Only that first TestData element is read.
        strReturn = iteratorProperties.Current.Name
        strReturn = iteratorProperties.Current.Value
        bolHasChildren = iteratorProperties.Current.HasChildren
        bolHasAttributes = iteratorProperties.Current.HasAttributes
        bolIsEmptyElement = iteratorProperties.Current.IsEmptyElement

        'Preserve the context node of the matching TestData node.
        'in order to avoid accidentally selecting nodes of other
        'TestData element descendants
        iteratorChildProperties = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
        'Echo the name of the child node of the TestData node selected
        strReturn = iteratorChildProperties.Current.Name
        strReturn = iteratorChildProperties.Current.Value
        bolHasChildren = iteratorChildProperties.Current.HasChildren
        bolHasAttributes = iteratorChildProperties.Current.HasAttributes
        bolIsEmptyElement = iteratorChildProperties.Current.IsEmptyElement
        ' An empty TestData element returns here, and no items are added.
        If iteratorChildProperties.Count = 0 Then Exit Sub

        'Iterate and read each child DataItem property
        While iteratorChildProperties.MoveNext
            'Echo the name of the child node of the TestData node selected
            strReturn = iteratorChildProperties.Current.Name
            strReturn = iteratorChildProperties.Current.Value
            bolHasChildren = iteratorChildProperties.Current.HasChildren
            bolHasAttributes = iteratorChildProperties.Current.HasAttributes
            bolIsEmptyElement = iteratorChildProperties.Current.IsEmptyElement

            'Preserve the context node of the current TestData node.
            'in order to avoid accidentally selecting nodes of other
            iteratorChild = _
                iteratorChildProperties.Current.SelectChildren(XPathNodeType.Element)
            'Echo the name of the child node of the current TestData node selected
            strReturn = iteratorChild.Current.Name
            ' iteratorChild is taken while the navigator is still on the item element, before it
            ' moves to the attribute. objDataItem.Open later reads the item's own child elements
            ' from it.
            strReturn = iteratorChild.Current.Value
            bolHasChildren = iteratorChild.Current.HasChildren
            bolHasAttributes = iteratorChild.Current.HasAttributes
            bolIsEmptyElement = iteratorChild.Current.IsEmptyElement
            'Get the TestData type
            iteratorChildProperties.Current.MoveToFirstAttribute()
            strReturn = iteratorChild.Current.Name
            strReturn = iteratorChild.Current.Value
            bolHasChildren = iteratorChild.Current.HasChildren
            bolHasAttributes = iteratorChild.Current.HasAttributes
            bolIsEmptyElement = iteratorChild.Current.IsEmptyElement
            ' The navigator now sits on the item element's first attribute, so the item type name
            ' must be the first attribute of every item element. A type name in a later attribute
            ' would not be found here.
            strValue = iteratorChildProperties.Current.Value

            'Create a DataItem based on the type
            Select Case strValue
                ' These names are matched exactly as text, including case and hyphens. They are
                ' the same names the toolbar list in SetUpDesignViewToolBars offers.
                Case "Multiple Choice"
                    objDataItem = New ItemMultipleChoice()
                Case "True False"
                    objDataItem = New ItemTrueFalse()
                Case "Instructions"
                    objDataItem = New ItemInstructions()
                Case "Short Answer"
                    objDataItem = New ItemShortAnswer()
                Case "List"
                    objDataItem = New ItemList()
                Case "Order"
                    objDataItem = New ItemOrder()
                Case "Matching"
                    objDataItem = New ItemMatching()
                Case "Picture"
                    objDataItem = New ItemPicture()
                Case "Divider"
                    objDataItem = New ItemDivider()
                Case "Section Title"
                    objDataItem = New ItemSectionTitle()
                Case "Long Answer"
                    objDataItem = New ItemLongAnswer()
                Case "Fill-in-the-Blanks"
                    objDataItem = New ItemFillBlank()
                Case Else
                    MessageBox.Show(My.Resources.stringNoSuchItem, _
                        My.Application.Info.ProductName, MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
                        Utilities.GetMessageBoxOptions)
                    ' An unknown type shows a message and skips that item, so one message appears
                    ' for each such item. MoveToParent must run before Continue, as it does at the
                    ' end of the loop, so the next MoveNext steps from the item element and not
                    ' from its attribute.
                    iteratorChildProperties.Current.MoveToParent()
                    Continue While
            End Select

            'Be sure the node points back to the proper element.
            'This has to do with how XPathnodeIterators work.
            strReturn = iteratorChild.Current.Name
            strReturn = iteratorChild.Current.Value
            bolHasChildren = iteratorChild.Current.HasChildren
            bolHasAttributes = iteratorChild.Current.HasAttributes
            bolIsEmptyElement = iteratorChild.Current.IsEmptyElement

            'Set the objDataItem from file
            objDataItem.Open(iteratorChild)

            'Add to the data item collection
            DataItems.Add(objDataItem)

            'Move back up the iterator tree to the current TestData node
            iteratorChildProperties.Current.MoveToParent()
        End While

    End Sub

    Private Sub ReadTestDataFromBeta(ByVal iteratorProperties As XPathNodeIterator)

        Dim iteratorChild As XPathNodeIterator
        Dim strKey As String = String.Empty
        Dim strValue As String = String.Empty
        Dim objDataItem As DataItem = Nothing

        'Get first child set of markup description properties
        iteratorProperties.MoveNext()

        'Preserve the context node of the matching ItemProperties node.
        'in order to avoid accidentally selecting nodes of other
        'ItemProperties element descendants
        iteratorChild = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)

        'Iterate and read each child data item
        While iteratorChild.MoveNext
            'Get the markup type attribute.
            iteratorChild.Current.MoveToFirstAttribute()
            ' In the beta layout each item element has its key as the first attribute and its type
            ' description as the second. Only the second attribute decides which item class is
            ' created.
            strKey = iteratorChild.Current.Value
            'Get the description attribute
            iteratorChild.Current.MoveToNextAttribute()
            strValue = iteratorChild.Current.Value
            'Create the appropriate child data item
            Select Case strValue
                Case "Multiple Choice"
                    objDataItem = New ItemMultipleChoice()
                    objDataItem.OpenLegacy(iteratorChild)
                Case "True False"
                    objDataItem = New ItemTrueFalse()
                    objDataItem.OpenLegacy(iteratorChild)
                Case "Instructions"
                    objDataItem = New ItemInstructions()
                    objDataItem.OpenLegacy(iteratorChild)
                Case "Short Answer"
                    objDataItem = New ItemShortAnswer()
                    objDataItem.OpenLegacy(iteratorChild)
                Case "List"
                    objDataItem = New ItemList()
                    objDataItem.OpenLegacy(iteratorChild)
                Case Else
                    iteratorChild.Current.MoveToParent()
                    Continue While
            End Select
            DataItems.Add(objDataItem)
            ' This moves the navigator from the attribute back to the item element, so the next
            ' MoveNext goes to the following sibling item.
            iteratorChild.Current.MoveToParent()
        End While

    End Sub

    Public Function LoadTestSettings() As Boolean

        Dim strTestSettingsFile As String = Utilities.AcquireApplicationDataPath() + "\testsettings.xml"

        ' When there is no settings file, the function ends without a Return and yields False, the
        ' Boolean default, and the test is left as it is.
        If File.Exists(strTestSettingsFile) Then

            'Load document and set up navigator
            Dim xPathDocument As XPathDocument
            Try
                ' A read-only XPathDocument is used because nothing is edited in memory here.
                xPathDocument = New XPathDocument(strTestSettingsFile)
            Catch ex As Exception
                MessageBox.Show(ex.Message, My.Application.Info.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, _
                    Utilities.GetMessageBoxOptions)
                Return False
            End Try

            'Create XPathNavigator
            Dim objXPathNav As XPathNavigator = xPathDocument.CreateNavigator()
            Dim iteratorParent1 As XPathNodeIterator

            'Get any application information
            Dim strVersion As String = String.Empty
            Dim strApplication As String = String.Empty

            'Get to ApplicationInfo properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("ApplicationInfo", "http://www.zallalor.com", True)
            iteratorParent1.MoveNext()

            'Preserve the context node of the matching ApplicationInfo node.
            'in order to avoid accidentally selecting nodes of other
            'ApplicationInfo element descendants
            iteratorParent1 = iteratorParent1.Current.SelectChildren(XPathNodeType.Element)

            'Iterate and read each ApplicationInfo property
            While iteratorParent1.MoveNext
                Select Case iteratorParent1.Current.Name
                    Case "Application"
                        strApplication = iteratorParent1.Current.Value
                    Case "Version"
                        strVersion = iteratorParent1.Current.Value
                    Case Else
                        'Pass for now
                End Select
            End While

            'Get Document properties
            iteratorParent1 = objXPathNav.SelectDescendants("DocumentProperties", "http://www.zallalor.com", True)
            'If find passes, then DocumentProperties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadProperties(iteratorParent1)
            End If

            'Get to DocumentHeader properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("DocumentHeaderProperties", "http://www.zallalor.com", True)
            'If find passes, then DocumentHeaderProperties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadHeaderProperties(iteratorParent1)
            End If

            'Get to PageHeader properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("PageHeaderProperties", "http://www.zallalor.com", True)
            'If find passes, then PageHeaderProperties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadPageHeaderProperties(iteratorParent1)
            End If

            'Get to DocumentFooter properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("FooterProperties", "http://www.zallalor.com", True)
            'If find passes, then DocumentFooter properties are present
            If iteratorParent1.Count > 0 Then
                Document.ReadFooterProperties(iteratorParent1)
            End If

            'Get to AnswerSheetProperties properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("AnswerSheetProperties", "http://www.zallalor.com", True)
            'If find passes, then AnswerSheetProperties properties are present
            If iteratorParent1.Count > 0 Then
                AnswerSheet.ReadProperties(iteratorParent1)
            End If

            'Get to AnswerSheet header properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("AnswerSheetHeaderProperties", "http://www.zallalor.com", True)
            'If find passes, then AnswerSheetPrint header properties are present
            If iteratorParent1.Count > 0 Then
                AnswerSheet.ReadHeaderProperties(iteratorParent1)
            End If

            'Get to AnswerSheet footer properties parent node
            iteratorParent1 = objXPathNav.SelectDescendants("AnswerSheetFooterProperties", "http://www.zallalor.com", True)
            'If find passes, then AnswerSheetPrint footer properties are present
            If iteratorParent1.Count > 0 Then
                AnswerSheet.ReadFooterProperties(iteratorParent1)
            End If

            'Get the total marks in the document
            SetTotalMarks()

            'Change to show that all is fine
            m_blnDocumentIsChanged = True
            ' Unlike Open, m_testIsChanged is set True here, so applying saved defaults counts as
            ' an unsaved change to this test. SetTotalMarks runs before PropertyGrid.Refresh so
            ' the grid shows the recalculated total.
            m_blnAnswerSheetIsChanged = True
            m_testIsChanged = True

            'Refresh PropertyGrid in case the total marks have changed
            PropertyGrid.Refresh()

            'Get the default printer settings for the document, if any
            Document.GetPrintSettings()

            'Get the default printer settings for the AnswerSheet, if any
            AnswerSheet.GetPrintSettings()

            'Load to current test view, either Document or Answer Sheet
            If m_currentView = "Document View" Then DocumentView()
            ' m_currentView is matched by its exact text. Any other value leaves the current view
            ' unchanged.
            If m_currentView = "Answer Sheet View" Then AnswerSheetView()

            Return True

        End If

    End Function

#End Region

#Region "Edit Methods"

    Private Sub SetUpDesignViewToolBars()

        'TestPagesToolbar
        Dim questionTypes() As String = _
        {"Fill-in-the-Blanks", _
        "List", _
        "Long Answer", _
        "Matching", _
        "Multiple Choice", _
        "Order", _
        "Short Answer", _
        "True False", _
        "Divider", _
        "Instructions", _
        "Picture", _
        "Section Title"}

        ' Index 4 is "Multiple Choice" in this array, so reordering the array means changing that
        ' index too. Setting SelectedIndex raises SelectedIndexChanged, which adds an item unless
        ' m_blnBlockEvents is True at that moment.
        ToolStripComboBoxDesignQuestionTypes.Items.AddRange(questionTypes)
        'Set to Multiple Choice
        ToolStripComboBoxDesignQuestionTypes.SelectedIndex = 4

    End Sub

    Private Sub ToolStripComboBoxDesignQuestionTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBoxDesignQuestionTypes.SelectedIndexChanged

        ' Choosing a type adds a new item at once. Choosing the type that is already selected does
        ' not raise the event, so that case needs the add button instead.
        If m_blnBlockEvents = False Then
            'Don't add new object when just resetting data
            If ToolStripComboBoxDesignQuestionTypes.SelectedIndex = -1 Then Exit Sub
            'Add new object
            AddItem()
        End If

    End Sub

    Private Sub ToolStripButtonDesignAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignAddItem.Click

        AddItem()

    End Sub

    Private Sub ToolStripButtonDesignFirstItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignFirstItem.Click

        MoveFirst()

    End Sub

    Private Sub ToolStripButtonDesignPreviousItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignPreviousItem.Click

        MovePrevious()

    End Sub

    Private Sub ToolStripButtonDesignNextItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignNextItem.Click

        MoveNext()

    End Sub

    Private Sub ToolStripButtonDesignLastItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignLastItem.Click

        MoveLast()

    End Sub

    Private Sub ToolStripButtonDesignMoveItemUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignMoveItemUp.Click

        MoveItemUp()

    End Sub

    Private Sub ToolStripButtonDesignMoveItemDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignMoveItemDown.Click

        MoveItemDown()

    End Sub

    Private Sub ToolStripButtonDesignCutItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignCutItems.Click

        CutItem()

    End Sub

    Private Sub ToolStripButtonDesignCopyItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignCopyItems.Click

        CopyItem()

    End Sub

    Private Sub ToolStripButtonDesignPasteItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignPasteItems.Click

        PasteItem()

    End Sub

    Private Sub ToolStripButtonDesignDeleteItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignDeleteItems.Click

        DeleteItem(m_currentDataItem)

    End Sub

    Private Sub ToolStripButtonDesignRandomizeItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignRandomizeItems.Click

        RandomizeItems()

    End Sub

    Private Sub ToolStripButtonDesignSpellChecker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignSpellChecker.Click

        SpellCheck()

    End Sub

    Private Sub ToolStripButtonDesignInsertSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDesignInsertSymbol.Click

        InsertSymbol()

    End Sub

#End Region

End Class
End Namespace
