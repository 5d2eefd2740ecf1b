' Loads and saves a test, made of document properties, answer-sheet properties and a list of data
' items, as XML, and wires the control's editing events when it loads. Open takes an exclusive
' read-write lock on the test file and keeps it in MyFileStream. Save and SaveAs rewrite that same
' stream through SaveData, while Backup and SaveTestSettings write separate files by path. Each
' writer emits an ApplicationInfo element with the application name and version, then the Document
' and AnswerSheet properties, and full saves add a TestData element with one child per item. Open
' reads those sections back, choosing the legacy item reader when the stored version starts with
' the word Version, then renumbers and redisplays the items.
Option Strict On
Option Explicit On 
Imports Crownwood.DotNetMagic.Controls
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports Keyoti.RapidSpell
Imports DevComponents.DotNetBar

Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits UserControl

#Region " Windows Form Designer generated code "
#End Region

#Region "Public Class Variables"

    'Document Variables

    'Designer Variables
#End Region
    ''' <summary>
    ''' Runs once when the control loads. It restores panel widths from the workspace settings,
    ''' subscribes this control to the change and refresh events raised by the document and
    ''' answer-sheet property objects and their header, footer and marks parts, and builds the
    ''' list's context menu. It ends with both changed flags set to True, the same state Open leaves
    ''' them in, and the loading flag cleared.
    ''' </summary>
    Private Sub TestDocument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_blnBlockEvents = False
            pnlGridBase.Width = MStartUp.Workspace.ApplicationSettings.GridBaseWidth
            pnlPropertyGrid1.Width = MStartUp.Workspace.ApplicationSettings.PropertyGrid1BaseWidth
            pnlPropertyGrid2.Width = MStartUp.Workspace.ApplicationSettings.PropertyGrid2BaseWidth
            PropertyGrid1.Font = GetSafeFont("Verdana", 8, FontStyle.Regular)
            ' One DocumentChanged handler serves the document properties and each of their parts,
            ' so a change in any of them ends up in the same place.
            AddHandler Document.Properties.DocumentChanged, AddressOf DocumentChanged
            AddHandler Document.Properties.DocumentHeader.DocumentChanged, AddressOf DocumentChanged
            AddHandler Document.Properties.PageHeader.DocumentChanged, AddressOf DocumentChanged
            AddHandler Document.Properties.Footer.DocumentChanged, AddressOf DocumentChanged
            AddHandler Document.Properties.Marks.DocumentChanged, AddressOf DocumentChanged

            AddHandler Document.Properties.DocumentHeader.PropertiesRefresh, AddressOf PropertiesRefresh
            AddHandler Document.Properties.PageHeader.PropertiesRefresh, AddressOf PropertiesRefresh
            AddHandler Document.Properties.Footer.PropertiesRefresh, AddressOf PropertiesRefresh

            ' Answer-sheet changes go to their own handler. Of the answer-sheet parts, only the
            ' footer is also hooked to PropertiesRefresh.
            AddHandler AnswerSheet.Properties.AnswerSheetChanged, AddressOf AnswerSheetChanged
            AddHandler AnswerSheet.Properties.Header.AnswerSheetChanged, AddressOf AnswerSheetChanged
            AddHandler AnswerSheet.Properties.Footer.AnswerSheetChanged, AddressOf AnswerSheetChanged
            AddHandler AnswerSheet.Properties.Footer.PropertiesRefresh, AddressOf PropertiesRefresh

            ' The fourth entry's caption "-" makes it a separator, which is why it gets no Click
            ' handler below.
            Dim menuItem1 As New MenuItem("Cut Item(s)")
            Dim menuItem2 As New MenuItem("Copy Item(s)")
            Dim menuItem3 As New MenuItem("Paste Item(s)")
            Dim menuItem4 As New MenuItem("-")
            Dim menuItem5 As New MenuItem("Delete Item(s)")

            ContextMenu1.MenuItems.Add(menuItem1)
            ContextMenu1.MenuItems.Add(menuItem2)
            ContextMenu1.MenuItems.Add(menuItem3)
            ContextMenu1.MenuItems.Add(menuItem4)
            ContextMenu1.MenuItems.Add(menuItem5)
            AddHandler menuItem1.Click, AddressOf SelectCutItem
            AddHandler menuItem2.Click, AddressOf SelectCopyItem
            AddHandler menuItem3.Click, AddressOf SelectPasteItem
            AddHandler menuItem5.Click, AddressOf SelectDeleteItem
            ' Paste starts enabled only when the shared workspace clipboard already holds items,
            ' for example ones copied from another open test.
            If MStartUp.Workspace.ClipboardItems.Count > 0 Then
                Me.btnDesign11.Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnPasteItems").Enabled = True
            End If
            ResizeControls()
            m_blnDocumentIsChanged = True
            m_blnAnswerSheetIsChanged = True
            m_blnTestLoading = False
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub

    Private Sub SelectCopyItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CopyItem()
    End Sub

    Private Sub SelectCutItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CutItem()
    End Sub

    Private Sub SelectPasteItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PasteItem()
    End Sub

    Private Sub SelectDeleteItem(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Deletes the item at m_intCurrentItem, the item the control currently tracks, not one
        ' taken from the clicked menu entry.
        DeleteItem(m_intCurrentItem)
    End Sub

    ''' <summary>
    ''' Gives the first three list columns fixed widths and hands the last column whatever width is
    ''' left. With a 400-pixel list, the fourth column gets 400 - 50 - 85 - 45 = 220.
    ''' </summary>
    Private Sub ResizeControls()
        Try
            ListView1.Columns(0).Width = 50
            ListView1.Columns(1).Width = 85
            ListView1.Columns(2).Width = 45
            ListView1.Columns(3).Width = ListView1.Width - ListView1.Columns(0).Width - ListView1.Columns(1).Width - ListView1.Columns(2).Width
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub

    Private Sub TestDocument_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub

    Private Sub TestDocument_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Try
            ' The title of the selected tab is passed to ChangeSelection, so the selection for the
            ' tab that was showing is re-applied when the control regains focus.
            Dim selectedTabTitle As String = TabControl.SelectedTab.Title.ToString
            ChangeSelection(selectedTabTitle)
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub
#Region "Data Functions"

#Region "Save/Load Document"
    ''' <summary>
    ''' Saves to the current path. A test without a path goes through SaveAs; otherwise the data is
    ''' rewritten into the already open MyFileStream. It returns True only on success. Every path
    ''' that falls through, including a file that no longer exists on disk, returns the Boolean
    ''' default False.
    ''' </summary>
    Public Function Save() As Boolean
        Try
            If TestFilePath = String.Empty Then
                If SaveAs() Then
                    Return True
                End If
            Else
                ' When the file is missing from disk, nothing is written and the test stays marked
                ' as changed.
                If File.Exists(TestFilePath) Then
                    If SaveData(MyFileStream) Then
                        m_blnTestIsChanged = False
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Function
    ''' <summary>
    ''' Asks for a .tst path and saves there. Choosing the current path reuses the open stream. Any
    ''' other path closes the old stream, creates the new file and keeps it open as MyFileStream.
    ''' TestFilePath changes only after the data has been written successfully.
    ''' </summary>
    Public Function SaveAs() As Boolean
        Try
            Dim saveFiledlg As New SaveFileDialog
            Dim strTestFilePath As String
            saveFiledlg.AddExtension = True
            saveFiledlg.Filter = "Test Document (*.tst)|*.tst"
            If saveFiledlg.ShowDialog = DialogResult.OK Then
                strTestFilePath = saveFiledlg.FileName
                If strTestFilePath Is Nothing Then
                    Return False
                End If
            Else
                saveFiledlg.Dispose()
                Return False
            End If
            strTestFilePath = saveFiledlg.FileName
            saveFiledlg.Dispose()
            ' The comparison is an exact string match, so only the identical path text counts as
            ' saving over the current file.
            If strTestFilePath = TestFilePath Then
                If SaveData(MyFileStream) Then
                    m_blnTestIsChanged = False
                    Return True
                End If
            Else
                ' Closing first releases the exclusive lock that the document held on its previous
                ' file.
                If MyFileStream Is Nothing = False Then 'If we have to new document
                    MyFileStream.Close()
                End If
                Try
                    MyFileStream = File.Create(strTestFilePath)
                Catch ex As Exception
                    ' File.Create replaces any existing file at the chosen path. When it fails,
                    ' the previous file is reopened with the same exclusive lock Open takes, so
                    ' the document keeps holding its original file. A test that never had a path
                    ' is left without a stream.
                    MessageBox.Show("File is currently open by another process.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    If TestFilePath <> String.Empty Then
                        MyFileStream = File.Open(TestFilePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                    End If
                    Return False
                End Try
                If SaveData(MyFileStream) = True Then
                    TestFilePath = strTestFilePath
                    m_blnTestIsChanged = False
                    Return True
                End If
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Function
    Private Sub RefreshFileStream(ByVal strFilePath As String)
        Try

        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole test as indented UTF-16 XML into the given stream. The stream is truncated
    ''' first, so a shorter save leaves no bytes of the old content behind. The writer is flushed
    ''' but not closed, because closing an XmlTextWriter also closes its stream, and MyFileStream
    ''' has to stay open to keep the file locked and to be reused by the next save.
    ''' </summary>
    Public Function SaveData(ByVal fs As FileStream) As Boolean
        Try
            Dim obj As CDataItem
            ' UpdateCurrentItem runs before the stream is truncated or any element is written, so
            ' whatever it does to the current item happens before DataItems is serialized.
            UpdateCurrentItem()
            fs.SetLength(0)
            Dim xw As XmlTextWriter
            Try
                xw = New XmlTextWriter(fs, System.Text.Encoding.Unicode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
            xw.Formatting = Formatting.Indented
            xw.Indentation = 4
            xw.WriteStartDocument()
            xw.WriteComment("Company Website: http://www.contosoeducation.example")
            xw.WriteComment("Company E-mail: support@contosoeducation.example")
            xw.WriteComment("Modifying this generated file will probably render it invalid.")
            ' The root element and every section live in one fixed namespace, and Open passes that
            ' same namespace to each SelectDescendants call. Changing it here would stop Open from
            ' finding sections in files already saved.
            xw.WriteStartElement("Test", "http://www.zallalor.com")
            Dim strVersion As String = String.Empty
            ' The version is Major.Minor.Build without the revision, for example 2.1.350. Open
            ' checks this text to pick its item reader.
            With System.Reflection.Assembly.GetExecutingAssembly.GetName().Version
                strVersion = .Major & "." & .Minor & "." & .Build
            End With
            xw.WriteStartElement("ApplicationInfo")
            xw.WriteElementString("Application", MStartUp.Workspace.ApplicationName)
            xw.WriteElementString("Version", strVersion)
            xw.WriteEndElement() 'End of ApplicationInfo element

            ' Each WriteProperties call appends its own property sections, which Open later looks
            ' up by element name.
            Document.WriteProperties(xw)
            AnswerSheet.WriteProperties(xw)
            xw.WriteStartElement("TestData")
            ' Each item writes its own element inside TestData. An exception from any item aborts
            ' the whole save, whereas BackupData skips items that fail.
            For Each obj In DataItems
                obj.Save(xw)
            Next
            xw.WriteEndElement()

            xw.WriteEndDocument()
            xw.Flush()
            m_blnTestIsChanged = False
            Return True
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Writes only the application info and the document and answer-sheet properties, with no
    ''' items, to testsettings.xml in the application data folder, replacing whatever was there.
    ''' Unlike SaveData, it opens the file by path and closes the writer, and with it the file, when
    ''' done.
    ''' </summary>
    Public Function SaveTestSettings() As Boolean
        Try
            Dim strTestDataPath As String
            strTestDataPath = MStartUp.Workspace.ApplicationDataFolder & "\testsettings.xml"
            UpdateCurrentItem()
            Dim xw As XmlTextWriter
            Try
                xw = New XmlTextWriter(strTestDataPath, System.Text.Encoding.Unicode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
            xw.Formatting = Formatting.Indented
            xw.Indentation = 4
            xw.WriteStartDocument()
            xw.WriteComment("Company Website: http://www.contosoeducation.example")
            xw.WriteComment("Company E-mail: support@contosoeducation.example")
            xw.WriteComment("Modifying this generated file will probably render it invalid.")
            xw.WriteStartElement("TestSettings", "http://www.zallalor.com")
            Dim strVersion As String = String.Empty
            With System.Reflection.Assembly.GetExecutingAssembly.GetName().Version
                strVersion = .Major & "." & .Minor & "." & .Build
            End With
            xw.WriteStartElement("ApplicationInfo")
            xw.WriteElementString("Application", MStartUp.Workspace.ApplicationName)
            xw.WriteElementString("Version", strVersion)
            xw.WriteEndElement() 'End of ApplicationInfo element
            Document.WriteProperties(xw)
            AnswerSheet.WriteProperties(xw)
            xw.WriteEndDocument()
            xw.Flush()
            xw.Close()
            xw = Nothing
            Return True
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Function
#End Region
#Region "Backup Functions"
    ''' <summary>
    ''' Chooses a backup path and writes a backup there. Backups go to a fixed Backup folder under
    ''' My Documents, which is created on demand. An untitled test gets a name built from the
    ''' current tick count, such as Backup_of_ followed by the ticks and .tst, and keeps that name
    ''' on later calls. A titled test uses Backup_of_ plus its own file name, so each new backup of
    ''' it overwrites the previous one.
    ''' </summary>
    Public Function Backup() As Boolean
        Try
            Dim strBackupFileName As String
            Dim strBackupDirectory As String
            Dim strBackupFilePath As String
            strBackupFileName = String.Empty
            strBackupDirectory = String.Empty
            strBackupFilePath = String.Empty
            strBackupDirectory = MStartUp.Workspace.MyDocumentsFolder & "\Contoso Education\Tests\Backup\"
            If Directory.Exists(strBackupDirectory) = False Then
                Directory.CreateDirectory(strBackupDirectory)
            End If
            If BackupFilePath = String.Empty Then
                If TestFilePath = String.Empty Then 'If document does not have a path
                    strBackupFileName = "Backup_of_" & Now.Ticks.ToString & ".tst"
                    BackupFilePath = strBackupDirectory & strBackupFileName
                Else
                    strBackupFileName = Path.GetFileName(TestFilePath)
                    strBackupFileName = "Backup_of_" & strBackupFileName
                    BackupFilePath = strBackupDirectory & strBackupFileName
                End If
            Else
                ' Once the test gains a path, for example after SaveAs, the stored tick-based name
                ' is replaced by the name derived from the file. If the test has no path, the
                ' earlier backup path is reused.
                If TestFilePath <> String.Empty Then
                    strBackupFileName = Path.GetFileName(TestFilePath)
                    strBackupFileName = "Backup_of_" & strBackupFileName
                    If strBackupFileName <> Path.GetFileName(BackupFilePath) Then
                        BackupFilePath = strBackupDirectory & strBackupFileName
                    End If
                End If
            End If
            ' BackupData handles its own failures without reporting them, so True here only means
            ' that a path was chosen.
            BackupData(BackupFilePath)
            Return True
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Function

    ''' <summary>
    ''' Writes the same layout as SaveData, but to a path instead of the open stream, so the
    ''' document's lock on its own file is untouched. Each item is saved in its own Try block with
    ''' an empty handler: an item that throws is left out, and the remaining items are still
    ''' written.
    ''' </summary>
    Public Sub BackupData(ByVal strFilePath As String)
        Dim i As Integer
        Try
            Dim xw As XmlTextWriter
            Try
                xw = New XmlTextWriter(strFilePath, System.Text.Encoding.Unicode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            xw.Formatting = Formatting.Indented
            xw.Indentation = 4
            xw.WriteStartDocument()
            xw.WriteComment("Company Website: http://www.contosoeducation.example")
            xw.WriteComment("Company E-mail: support@contosoeducation.example")
            xw.WriteComment("Modifying this generated file will probably render it invalid.")
            xw.WriteStartElement("Test", "http://www.zallalor.com")
            Dim strVersion As String = String.Empty
            With System.Reflection.Assembly.GetExecutingAssembly.GetName().Version
                strVersion = .Major & "." & .Minor & "." & .Build
            End With
            xw.WriteStartElement("ApplicationInfo")
            xw.WriteElementString("Application", MStartUp.Workspace.ApplicationName)
            xw.WriteElementString("Version", strVersion)
            xw.WriteEndElement() 'End of ApplicationInfo element
            Document.WriteProperties(xw)
            AnswerSheet.WriteProperties(xw)
            'Write TestData
            xw.WriteStartElement("TestData")
            For i = 0 To DataItems.Count - 1
                Try
                    DataItems.Item(i).Save(xw)
                Catch ex As Exception
                End Try
            Next
            xw.WriteEndElement()

            'XML End
            xw.WriteEndDocument()
            xw.Flush()
            xw.Close()
            xw = Nothing
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub
#End Region
#Region "Open Functions"
    ''' <summary>
    ''' Opens a test file and loads it into this control. The file stays open with FileShare.None in
    ''' MyFileStream for as long as the document uses it, and later Save calls write into that
    ''' stream. Returns False if the file cannot be opened or parsed. m_blnTestLoading is True while
    ''' the sections are being read.
    ''' </summary>
    Public Function Open(ByVal strFilePath As String) As Boolean
        Try
            Cursor.Current = Cursors.WaitCursor
            Try
                MyFileStream = File.Open(strFilePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Catch ex As Exception
                MessageBox.Show("File is currently open by another process.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End Try
            m_blnTestLoading = True
            Dim xmldoc As New XmlDocument
            ' With no resolver set, the parser does not fetch DTDs or any other external resources
            ' the file refers to.
            xmldoc.XmlResolver = Nothing
            Try
                xmldoc.Load(MyFileStream)
            Catch ex As Exception
                MessageBox.Show(ex.Message, MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' On a parse failure the stream is closed, so the file is not left locked by a
                ' document that failed to load.
                MyFileStream.Close()
                MyFileStream = Nothing
                Return False
            End Try

            Dim navigator As XPathNavigator = xmldoc.CreateNavigator
            Dim iterator, iterator2, iterator3, iterator4 As XPathNodeIterator
            Dim appName As String = String.Empty
            Dim strVersion As String = String.Empty

            'Getting Application Information
            iterator = navigator.SelectDescendants("ApplicationInfo", "http://www.zallalor.com", True)
            ' MoveNext positions on the first ApplicationInfo element. Its child elements supply
            ' the application name and version, and any other children are ignored.
            iterator.MoveNext()
            iterator = iterator.Current.SelectChildren(XPathNodeType.Element)
            While iterator.MoveNext
                Select Case iterator.Current.Name
                    Case "Application"
                        appName = iterator.Current.Value
                    Case "Version"
                        strVersion = iterator.Current.Value
                End Select
            End While

            ' Each section is read only when it is present, so a file without one leaves that part
            ' as it already was. SelectDescendants is called with True, so the root element itself
            ' can also match.
            iterator = navigator.SelectDescendants("DocumentProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                Document.ReadProperties(iterator)
            End If

            iterator = navigator.SelectDescendants("DocumentHeaderProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                Document.ReadHeaderProperties(iterator)
            End If

            iterator = navigator.SelectDescendants("PageHeaderProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                Document.ReadPageHeaderProperties(iterator)
            End If

            iterator = navigator.SelectDescendants("FooterProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                Document.ReadFooterProperties(iterator)
            End If
            iterator = navigator.SelectDescendants("MarksProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                Document.ReadMarksProperties(iterator)
            End If
            iterator = navigator.SelectDescendants("AnswerSheetProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                AnswerSheet.ReadProperties(iterator)
            End If

            iterator = navigator.SelectDescendants("AnswerSheetHeaderProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                AnswerSheet.ReadHeaderProperties(iterator)
            End If

            iterator = navigator.SelectDescendants("AnswerSheetFooterProperties", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                AnswerSheet.ReadFooterProperties(iterator)
            End If
            iterator = navigator.SelectDescendants("TestData", "http://www.zallalor.com", True)
            If iterator.Count > 0 Then
                ' A version that starts with the word Version, compared without regard to case,
                ' marks a beta file. For example, "Version 0.9" has 11 characters and the prefix
                ' "Version", so ReadTestDataFromBeta is used. A normal "2.1.350" has only 7
                ' characters and goes to ReadTestData. A string of exactly 8 characters never
                ' takes the beta path.
                If strVersion.Length > 8 Then
                    If String.Compare(strVersion.Substring(0, 7), "Version", True) = 0 Then
                        ReadTestDataFromBeta(iterator)
                    Else
                        ReadTestData(iterator)
                    End If
                Else
                    ReadTestData(iterator)
                End If
            End If
            ' Renumbering and redisplay run only when items were read, so a test with no items
            ' leaves the list as it was.
            If DataItems.Count > 0 Then
                ResetQuestionNumbers()
                ShowItem(False)
                RefreshList()
                ResizeControls()
            End If
            ' Print settings are fetched after all properties have been read. Clearing
            ' m_blnTestIsChanged afterwards marks the freshly loaded test as unmodified.
            Document.GetPrintSettings()
            AnswerSheet.GetPrintSettings()
            m_blnDocumentIsChanged = True
            m_blnAnswerSheetIsChanged = True
            m_blnTestIsChanged = False
            m_blnTestLoading = False
            xmldoc = Nothing
            navigator = Nothing
            iterator = Nothing
            iterator2 = Nothing
            iterator3 = Nothing
            iterator4 = Nothing
            EnableDisableDesignViewButtons()
            Return True
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Reads items in the current format. iteratorProperties comes straight from SelectDescendants,
    ''' so MoveNext is needed to land on the TestData element. Each child element of TestData is one
    ''' item, and the item's first attribute holds its type name.
    ''' </summary>
    Private Sub ReadTestData(ByVal iteratorProperties As XPathNodeIterator)
        Try
            Dim iterator As XPathNodeIterator
            Dim Bool As Boolean
            Dim i As Integer = 0
            Dim iterator2 As XPathNodeIterator
            Dim obj As CDataItem
            Dim strValue As String = String.Empty
            Dim strKey As String = String.Empty
            Dim strAppName As String = String.Empty
            Dim strAppVersion As String = String.Empty
            obj = Nothing
            strValue = iteratorProperties.Current.Name
            strValue = iteratorProperties.Current.Value
            Bool = iteratorProperties.Current.HasChildren
            Bool = iteratorProperties.Current.HasAttributes
            Bool = iteratorProperties.Current.IsEmptyElement
            iteratorProperties.MoveNext()
            strValue = iteratorProperties.Current.Name
            strValue = iteratorProperties.Current.Value
            Bool = iteratorProperties.Current.HasChildren
            Bool = iteratorProperties.Current.HasAttributes
            Bool = iteratorProperties.Current.IsEmptyElement
            iterator = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)

            strValue = iterator.Current.Name
            strValue = iterator.Current.Value
            Bool = iterator.Current.HasChildren
            Bool = iterator.Current.HasAttributes
            Bool = iterator.Current.IsEmptyElement

            ' A TestData element with no children ends the read here and leaves m_strInitialType
            ' unchanged.
            If iterator.Count = 0 Then
                Exit Sub
            End If
            Do Until Not iterator.MoveNext
                strValue = iterator.Current.Name
                strValue = iterator.Current.Value
                Bool = iterator.Current.HasChildren
                Bool = iterator.Current.HasAttributes
                Bool = iterator.Current.IsEmptyElement
                ' iterator2 holds the item's child elements and is what the item's own Open method
                ' reads from.
                iterator2 = iterator.Current.SelectChildren(XPathNodeType.Element)
                strValue = iterator2.Current.Name
                strValue = iterator2.Current.Value
                Bool = iterator2.Current.HasChildren
                Bool = iterator2.Current.HasAttributes
                Bool = iterator2.Current.IsEmptyElement
                ' Moves the iterator's current navigator onto the item's first attribute so the
                ' type name can be read. MoveToParent later returns the navigator to the item
                ' element, so the next MoveNext continues with the following sibling.
                iterator.Current.MoveToFirstAttribute()
                strValue = iterator2.Current.Name
                strValue = iterator2.Current.Value
                Bool = iterator2.Current.HasChildren
                Bool = iterator2.Current.HasAttributes
                Bool = iterator2.Current.IsEmptyElement
                strKey = iterator.Current.Value

                ' Type names must match exactly, for example "True False" without a hyphen. An
                ' unknown name shows a message and that item is skipped; the load carries on with
                ' the next one.
                Select Case strKey
                    Case "Multiple Choice"
                        obj = New CItemMultipleChoice
                    Case "True False"
                        obj = New CItemTrueFalse
                    Case "Instructions"
                        obj = New CItemInstructions
                    Case "Short Answer"
                        obj = New CItemShortAnswer
                    Case "List"
                        obj = New CItemList
                    Case "Order"
                        obj = New CItemOrder
                    Case "Matching"
                        obj = New CItemMatching
                    Case "Picture"
                        obj = New CItemPicture
                    Case "Divider"
                        obj = New CItemDivider
                    Case "Section Title"
                        obj = New CItemSectionTitle
                    Case "Long Answer"
                        obj = New CItemLongAnswer
                    Case "Fill-in-the-Blanks"
                        obj = New CItemFillBlank
                    Case Else
                        MessageBox.Show("No such item.")
                        iterator.Current.MoveToParent()
                        Continue Do
                End Select
                strValue = iterator2.Current.Name
                strValue = iterator2.Current.Value
                Bool = iterator2.Current.HasChildren
                Bool = iterator2.Current.HasAttributes
                Bool = iterator2.Current.IsEmptyElement
                'Default Item Variables
                obj.Open(iterator2)
                DataItems.Add(obj)
                iterator.Current.MoveToParent()
            Loop
            ' The type of the first item in DataItems becomes m_strInitialType.
            m_strInitialType = DataItems.Item(0).Type
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads items from beta files. Each item element carries its id as the first attribute and its
    ''' type as the second. Only five types are recognised here, and any other type is skipped
    ''' without a message. OpenLegacy receives the iterator while its navigator still sits on the
    ''' type attribute, and MoveToParent then returns it to the item element before the next
    ''' MoveNext.
    ''' </summary>
    Private Sub ReadTestDataFromBeta(ByVal iteratorProperties As XPathNodeIterator)
        Try
            Dim iterator As XPathNodeIterator
            Dim i As Integer = 0
            Dim obj As CDataItem
            Dim strID As String = String.Empty
            Dim strValue As String = String.Empty
            Dim strKey As String = String.Empty
            Dim obArray() As String
            obj = Nothing

            iteratorProperties.MoveNext()
            iterator = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
            While iterator.MoveNext
                ReDim obArray(0)
                iterator.Current.MoveToFirstAttribute()
                strID = iterator.Current.Value
                iterator.Current.MoveToNextAttribute()
                strKey = iterator.Current.Value
                Select Case strKey
                    Case "Multiple Choice"
                        obj = New CItemMultipleChoice
                        obj.OpenLegacy(iterator)
                    Case "True False"
                        obj = New CItemTrueFalse
                        obj.OpenLegacy(iterator)
                    Case "Instructions"
                        obj = New CItemInstructions
                        obj.OpenLegacy(iterator)
                    Case "Short Answer"
                        obj = New CItemShortAnswer
                        obj.OpenLegacy(iterator)
                    Case "List"
                        obj = New CItemList
                        obj.OpenLegacy(iterator)
                    Case Else
                        iterator.Current.MoveToParent()
                        Continue While
                End Select
                DataItems.Add(obj)
                iterator.Current.MoveToParent()
            End While
        Catch ex As Exception
            MExceptionHandler.HandleException(Name, ex)
        End Try

    End Sub
#End Region
#End Region

End Class
End Namespace
