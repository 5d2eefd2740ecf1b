Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports DevComponents.DotNetBar
Imports Jalbebex.TalneRix
Imports Xunit

''' <summary>
''' The test-file jobs: new, open, save, save as, close, switching tests, exit,
''' the command-line file, the backup timer and the test-settings template, run from the
''' workspace's menu items as the program joins them. Dialogs are answered as a user would: a file
''' dialog gets a file name and its Save/Open button, a message box the named button.
''' </summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' The twelve item kinds in the order the "Select Test Items" combo lists them. SaveNewTest
    ''' selects index i to add Kinds(i), and the save test expects the saved items' Type attributes
    ''' in this same order, so index 4 is Multiple Choice and index 10 is Picture.
    ''' </summary>
    Private Shared ReadOnly Kinds() As String = {"Fill-in-the-Blanks", "List", "Long Answer", "Matching", "Multiple Choice", "Order",
                                                 "Short Answer", "True False", "Divider", "Instructions", "Picture", "Section Title"}
    ''' <summary>
    ''' A new folder under the temp path for each test instance, so one test never sees another's
    ''' files; the constructor creates it and Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "talnerix-files-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The workspace window these tests click through; each test closes the tests it opens, so the
    ''' next test finds the tab list as it was.
    ''' </summary>
    Private ReadOnly m_objWorkspace As FWorkspace = Ui.Workspace()
    ''' <summary>The text of each dialog answered since the last Answer call.</summary>
    Private ReadOnly m_lstSeen As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(m_strFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The answerer is cleared first so that a leftover step queue cannot answer dialogs raised
        ' by the next test.
        Ui.Answer = Nothing
        Directory.Delete(m_strFolder, True)
        ' Checked after the folder is gone, so a failure here still leaves no files behind.
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub SaveWritesTheTestAsUtf16XmlWithEveryItemKind()
        ' SaveNewTest leaves the saved test open and selected, with its tab titled by the file
        ' name.
        Dim strPath As String = SaveNewTest("saved.tst")

        Assert.Equal("saved.tst", Ui.Run(Function() m_objWorkspace.tabDocuments.SelectedTab.Title))
        Assert.Equal(strPath, Current().TestFilePath)
        ' The test is closed before its file is read, because an open test keeps its file locked
        ' (see the IsReleased checks in the Save As test).
        CloseSelected()
        Dim abytFile() As Byte = File.ReadAllBytes(strPath)
        ' FF FE is the UTF-16 little-endian byte order mark, and the declaration read next must
        ' name the same encoding.
        Assert.Equal(New Byte() {&HFF, &HFE}, abytFile.Take(2).ToArray())
        Dim objDoc As XDocument = XDocument.Load(strPath)
        Assert.Equal("utf-16", objDoc.Declaration.Encoding)
        Dim ns As XNamespace = "http://www.zallalor.com"
        Assert.Equal(ns + "Test", objDoc.Root.Name)
        ' The document and footer property blocks must be written with children, not left as empty
        ' elements.
        Assert.NotEmpty(objDoc.Root.Element(ns + "DocumentProperties").Elements())
        Assert.NotEmpty(objDoc.Root.Element(ns + "AnswerSheetFooterProperties").Elements())
        ' Attributes in written order, then child elements, per kind.
        Dim objLayout As New Dictionary(Of String, String) From {
            {"Multiple Choice", "Type Text Marks IsActive|Choices QuestionImage"}, {"True False", "Type Text Marks IsActive|Choices QuestionImage"},
            {"Short Answer", "Type Text Answer Lines Marks IsActive|QuestionImage"}, {"Long Answer", "Type Text Answer PageSize Marks IsActive|QuestionImage"},
            {"Fill-in-the-Blanks", "Type Text Answer Marks IsActive|Words QuestionImage"}, {"List", "Type Text Marks IsActive|ListItems QuestionImage"},
            {"Order", "Type Text Marks IsActive|OrderItems QuestionImage"}, {"Matching", "Type Text Marks IsActive|MatchItems QuestionImage"},
            {"Instructions", "Type Text IsActive|"}, {"Section Title", "Type Text StartNewPage IsActive|"},
            {"Picture", "Type Text IsActive|Picture"}, {"Divider", "Type LineWidth IsActive|"}}
        ' The Item elements in document order; the next line requires their kinds in the order of
        ' Kinds.
        Dim lstItems As List(Of XElement) = objDoc.Root.Element(ns + "TestData").Elements(ns + "Item").ToList()
        Assert.Equal(Kinds, lstItems.Select(Function(x) x.Attribute("Type").Value))
        For Each objItem As XElement In lstItems
            ' Builds "attribute names|child names" for each item and compares it with the table.
            ' Attributes() keeps written order, so a Divider written as Type, LineWidth, IsActive
            ' with no children gives "Type LineWidth IsActive|".
            Assert.Equal(objLayout(objItem.Attribute("Type").Value),
                         String.Join(" ", objItem.Attributes().Select(Function(a) a.Name.LocalName)) & "|" &
                         String.Join(" ", objItem.Elements().Select(Function(e) e.Name.LocalName)))
        Next
        ' Item 4 is the Multiple Choice item. Six Choice elements are written whether filled or
        ' not, and only the second, ticked through chk2 in Write, is Selected.
        Assert.Equal({"False", "True", "False", "False", "False", "False"},
                     lstItems(4).Descendants(ns + "Choice").Select(Function(c) c.Attribute("Selected").Value))
        ' Item 0 (Fill-in-the-Blanks) and item 10 (Picture) carry the red PNG; bytes 1 to 3 of a
        ' PNG's signature read "PNG" once the base64 text is decoded.
        For Each objPicture As XElement In {lstItems(0).Element(ns + "QuestionImage"), lstItems(10).Element(ns + "Picture")}
            Assert.Equal("PNG", System.Text.Encoding.ASCII.GetString(Convert.FromBase64String(objPicture.Value), 1, 3))
        Next
    End Sub

    <Fact>
    Public Sub OpenReadsASavedTestBackAndSaveAsWritesItUnchanged()
        ' Round trip: save, close, reopen, Save As under another name, then compare the two files
        ' byte for byte.
        Dim strFirst As String = SaveNewTest("first.tst")
        CloseSelected()
        Dim strSecond As String = Path.Combine(m_strFolder, "second.tst")

        OpenFile(strFirst)
        Assert.Equal("first.tst", Ui.Run(Function() m_objWorkspace.tabDocuments.SelectedTab.Title))
        ' Twelve items, one for each entry of Kinds.
        Assert.Equal(12, Current().DataItems.Count)
        ' After opening, the editor shows the first item, which is the Fill-in-the-Blanks one.
        Assert.Equal("The (1)____ is blue.", Ui.Run(Function() CType(Editor(), UItemFillBlank).txtQuestion.Text))
        ' Queued before the click, because the file dialog opens inside the click and must be
        ' answered there.
        Answer(strSecond)
        Click("btnSaveAs")

        Assert.Equal("second.tst", Ui.Run(Function() m_objWorkspace.tabDocuments.SelectedTab.Title))
        ' Save As moves the test to the new file: the old file is let go and the new one is held
        ' while the test is open.
        Assert.True(IsReleased(strFirst))
        Assert.False(IsReleased(strSecond))
        CloseSelected()

        ' Items, marks, answers, pictures and settings come back as they were saved.
        Assert.Equal(File.ReadAllBytes(strFirst), File.ReadAllBytes(strSecond))
    End Sub

    <Fact>
    Public Sub OpenRefusesAnOpenTestAndAFileThatIsNoTest()
        Dim strTest As String = SaveNewTest("open.tst")
        CloseSelected()
        ' A copy under the same file name in a subfolder. It is a different path, yet its name
        ' matches the open test.
        Dim strSameName As String = Path.Combine(Directory.CreateDirectory(Path.Combine(m_strFolder, "other")).FullName, "open.tst")
        File.Copy(strTest, strSameName)
        ' The original is reopened so that the first two refusals below meet an open test.
        OpenFile(strTest)
        Dim strNotes As String = Path.Combine(m_strFolder, "notes.tst")
        File.WriteAllText(strNotes, "not a test")
        ' Tab count before the three refused opens, compared after them.
        Dim intTabs As Integer = Ui.Run(Function() m_objWorkspace.tabDocuments.TabPages.Count)

        ' Two steps: the file name for the open dialog, then OK for the message box. m_lstSeen(0)
        ' is the open dialog's text and m_lstSeen(1) the message's.
        Answer(strTest, "OK")
        Click("btnOpen")
        Assert.Contains("Test is already open.", m_lstSeen(1))
        ' Tabs and tests are found by file name, so another test of that name would be mistaken for this one.
        Answer(strSameName, "OK")
        Click("btnOpen")
        Assert.Contains("A test with the same file name is already open.", m_lstSeen(1))
        Answer(strNotes, "OK")
        Click("btnOpen")
        ' The file that is no test also ends in exactly one message box after the open dialog; its
        ' wording is not checked.
        Assert.Equal(2, m_lstSeen.Count)

        ' None of the three refused opens added a tab.
        Assert.Equal(intTabs, Ui.Run(Function() m_objWorkspace.tabDocuments.TabPages.Count))
        CloseSelected()
    End Sub

    <Fact>
    Public Sub CloseAsksToSaveAChangedTestAndReleasesTheFile()
        Dim strPath As String = SaveNewTest("close.tst")
        CloseSelected()
        OpenFile(strPath)
        ' Editing the question marks the test as changed, so the next close asks to save.
        Ui.Run(Sub() CType(Editor(), UItemFillBlank).txtQuestion.AppendText(" Edited."))

        ' Cancel on the save prompt keeps the test open and selected.
        CloseSelected("Cancel")
        Assert.Contains("Would you like to save your changes?", m_lstSeen(0))
        Assert.Equal("close.tst", Ui.Run(Function() m_objWorkspace.tabDocuments.SelectedTab.Title))
        ' Yes saves the edit to the same path and then closes the test.
        CloseSelected("Yes")
        Assert.DoesNotContain(m_objWorkspace.TestDocuments.Cast(Of TestDocument)(), Function(d) d.TestFilePath = strPath)
        Assert.Contains("Edited.", XDocument.Load(strPath).ToString())
        Assert.True(IsReleased(strPath))

        OpenFile(strPath)
        Ui.Run(Sub() CType(Editor(), UItemFillBlank).txtQuestion.AppendText(" Dropped."))
        ' No closes without saving. Only the save prompt is seen, with no file dialog, because the
        ' test already has a path.
        CloseSelected("No")
        Assert.Single(m_lstSeen)
        Assert.DoesNotContain("Dropped.", XDocument.Load(strPath).ToString())
        Assert.True(IsReleased(strPath))
    End Sub

    <Fact>
    Public Sub MenusFollowTheSelectedTest()
        Click("btnNew")
        Dim objFirst As TestDocument = Current()
        Click("btnNew")
        Dim objSecond As TestDocument = Current()

        ' The start page is selected, where Save is disabled; selecting a test's tab enables it
        ' again.
        Click("btnStartPage")
        Assert.False(Ui.Run(Function() m_objWorkspace.DotNetBarManager.Items("btnSave").Enabled))
        ' A test document's Parent is its tab page, so selecting that page selects the test.
        Ui.Run(Sub() m_objWorkspace.tabDocuments.SelectedTab = CType(objFirst.Parent, Crownwood.DotNetMagic.Controls.TabPage))
        Assert.True(Ui.Run(Function() m_objWorkspace.DotNetBarManager.Items("btnSave").Enabled))
        ' Add New Item works on the selected test only, which the two counts below show.
        Click("btnAddNewItem")

        Assert.Equal(1, objFirst.DataItems.Count)
        Assert.Equal(0, objSecond.DataItems.Count)
        ' The first test has an item and is answered No at the prompt; the second is still empty.
        CloseSelected("No")
        Ui.Run(Sub() m_objWorkspace.tabDocuments.SelectedTab = CType(objSecond.Parent, Crownwood.DotNetMagic.Controls.TabPage))
        CloseSelected()
    End Sub

    <Fact>
    Public Sub ExitClosesEachTestWritesTheSettingsAndTheNextStartReadsThem()
        Dim objFirst As FWorkspace = Nothing
        Dim objBounds As Rectangle
        ' A second main window whose exit writes appsettings.xml; KeepingAppSettings puts the file
        ' back afterwards.
        KeepingAppSettings(
            Sub()
                Ui.Run(Sub()
                           ' A separate window is built so that its exit does not end the window
                           ' shared by the other tests.
                           objFirst = New FWorkspace
                           ' Values unlike the defaults, which the next start must read back.
                           objFirst.ApplicationSettings.BackupInterval = 3
                           objFirst.ApplicationSettings.StartPage = False
                           objFirst.Show()
                           objFirst.SetBounds(30, 40, 700, 450)
                           objFirst.NewTest()
                           objFirst.DotNetBarManager.Items("btnAddNewItem").RaiseClick()
                       End Sub)
                ' Cancel on the save prompt stops the exit, so the window stays visible.
                Answer("Cancel")
                Ui.Run(Sub() objFirst.DotNetBarManager.Items("btnExit").RaiseClick())
                Assert.True(Ui.Run(Function() objFirst.Visible))
                ' The bounds compared later are read back from the window, not taken from the
                ' numbers passed to SetBounds.
                objBounds = Ui.Run(Function() objFirst.Bounds)
                ' No drops the change, and this time the exit goes through and hides the window.
                Answer("No")
                Ui.Run(Sub() objFirst.DotNetBarManager.Items("btnExit").RaiseClick())
                Assert.Contains("Would you like to save your changes?", m_lstSeen(0))
                Assert.False(Ui.Run(Function() objFirst.Visible))
                ' The closed window's backup timer is disposed so that it stops ticking once the
                ' window is gone.
                objFirst.BackupTimer.Dispose()

                ' The new window's constructor already holds the settings written by the exit
                ' above.
                Dim objNext As CApplicationSettings = Ui.Run(Function() New FWorkspace().ApplicationSettings)
                Assert.Equal(3, objNext.BackupInterval)
                Assert.False(objNext.StartPage)
                Assert.Equal(objBounds, New Rectangle(objNext.AppWindow.Left, objNext.AppWindow.Top, objNext.AppWindow.Width, objNext.AppWindow.Height))
            End Sub)
    End Sub

    <Fact>
    Public Sub StartOpensTheCommandLineFileAndIgnoresAMissingOne()
        Dim strPath As String = SaveNewTest("command line.tst")
        CloseSelected()
        KeepingAppSettings(
            Sub()
                Try
                    ' Two passes: an existing path opens one test, keyed by its file name, and a
                    ' missing path opens none.
                    For Each strArgument As String In {strPath, Path.Combine(m_strFolder, "missing.tst")}
                        Dim astrExpected() As String = If(strArgument = strPath, {"command line.tst"}, New String() {})
                        ' What MStartUp.Main stores from the arguments, read when the window loads.
                        MGlobal.[Global].OpenWithFilePath = strArgument
                        Dim objStarted As FWorkspace = Ui.Run(Function()
                                                                  Dim objNew As New FWorkspace
                                                                  ' Set before Show, because the stored path is read
                                                                  ' when the window loads.
                                                                  objNew.ApplicationSettings.BackupInterval = 0
                                                                  objNew.ApplicationSettings.StartPage = False
                                                                  objNew.Show()
                                                                  Return objNew
                                                              End Function)
                        Assert.Equal(astrExpected, objStarted.TestDocuments.Cast(Of TestDocument)().Select(Function(d) d.Key))
                        Ui.Run(Sub()
                                   For Each objTest As TestDocument In objStarted.TestDocuments
                                       objTest.Cleanup()
                                   Next
                                   objStarted.Close()
                               End Sub)
                    Next
                Finally
                    ' Cleared even on failure, so that windows built by later tests do not open
                    ' this file.
                    MGlobal.[Global].OpenWithFilePath = Nothing
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub BackupTimerWritesEachOpenTestToTheBackupFolder()
        ' A unique name, so that the backup checked here cannot be one left in the documents
        ' folder by an earlier run.
        Dim strName As String = Guid.NewGuid().ToString("N") & ".tst"
        Dim strPath As String = SaveNewTest(strName)
        ' Backups go under the user's documents folder as Backup_of_ followed by the test's file
        ' name.
        Dim strBackup As String = Path.Combine(m_objWorkspace.MyDocumentsFolder, "Contoso Education", "Tests", "Backup", "Backup_of_" & strName)

        ' The Options interval of one minute, shortened so that the test need not wait for it.
        Ui.Run(Sub() m_objWorkspace.BackupTimer_SetInterval(1))
        ' After SetInterval(1) the timer's interval is set straight to 200 ms, so the first backup
        ' comes within a fraction of a second.
        m_objWorkspace.BackupTimer.Interval = 200
        Dim dtmEnd As Date = Now.AddSeconds(10)
        ' Polls for up to 10 seconds, pumping messages so that the timer can tick while the test
        ' waits.
        Do Until File.Exists(strBackup) OrElse Now > dtmEnd
            Ui.Pump(200)
        Loop
        ' Puts back the interval from the saved settings, so this window's timer does not keep
        ' writing backups in later tests.
        Ui.Run(Sub() m_objWorkspace.BackupTimer_SetInterval(m_objWorkspace.ApplicationSettings.BackupInterval))
        Ui.Pump(300)
        Dim abytBackup() As Byte = File.ReadAllBytes(strBackup)
        ' Deletes every open test's backup, so nothing is left in the real documents folder.
        For Each objTest As TestDocument In m_objWorkspace.TestDocuments
            If objTest.BackupFilePath <> "" Then File.Delete(objTest.BackupFilePath)
        Next
        CloseSelected()

        ' A backup holds exactly the bytes that Save writes.
        Assert.Equal(File.ReadAllBytes(strPath), abytBackup)
    End Sub

    <Fact>
    Public Sub SavedTestSettingsApplyToAnotherTest()
        ' The saved test-settings template is kept and restored in Finally, as KeepingAppSettings
        ' does for appsettings.xml.
        Dim strSettings As String = Path.Combine(m_objWorkspace.ApplicationDataFolder, "testsettings.xml")
        Dim abytKept() As Byte = If(File.Exists(strSettings), File.ReadAllBytes(strSettings), Nothing)
        Try
            Click("btnNew")
            Ui.Run(Sub()
                       Current().Document.Properties.Columns = "2"
                       Current().Document.Properties.Marks.MarksAlignment = "Right"
                   End Sub)
            ' Saves the first test's settings, with two columns and marks aligned right, as the
            ' template.
            Click("btnSaveSettings")
            Click("btnNew")
            Dim objOther As TestDocument = Current()
            ' A new test starts from the default of one column, so the template is only used
            ' through Apply Settings.
            Assert.Equal("1", objOther.Document.Properties.Columns)

            Click("btnApplySettings")

            Assert.Equal("2", objOther.Document.Properties.Columns)
            Assert.Equal("Right", objOther.Document.Properties.Marks.MarksAlignment)
            ' Both tests were changed, so each close is answered No.
            CloseSelected("No")
            CloseSelected("No")
        Finally
            If abytKept Is Nothing Then File.Delete(strSettings) Else File.WriteAllBytes(strSettings, abytKept)
        End Try
    End Sub

#Region "Helpers"

    Private Sub Click(ByVal strItem As String)
        ' Runs inside Ui.Run. Any dialog the click opens must already have its answers queued
        ' through Answer.
        Ui.Run(Sub() m_objWorkspace.DotNetBarManager.Items(strItem).RaiseClick())
    End Sub

    Private Function Current() As TestDocument
        ' Tests are looked up by the selected tab's title, which is the file name (or a new test's
        ' name), so this only works while a test's tab is selected.
        Return Ui.Run(Function() m_objWorkspace.TestDocuments(m_objWorkspace.tabDocuments.SelectedTab.Title))
    End Function

    ''' <summary>The editor of the current item in the selected test's Design View.</summary>
    Private Function Editor() As UTestItem
        ' The current item's editor is the only control the tests place in pnlItemBase, taken as
        ' its first child.
        Return CType(Current().pnlItemBase.Controls(0), UTestItem)
    End Function

    ''' <summary>
    ''' Answers the next dialogs in turn: a file dialog with the file name given, a message box
    ''' with the button named.
    ''' </summary>
    Private Sub Answer(ByVal ParamArray astrSteps() As String)
        ' One step is used per dialog, in the order the dialogs appear.
        Dim objSteps As New Queue(Of String)(astrSteps)
        ' m_lstSeen only holds the dialogs of this call, which is why tests index it from 0.
        m_lstSeen.Clear()
        Ui.Answer = Function(objForm As Form)
                        ' Once the steps run out, the answerer declines any further dialog by
                        ' returning False.
                        If objSteps.Count = 0 Then Return False
                        ' Mono's message box paints its message instead of holding it in a control.
                        Dim objMessage As Reflection.FieldInfo = objForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        ' Records the form's text, plus the hidden message text when the form has
                        ' that private field.
                        m_lstSeen.Add(Ui.TextOf(objForm) & If(objMessage Is Nothing, "", " " & CStr(objMessage.GetValue(objForm))))
                        Dim strStep As String = objSteps.Dequeue()
                        ' A file dialog is told apart by its editable drop-down combo for the file
                        ' name. A message box has none, so the step is used as the name of the
                        ' button to press.
                        Dim objFileName As ComboBox = Controls(objForm).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                        If objFileName Is Nothing Then Return Ui.Press(objForm, strStep)
                        objFileName.Text = strStep
                        ' Save is tried first and then Open, because each file dialog has only one
                        ' of them.
                        Return Ui.Press(objForm, "Save") OrElse Ui.Press(objForm, "Open")
                    End Function
    End Sub

    ''' <summary>
    ''' Walks every descendant depth-first, parents before children, so controls nested in panels
    ''' are found too.
    ''' </summary>
    Private Shared Iterator Function Controls(ByVal objParent As Control) As IEnumerable(Of Control)
        For Each objChild As Control In objParent.Controls
            Yield objChild
            For Each objDescendant As Control In Controls(objChild)
                Yield objDescendant
            Next
        Next
    End Function

    Private Sub OpenFile(ByVal strPath As String)
        Answer(strPath)
        Click("btnOpen")
    End Sub

    ''' <summary>File > Close on the selected test, answering the save prompt if it comes.</summary>
    Private Sub CloseSelected(Optional ByVal strAnswer As String = "No")
        Answer(strAnswer)
        Click("btnClose")
    End Sub

    Private Shared Function IsReleased(ByVal strPath As String) As Boolean
        Try
            ' Opening with FileShare.None fails with IOException while any other handle holds the
            ' file, for example an open test's lock.
            File.Open(strPath, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
            Return True
        Catch ex As IOException
            Return False
        End Try
    End Function

    ''' <summary>Runs a start or exit of another main window, keeping appsettings.xml as it was.</summary>
    Private Sub KeepingAppSettings(ByVal action As Action)
        Dim strSettings As String = Path.Combine(m_objWorkspace.ApplicationDataFolder, "appsettings.xml")
        ' Nothing means there was no settings file, so Finally deletes whatever the action wrote.
        Dim abytKept() As Byte = If(File.Exists(strSettings), File.ReadAllBytes(strSettings), Nothing)
        Try
            action()
        Finally
            If abytKept Is Nothing Then File.Delete(strSettings) Else File.WriteAllBytes(strSettings, abytKept)
        End Try
    End Sub

    ''' <summary>
    ''' File > New, one item of each kind from the "Select Test Items" combo and Add New Item,
    ''' written in its editor, then File > Save, which asks for the file name.
    ''' </summary>
    Private Function SaveNewTest(ByVal strName As String) As String
        Dim strPath As String = Path.Combine(m_strFolder, strName)
        ' The same 20 by 10 red PNG is rewritten on every call and used by each item that takes a
        ' picture.
        Dim strPng As String = Path.Combine(m_strFolder, "red.png")
        Using objBitmap As New Bitmap(20, 10), objGraphics As Graphics = Graphics.FromImage(objBitmap)
            objGraphics.Clear(Color.Red)
            objBitmap.Save(strPng, Imaging.ImageFormat.Png)
        End Using
        Click("btnNew")
        ' The item-kind combo is the first ComboBoxEx inside the new test's controls.
        Dim objTypes As ComboBox = Ui.Run(Function() Controls(Current()).OfType(Of ComboBoxEx)().First())
        For intKind As Integer = 0 To Kinds.Length - 1
            ' A copy made on each pass, so the lambda sets this pass's index.
            Dim intIndex As Integer = intKind
            Ui.Run(Sub() objTypes.SelectedIndex = intIndex)
            Click("btnAddNewItem")
            ' Write fills in whichever editor the chosen kind brings up.
            Ui.Run(Sub() Write(Editor(), Image.FromFile(strPng)))
        Next
        ' The test has no path yet, so Save opens a file dialog, which is answered with strPath.
        Answer(strPath)
        Click("btnSave")
        Return strPath
    End Function

    ''' <summary>Types an item into its editor, as a user would, with a picture where it takes one.</summary>
    Private Shared Sub Write(ByVal objEditor As UTestItem, ByVal objPicture As Image)
        ' Chosen by the editor's type name. Divider has no case, so it is saved as added.
        Select Case objEditor.GetType().Name
            Case "UItemFillBlank"
                With CType(objEditor, UItemFillBlank)
                    ' The Words entry "sky" matches the answer "(1)sky" for blank (1).
                    .txtQuestion.Text = "The (1)____ is blue." : .txtAnswer.Text = "(1)sky" : .Words.Items.Add("sky") : .txtMarks.Text = "2" : .QuestionImage = objPicture
                End With
            Case "UItemList"
                With CType(objEditor, UItemList)
                    .txtQuestion.Text = "Name two colours." : .txtListItem1.Text = "red" : .txtListItem2.Text = "green" : .txtMarks.Text = "2"
                End With
            Case "UItemLongAnswer"
                With CType(objEditor, UItemLongAnswer)
                    .txtQuestion.Text = "Why is the sky blue?" : .txtAnswer.Text = "Scattering." : .cboAnswerLength.SelectedIndex = 2 : .txtMarks.Text = "5"
                End With
            Case "UItemMatching"
                With CType(objEditor, UItemMatching)
                    .txtQuestion.Text = "Match the capitals." : .txtLeft1.Text = "France" : .txtRight1.Text = "Paris" : .txtLeft2.Text = "Italy" : .txtRight2.Text = "Rome"
                End With
            Case "UItemMultipleChoice"
                With CType(objEditor, UItemMultipleChoice)
                    ' chk2 marks the second choice as correct, which the save test reads back as
                    ' the one Selected choice.
                    .txtQuestion.Text = "2 + 2?" : .txtChoice1.Text = "3" : .txtChoice2.Text = "4" : .chk2.Checked = True
                End With
            Case "UItemOrder"
                With CType(objEditor, UItemOrder)
                    .txtQuestion.Text = "Order them." : .txtListItem1.Text = "two" : .txtOrder1.Text = "2" : .txtListItem2.Text = "one" : .txtOrder2.Text = "1"
                End With
            Case "UItemShortAnswer"
                With CType(objEditor, UItemShortAnswer)
                    .txtQuestion.Text = "Capital of Spain?" : .txtAnswer.Text = "Madrid" : .updnAnswerLines.Value = 3
                End With
            Case "UItemTrueFalse"
                With CType(objEditor, UItemTrueFalse)
                    .txtQuestion.Text = "Water is wet." : .opt1.Checked = True
                End With
            Case "UItemInstructions"
                CType(objEditor, UItemInstructions).txtInstructions.Text = "Answer every question."
            Case "UItemPicture"
                CType(objEditor, UItemPicture).txtCaption.Text = "A red flag" : CType(objEditor, UItemPicture).Picture = objPicture
            Case "UItemSectionTitle"
                ' chkNewPage becomes the StartNewPage attribute of the Section Title item.
                CType(objEditor, UItemSectionTitle).txtSectionTitle.Text = "Part B" : CType(objEditor, UItemSectionTitle).chkNewPage.Checked = True
        End Select
    End Sub

#End Region

End Class
