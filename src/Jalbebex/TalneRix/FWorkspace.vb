' Hosts the main workspace window. It prepares per-user data and document folders, loads or
' defaults XML application settings, builds the menu bar and Standard toolbar in code, and keeps
' one tab per open test. The constructor must run GetFolderPaths, SetupMyDocFolders,
' GetAppSettings, CheckDefaultFonts, ApplyAppWindowSettings and SetUpToolBars in that order,
' because each step reads what an earlier one set. Menu and toolbar clicks arrive in one handler
' that dispatches by item name, either to workspace actions or, through the selected tab's title,
' to the matching TestDocument. The tab title doubles as the key into TestDocuments, so save and
' open keep the two equal, and most tab handlers skip the tab titled "Start Page". On closing,
' each test is asked to close, then window bounds and settings are written back.
Imports DevComponents.DotNetBar

Imports Crownwood.DotNetMagic.Common
Imports Crownwood.DotNetMagic.Controls
Imports System.IO
Imports System.Drawing.Printing

Namespace Jalbebex.TalneRix
Public Class FWorkspace

    'public properties
    Public ApplicationName As String = "TalneRix"
    ''' <summary>
    ''' Filled by GetAppSettings in the constructor; fonts, window bounds, toolbars and the backup
    ''' interval all read it afterwards, so nothing may use it before that call.
    ''' </summary>
    Public ApplicationSettings As CApplicationSettings
    ''' <summary>
    ''' Per-user folder under ApplicationData that holds appsettings.xml; it is built from
    ''' ApplicationName during construction, before LoadRoutines can apply the evaluation rename, so
    ''' its name always uses the default value.
    ''' </summary>
    Public ApplicationDataFolder As String
    Public MyDocumentsFolder As String
    ''' <summary>
    ''' Open tests, keyed by the same string shown as their tab title; lookups such as
    ''' TestDocuments(tab.Title) depend on the key and the title staying equal.
    ''' </summary>
    Friend TestDocuments As New TestDocumentCollection
    ''' <summary>
    ''' Set to run on the form's thread in LoadRoutines; its period comes from a setting code that
    ''' BackupTimer_SetInterval maps to milliseconds.
    ''' </summary>
    Friend BackupTimer As New System.Timers.Timer
    ''' <summary>
    ''' The leading backslash lets this be appended directly to Application.StartupPath when help is
    ''' opened.
    ''' </summary>
    Public HelpFile As String = "\TalneRix.chm"
    Public ClipboardItems As New CDataItemCollection
    <CLSCompliant(False)> Public SpellChecker As Com.Keyoti.RapidSpell.RapidSpellChecker
    Public ChangeAllList As CChangeAllCollection
    ''' <summary>
    ''' Created from the form in LoadRoutines, so it stays Nothing until the Load event has run.
    ''' </summary>
    Public Graphics As System.Drawing.Graphics
    ''' <summary>
    ''' The View menu's Large Toolbar Buttons item; its Checked state is the live copy of
    ''' LargeToolbarIcons, which SaveAppSettings writes back to the settings.
    ''' </summary>
    Public m_btnToolbarButtonsLarge As ButtonItem

    ''' <summary>
    ''' True while NewTest or OpenTest is adding and selecting a tab, so
    ''' tabDocuments_SelectionChanging leaves a document that is still being set up alone.
    ''' </summary>
    Private m_blnBlockOpeningEvents As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Try
            InitializeComponent()

            'set various properties
            GetFolderPaths()
            ' Needs MyDocumentsFolder, which GetFolderPaths has just set.
            SetupMyDocFolders()
            ' Needs ApplicationDataFolder to find appsettings.xml; every step after this one reads
            ' ApplicationSettings.
            GetAppSettings()
            CheckDefaultFonts()

            ApplyAppWindowSettings()

            ' Runs after GetAppSettings because it reads LargeToolbarIcons and checks whether the
            ' settings file already exists.
            SetUpToolBars()

        Catch ex As Exception
            ' An exception in any step above is reported here, and the steps after the failing one
            ' do not run.
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs after the constructor has loaded settings and built the toolbars, so LoadRoutines can
    ''' rely on both.
    ''' </summary>
    Private Sub FWorkspace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadRoutines()
    End Sub

    Private Sub LoadRoutines()

        Try
            'need to fix the floating point registers before we do anything else
            MUtilities.FixFPUa()
            MUtilities.CatchFontError()

            ' ApplicationName changes only here, after GetFolderPaths and SetUpToolBars have
            ' already used the default name for the data folder and the About item caption; only
            ' later uses such as message box titles see the new name.
            If MGlobal.[Global].Eval Then
                ApplicationName = "TalneRix Evaluation"
                Me.Text = "TalneRix Evaluation"
            End If

            If ApplicationSettings.StartPage Then
                ' An ArithmeticException while showing the start page is dropped silently, any
                ' other exception is reported, and in both cases loading goes on to the file-open
                ' and timer steps.
                Try
                    ShowStartPage()
                Catch aex As ArithmeticException
                Catch ex As Exception
                    MExceptionHandler.HandleException(Me.Name, ex)
                End Try
            End If

            ' Opens the path held in OpenWithFilePath only when it is non-empty and the file still
            ' exists; otherwise no test is opened at startup.
            If MGlobal.[Global].OpenWithFilePath <> "" AndAlso File.Exists(MGlobal.[Global].OpenWithFilePath) Then
                OpenTest(MGlobal.[Global].OpenWithFilePath)
            End If

            ' The form has a handle by the time Load runs, so CreateGraphics works here; the
            ' object is kept in the public Graphics field for other code.
            Graphics = Me.CreateGraphics()

            'start the backup timer
            BackupTimer.SynchronizingObject = Me
            ' The SynchronizingObject set just above makes Elapsed run on the form's thread, so
            ' the backup handler can change the cursor and call into document controls directly.
            BackupTimer_SetInterval(ApplicationSettings.BackupInterval)

            'add an event handler for the timer
            AddHandler BackupTimer.Elapsed, AddressOf BackupTimer_Event

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds ApplicationData, then a fixed company folder, then a folder named after
    ''' ApplicationName, creating each level when missing, and records My Documents; both paths feed
    ''' SetupMyDocFolders and GetAppSettings.
    ''' </summary>
    Private Sub GetFolderPaths()
        Try
            Dim strApplicationData As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
            Dim strTempPath As String

            strTempPath = strApplicationData & "\" & "Jalbebex Technologies"

            If Not Directory.Exists(strTempPath) Then
                Directory.CreateDirectory(strTempPath)
            End If

            strTempPath = strApplicationData & "\" & "Jalbebex Technologies" & "\" & ApplicationName

            If Not Directory.Exists(strTempPath) Then
                Directory.CreateDirectory(strTempPath)
            End If

            ApplicationDataFolder = strTempPath

            ' Personal resolves to the user's My Documents folder; no subfolder is made here, that
            ' is left to SetupMyDocFolders.
            MyDocumentsFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ensures a Tests folder exists under the company folder in My Documents and, only on the run
    ''' that first creates it, seeds it with sample tests shipped in a Tests folder beside the
    ''' executable. Folder creation and copy errors are ignored so startup carries on without them.
    ''' </summary>
    Private Sub SetupMyDocFolders()

        Try
            Dim strTempFolder As String
            Dim strExistingDocumentPath As String
            Dim strNewDocumentPath As String
            Dim strStartupDocumentPath As String


            strExistingDocumentPath = String.Empty
            strNewDocumentPath = String.Empty
            strStartupDocumentPath = String.Empty

            'create the folder in my documents
            strTempFolder = MyDocumentsFolder & "\" & "Jalbebex Technologies"

            ' A failure here is swallowed; the Tests folder creation and copy below then fail into
            ' their own empty catches or CopyFiles' handler.
            If Not Directory.Exists(strTempFolder) Then
                Try
                    Directory.CreateDirectory(strTempFolder)
                Catch ex As Exception
                End Try
            End If

            strTempFolder = MyDocumentsFolder & "\" & "Jalbebex Technologies" & "\" & "Tests"

            ' Seeding sits inside this block, so samples are copied only when the Tests folder is
            ' missing; a sample the user deletes is not restored while the folder remains.
            If Not Directory.Exists(strTempFolder) Then
                Try
                    Directory.CreateDirectory(strTempFolder)
                Catch ex As Exception
                End Try

                ' Application.StartupPath is the executable's folder; when it has no Tests
                ' subfolder no copy is attempted.
                strStartupDocumentPath = Application.StartupPath & "\" & "Tests"

                If Directory.Exists(strStartupDocumentPath) Then
                    Try
                        CopyFiles(strStartupDocumentPath, strTempFolder)
                    Catch ex As Exception
                    End Try
                End If

            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the top-level files of sourceDir, since Directory.GetFiles does not recurse,
    ''' into destDir under the same file names.
    ''' </summary>
    Private Sub CopyFiles(ByVal sourceDir As String, ByVal destDir As String)
        Dim astrFileList() As String
        Dim strFileName As String
        Dim intFile As Integer

        Try

            ' Both paths are made to end in a backslash so a file name can be appended directly,
            ' e.g. a folder "...\Tests" and file "a.tst" give "...\Tests\a.tst".
            If Not sourceDir.EndsWith("\") Then sourceDir &= "\"
            If Not destDir.EndsWith("\") Then destDir &= "\"

            astrFileList = Directory.GetFiles(sourceDir)

            ' For an empty source folder GetUpperBound(0) is -1, so the loop body never runs.
            For intFile = 0 To astrFileList.GetUpperBound(0)
                strFileName = Path.GetFileName(astrFileList(intFile))
                ' File.Copy without overwrite throws when the target already exists; the first
                ' error of any kind ends the loop and is reported below, so the remaining files
                ' are not copied.
                File.Copy(astrFileList(intFile), destDir & strFileName)
            Next

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deserialises appsettings.xml from ApplicationDataFolder; a missing file gives defaults, and
    ''' a file that cannot be opened or deserialised is deleted and replaced by defaults, so
    ''' ApplicationSettings ends up set unless deleting the file itself throws.
    ''' </summary>
    Public Sub GetAppSettings()

        Try
            Dim strAppSettingsDoc As String = String.Empty
            strAppSettingsDoc = ApplicationDataFolder & "\" & "appsettings.xml"

            If File.Exists(strAppSettingsDoc) Then
                Try
                    Dim objDocReader As New Xml.XmlTextReader(strAppSettingsDoc)
                    ' With no resolver the reader does not fetch DTDs or entities that the file
                    ' refers to externally.
                    objDocReader.XmlResolver = Nothing
                    Dim objXmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(CApplicationSettings))

                    Try
                        ApplicationSettings = CType(objXmlSerializer.Deserialize(objDocReader), CApplicationSettings)
                        objDocReader.Close()
                    Catch
                        'error deserializing, so delete and set defaults
                        objDocReader.Close()
                        ' The reader was closed first because an open reader holds the file, which
                        ' would make the delete fail.
                        File.Delete(strAppSettingsDoc)
                        ApplicationSettings = New CApplicationSettings
                    End Try

                Catch ex As Exception
                    ' Reached when building the reader or the serializer throws; the same
                    ' delete-and-default recovery applies.
                    File.Delete(strAppSettingsDoc)
                    ApplicationSettings = New CApplicationSettings
                End Try
            Else
                'create a new set of default settings
                ApplicationSettings = New CApplicationSettings
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each default font setting with the result of GetFullStyleSansSerifFont when the
    ''' named font is not installed, or is installed but IsFontFullStyle rejects it. The two
    ''' settings are checked independently, so one may be replaced while the other is kept.
    ''' </summary>
    Private Sub CheckDefaultFonts()

        Try
            If Not FontNameExists(ApplicationSettings.DefaultInterfaceFont) Then
                ApplicationSettings.DefaultInterfaceFont = GetFullStyleSansSerifFont()
            Else
                If Not IsFontFullStyle(ApplicationSettings.DefaultInterfaceFont) Then
                    ApplicationSettings.DefaultInterfaceFont = GetFullStyleSansSerifFont()
                End If
            End If

            If Not FontNameExists(ApplicationSettings.DefaultWorksheetFont) Then
                ApplicationSettings.DefaultWorksheetFont = GetFullStyleSansSerifFont()
            Else
                If Not IsFontFullStyle(ApplicationSettings.DefaultWorksheetFont) Then
                    ApplicationSettings.DefaultWorksheetFont = GetFullStyleSansSerifFont()
                End If
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub ApplyAppWindowSettings()

        Try
            ' Bounds are restored before the state, so a Normal window appears at them and a
            ' Maximized one keeps them as its restore size.
            Me.Height = ApplicationSettings.AppWindow.Height
            Me.Width = ApplicationSettings.AppWindow.Width
            Me.Left = ApplicationSettings.AppWindow.Left
            Me.Top = ApplicationSettings.AppWindow.Top

            ' Maximized and Minimized both reopen maximized, so the window never starts minimized;
            ' any other value gives Normal with the saved bounds.
            If ApplicationSettings.AppWindow.WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Maximized
            ElseIf ApplicationSettings.AppWindow.WindowState = FormWindowState.Minimized Then
                WindowState = FormWindowState.Maximized
            Else
                WindowState = FormWindowState.Normal
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a setting code to a backup period: 0 turns the timer off, 1 gives 60000 ms (one
    ''' minute), 2 gives 300000 ms (five minutes), 3 gives 600000 ms (ten minutes). It is public so
    ''' the period can be changed after startup.
    ''' </summary>
    Public Sub BackupTimer_SetInterval(ByVal intInterval As Integer)

        Try

            ' Enabling before the Select means every code except 0 leaves the timer running; a
            ' code outside 0 to 3 keeps whatever Interval the timer already had.
            BackupTimer.Enabled = True

            Select Case (intInterval)
                Case 0
                    BackupTimer.Enabled = False
                Case 1
                    BackupTimer.Interval = 60000
                Case 2
                    BackupTimer.Interval = 300000
                Case 3
                    BackupTimer.Interval = 600000
            End Select

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Calls Backup on each open test in collection order; a failure in one test is ignored so the
    ''' remaining tests are still backed up.
    ''' </summary>
    Private Sub BackupTimer_Event(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Dim intTestDoc As Integer

        Try
            ' The wait cursor is put back in the Finally below even if the loop throws.
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            For intTestDoc = 0 To TestDocuments.Count - 1
                Try
                    TestDocuments.Item(intTestDoc).Backup()
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Asks each open test in turn to close; the first whose CloseTest returns False cancels the
    ''' shutdown, while tests closed earlier in the loop have already lost their tabs. Only when
    ''' every test agrees are the window bounds and settings saved.
    ''' </summary>
    Private Sub FWorkspace_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim intTestDoc As Integer
        Dim intTab As Integer
        Dim strTestKey As String
        Dim strTabKey As String

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            intTestDoc = 0
            intTab = 0
            strTestKey = String.Empty
            strTabKey = String.Empty

            'check each test and close it
            For intTestDoc = 0 To TestDocuments.Count - 1
                'close the test
                If TestDocuments.Item(intTestDoc).CloseTest = True Then
                    ' The tab is found by comparing titles with the test's Key, scanning from the
                    ' last tab down, and only the first match is removed; the TestDocuments entry
                    ' itself stays in the collection.
                    strTestKey = TestDocuments.Item(intTestDoc).Key

                    'loop through the tabdocuments tabs to find the case-sensitive matching key
                    For intTab = tabDocuments.TabPages.Count - 1 To 0 Step -1
                        strTabKey = tabDocuments.TabPages.Item(intTab).Title

                        If strTabKey = strTestKey Then
                            tabDocuments.TabPages.RemoveAt(intTab)
                            Exit For
                        End If
                    Next
                Else
                    ' Exit Sub inside the Try still runs the Finally, so the cursor is reset;
                    ' settings are not saved when closing is cancelled.
                    e.Cancel = True
                    Exit Sub
                End If
            Next

            'set the window size
            If Me.WindowState = FormWindowState.Normal Then
                ' Bounds are stored only in Normal state, so a maximized or minimized window does
                ' not overwrite the saved restore bounds with its own size.
                ApplicationSettings.AppWindow.Height = Me.Height
                ApplicationSettings.AppWindow.Width = Me.Width
                ApplicationSettings.AppWindow.Left = Me.Left
                ApplicationSettings.AppWindow.Top = Me.Top
            End If

            'save settings
            SaveAppSettings()

            Exit Sub

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current window state and the large-icon check state into ApplicationSettings and
    ''' serialises the object over appsettings.xml, the file GetAppSettings reads at the next start.
    ''' </summary>
    Private Sub SaveAppSettings()

        Dim strXmlFilePath As String = String.Empty
        Dim objStreamWriter As StreamWriter

        Try
            ' Stored even when minimized; ApplyAppWindowSettings turns Minimized back into
            ' Maximized on the next load.
            ApplicationSettings.AppWindow.WindowState = Me.WindowState

            If m_btnToolbarButtonsLarge.Checked Then
                ApplicationSettings.LargeToolbarIcons = True
            Else
                ApplicationSettings.LargeToolbarIcons = False
            End If

            strXmlFilePath = ApplicationDataFolder & "\" & "appsettings.xml"
            ' StreamWriter creates or overwrites the file; a serialisation error is swallowed and
            ' the writer is still closed, and a file left with unreadable XML is deleted and
            ' replaced by defaults in GetAppSettings.
            objStreamWriter = New StreamWriter(strXmlFilePath)

            Try
                Dim objXmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(CApplicationSettings))
                objXmlSerializer.Serialize(objStreamWriter, ApplicationSettings)
            Catch ex As Exception
            End Try

            objStreamWriter.Close()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the menu bar and the Standard toolbar. Most menu items are added to their parent's
    ''' SubItems and a Copy is also registered in DotNetBarManager.Items, the collection
    ''' EnableWorkspaceMenuItems looks items up in by name. Toolbar buttons reuse menu item names
    ''' such as btnNew and btnSave, so DotNetBarManager_ItemClick handles menu and toolbar clicks
    ''' with the same branches.
    ''' </summary>
    Private Sub SetUpToolBars()
        Dim objBarItem As BaseItem
        Dim objBar As Bar
        Dim btnFile As ButtonItem
        Dim btnView As ButtonItem
        Dim btnTools As ButtonItem
        Dim btnHelp As ButtonItem
        Dim labelItem As LabelItem

        Try
            DotNetBarManager.Style = eDotNetBarStyle.Office2003
            ' ImageIndex values below are positions in these lists; the same index is read from
            ' the small or large list depending on the bar's image size.
            DotNetBarManager.Images = imglstToolBars
            DotNetBarManager.ImagesLarge = imglstToolBarsLarge
            DotNetBarManager.ShowResetButton = False
            DotNetBarManager.AllowUserBarCustomize = False
            DotNetBarManager.AlwaysShowFullMenus = True

            DotNetBarManager.ShowShortcutKeysInToolTips = True

            'setup the menu bar
            objBar = New Bar("Menu Bar")
            ' The menu bar is added first and so becomes Bars(0); the Standard toolbar added later
            ' is Bars(1), the index ChangeToolbarButtonSize uses directly.
            objBar.MenuBar = True
            objBar.Stretch = True
            objBar.CanCustomize = False
            objBar.WrapItemsDock = True
            objBar.DisplayMoreItemsOnMenu = True
            DotNetBarManager.Bars.Add(objBar)
            objBar.DockSide = eDockSide.Top

            btnFile = New ButtonItem("btnFile", "&File")
            objBar.Items.Add(btnFile)

            objBarItem = New ButtonItem("btnNew", "&New")
            objBarItem.Category = "File"
            CType(objBarItem, ButtonItem).ImageIndex = 0
            btnFile.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnOpen", "&Open")
            objBarItem.Category = "File"
            CType(objBarItem, ButtonItem).ImageIndex = 1
            btnFile.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnClose", "&Close")
            objBarItem.Category = "File"
            objBarItem.Enabled = True
            btnFile.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnSave", "&Save")
            objBarItem.Category = "File"
            CType(objBarItem, ButtonItem).ImageIndex = 2
            ' Save items start disabled; EnableWorkspaceMenuItems enables them when a test tab is
            ' selected.
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            objBarItem.Shortcuts.Add(eShortcut.CtrlS)
            btnFile.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnSaveAs", "Save &As...")
            objBarItem.Category = "File"
            objBarItem.Enabled = False
            btnFile.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            Dim btnPageSetup As ButtonItem
            btnPageSetup = New ButtonItem("btnPageSetup", "Page and Printer Set&up")
            btnPageSetup.Category = "File"
            btnPageSetup.ImageIndex = 3
            btnPageSetup.Enabled = False
            btnPageSetup.BeginGroup = True
            btnFile.SubItems.Add(btnPageSetup)
            DotNetBarManager.Items.Add(btnPageSetup.Copy)

            ' The Document and Answer Sheet sub-items of Page Setup and Print are not registered
            ' in DotNetBarManager.Items, so they cannot be found there by name.
            objBarItem = New ButtonItem("btnSetupDocument", "&Document...")
            objBarItem.Shortcuts.Add(eShortcut.CtrlShiftD)
            btnPageSetup.SubItems.Add(objBarItem)

            objBarItem = New ButtonItem("btnSetupAnswerSheet", "&Answer Sheet...")
            objBarItem.Shortcuts.Add(eShortcut.CtrlShiftA)
            btnPageSetup.SubItems.Add(objBarItem)

            ' The btnPageSetup variable is reused here to hold the Print parent item, whose
            ' Document and Answer Sheet sub-items follow.
            btnPageSetup = New ButtonItem("btnPrint", "&Print")
            btnPageSetup.Category = "File"
            btnPageSetup.ImageIndex = 4
            btnPageSetup.Enabled = False
            btnFile.SubItems.Add(btnPageSetup)
            DotNetBarManager.Items.Add(btnPageSetup.Copy)

            objBarItem = New ButtonItem("btnPrintDocument", "&Document...")
            objBarItem.Shortcuts.Add(eShortcut.CtrlD)
            btnPageSetup.SubItems.Add(objBarItem)

            objBarItem = New ButtonItem("btnPrintAnswerSheet", "&Answer Sheet...")
            objBarItem.Shortcuts.Add(eShortcut.CtrlA)
            btnPageSetup.SubItems.Add(objBarItem)

            objBarItem = New ButtonItem("btnExit", "E&xit")
            objBarItem.BeginGroup = True
            objBarItem.Category = "File"
            btnFile.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            btnView = New ButtonItem("btnView", "&View")
            objBar.Items.Add(btnView)

            ' Design View, Document View and Answer Sheet View are parents of per-document
            ' commands; EnableWorkspaceMenuItems disables them with no test selected and otherwise
            ' leaves them to the test's EnableMenuItems.
            Dim btnViewDesignView As ButtonItem
            btnViewDesignView = New ButtonItem("btnDesignView", "D&esign View")
            btnViewDesignView.Category = "View"
            btnViewDesignView.Enabled = False
            btnView.SubItems.Add(btnViewDesignView)
            DotNetBarManager.Items.Add(btnViewDesignView.Copy)

            objBarItem = New ButtonItem("btnAddNewItem", "&Add New Item")
            CType(objBarItem, ButtonItem).ImageIndex = 7
            objBarItem.Enabled = True
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnFirstItem", "&First Item")
            CType(objBarItem, ButtonItem).ImageIndex = 9
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnPreviousItem", "Pre&vious Item")
            CType(objBarItem, ButtonItem).ImageIndex = 10
            objBarItem.Enabled = False
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnNextItem", "&Next Item")
            CType(objBarItem, ButtonItem).ImageIndex = 11
            objBarItem.Enabled = False
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnLastItem", "&Last Item")
            CType(objBarItem, ButtonItem).ImageIndex = 12
            objBarItem.Enabled = False
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnMoveItemUp", "Move Item &Up")
            CType(objBarItem, ButtonItem).ImageIndex = 13
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnMoveItemDown", "Move Item D&own")
            CType(objBarItem, ButtonItem).ImageIndex = 14
            objBarItem.Enabled = False
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnCutItems", "Cu&t Item(s)")
            CType(objBarItem, ButtonItem).ImageIndex = 15
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnCopyItems", "&Copy Item(s)")
            CType(objBarItem, ButtonItem).ImageIndex = 16
            objBarItem.Enabled = False
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnPasteItems", "&Paste Item(s)")
            CType(objBarItem, ButtonItem).ImageIndex = 17
            objBarItem.Enabled = False
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDeleteItem", "&Delete Selected Item(s)")
            CType(objBarItem, ButtonItem).ImageIndex = 8
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnRandomizeItems", "&Randomize Items")
            CType(objBarItem, ButtonItem).ImageIndex = 18
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnSpelling", "&Spelling")
            CType(objBarItem, ButtonItem).ImageIndex = 19
            objBarItem.Enabled = False
            objBarItem.Shortcuts.Add(eShortcut.F7)
            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnInsertSymbol", "&Insert Symbol")
            CType(objBarItem, ButtonItem).ImageIndex = 27
            objBarItem.Enabled = False

            btnViewDesignView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            Dim btnDocumentView As ButtonItem
            btnDocumentView = New ButtonItem("btnDocumentView", "&Document View")
            btnDocumentView.Category = "View"
            btnDocumentView.Enabled = False
            btnView.SubItems.Add(btnDocumentView)
            DotNetBarManager.Items.Add(btnDocumentView.Copy)

            objBarItem = New ButtonItem("btnDocViewKey", "View &Key")
            CType(objBarItem, ButtonItem).ImageIndex = 20
            objBarItem.Shortcuts.Add(eShortcut.F5)
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDocFirstPage", "&First Page")
            CType(objBarItem, ButtonItem).ImageIndex = 21
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDocPreviousPage", "Pre&vious Page")
            CType(objBarItem, ButtonItem).ImageIndex = 22
            objBarItem.Enabled = False
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDocNextPage", "&Next Page")
            CType(objBarItem, ButtonItem).ImageIndex = 23
            objBarItem.Enabled = False
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDocLastPage", "&Last Page")
            CType(objBarItem, ButtonItem).ImageIndex = 24
            objBarItem.Enabled = False
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDocZoomOut", "Zoom &Out")
            CType(objBarItem, ButtonItem).ImageIndex = 25
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnDocZoomIn", "Zoom &In")
            CType(objBarItem, ButtonItem).ImageIndex = 26
            objBarItem.Enabled = False
            btnDocumentView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            Dim btnAnswerSheetView As ButtonItem
            btnAnswerSheetView = New ButtonItem("btnAnswerSheetView", "&Answer Sheet View")
            btnAnswerSheetView.Category = "View"
            btnAnswerSheetView.Enabled = False
            btnView.SubItems.Add(btnAnswerSheetView)
            DotNetBarManager.Items.Add(btnAnswerSheetView.Copy)

            ' The answer sheet commands repeat the document view commands under btnAns names so
            ' MenuSelection and the test can tell the two views apart.
            objBarItem = New ButtonItem("btnAnsViewKey", "View &Key")
            CType(objBarItem, ButtonItem).ImageIndex = 20
            objBarItem.Shortcuts.Add(eShortcut.F5)
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnAnsFirstPage", "&First Page")
            CType(objBarItem, ButtonItem).ImageIndex = 21
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnAnsPreviousPage", "Pre&vious Page")
            CType(objBarItem, ButtonItem).ImageIndex = 22
            objBarItem.Enabled = False
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnAnsNextPage", "&Next Page")
            CType(objBarItem, ButtonItem).ImageIndex = 23
            objBarItem.Enabled = False
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnAnsLastPage", "&Last Page")
            CType(objBarItem, ButtonItem).ImageIndex = 24
            objBarItem.Enabled = False
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnAnsZoomOut", "Zoom &Out")
            CType(objBarItem, ButtonItem).ImageIndex = 25
            objBarItem.Enabled = False
            objBarItem.BeginGroup = True
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnAnsZoomIn", "Zoom &In")
            CType(objBarItem, ButtonItem).ImageIndex = 26
            objBarItem.Enabled = False
            btnAnswerSheetView.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            ' Kept in a field because SaveAppSettings and ChangeToolbarButtonSize read and flip
            ' its Checked state.
            m_btnToolbarButtonsLarge = New ButtonItem("btnToolbarButtonsLarge", "&Large Toolbar Buttons")
            m_btnToolbarButtonsLarge.Category = "View"
            m_btnToolbarButtonsLarge.BeginGroup = True
            btnView.SubItems.Add(m_btnToolbarButtonsLarge)
            DotNetBarManager.Items.Add(m_btnToolbarButtonsLarge.Copy)

            btnTools = New ButtonItem("btnTools", "&Tools")
            objBar.Items.Add(btnTools)

            objBarItem = New ButtonItem("btnSaveSettings", "&Save Test Settings")
            objBarItem.Category = "Tools"
            CType(objBarItem, ButtonItem).ImageIndex = 5
            objBarItem.Enabled = False
            btnTools.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnApplySettings", "&Apply Saved Test Settings")
            objBarItem.Category = "Tools"
            CType(objBarItem, ButtonItem).ImageIndex = 6
            objBarItem.Enabled = False
            btnTools.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnOptions", "&Options...")
            objBarItem.Category = "Tools"
            objBarItem.Enabled = True
            objBarItem.BeginGroup = True
            btnTools.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            btnHelp = New ButtonItem("btnHelp", "&Help")
            objBar.Items.Add(btnHelp)

            objBarItem = New ButtonItem("btnHelpContents", "&Contents...")
            objBarItem.Enabled = True
            objBarItem.Shortcuts.Add(eShortcut.F1)
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnHelpIndex", "&Index...")
            objBarItem.Enabled = True
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnHelpSearch", "&Search...")
            objBarItem.Enabled = True
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnStartPage", "Show Start &Page")
            objBarItem.BeginGroup = True
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnOnline", "Jalbebex Technologies &Online")
            objBarItem.BeginGroup = True
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            objBarItem = New ButtonItem("btnForums", "Jalbebex Technologies Community &Forums")
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            ' ApplicationName still holds its default here; the evaluation rename in LoadRoutines
            ' happens later and does not update this caption.
            objBarItem = New ButtonItem("btnAbout", "&About " & ApplicationName & "...")
            objBarItem.BeginGroup = True
            btnHelp.SubItems.Add(objBarItem)
            DotNetBarManager.Items.Add(objBarItem.Copy)

            'create the standard toolbar
            Dim objToolBar As Bar
            objToolBar = New Bar("Standard")

            ' DockLine 1 puts the Standard toolbar on the dock line after the menu bar's.
            objToolBar.DockLine = 1
            objToolBar.CanHide = False
            objToolBar.GrabHandleStyle = eGrabHandleStyle.None
            objToolBar.Stretch = True
            objToolBar.WrapItemsDock = True
            objToolBar.WrapItemsFloat = False
            objToolBar.CanDockBottom = False
            objToolBar.CanDockLeft = False
            objToolBar.CanDockRight = False
            objToolBar.CanUndock = False
            objToolBar.CanCustomize = False
            objToolBar.DisplayMoreItemsOnMenu = True
            objToolBar.TabStop = False

            DotNetBarManager.Bars.Add(objToolBar)
            objToolBar.DockSide = eDockSide.Top

            'change to small toolbar icons if screen resolution is lower than 800
            If Screen.PrimaryScreen.WorkingArea.Width <= 800 AndAlso Not File.Exists(ApplicationDataFolder & "\appsettings.xml") Then
                MStartUp.Workspace.ApplicationSettings.LargeToolbarIcons = False
            End If

            If ApplicationSettings.LargeToolbarIcons Then
                objToolBar.ImageSize = eBarImageSize.Large
            End If

            ' Toolbar buttons carry only an image and a tooltip; their names match the menu items
            ' so the same click branches run.
            objBarItem = New ButtonItem("btnNew")
            CType(objBarItem, ButtonItem).ImageIndex = 0
            CType(objBarItem, ButtonItem).Tooltip = "New"
            objToolBar.Items.Add(objBarItem)

            objBarItem = New ButtonItem("btnOpen")
            CType(objBarItem, ButtonItem).ImageIndex = 1
            CType(objBarItem, ButtonItem).Tooltip = "Open"
            objToolBar.Items.Add(objBarItem)

            objBarItem = New ButtonItem("btnSave")
            CType(objBarItem, ButtonItem).ImageIndex = 2
            CType(objBarItem, ButtonItem).Tooltip = "Save"
            objBarItem.Enabled = False
            objBarItem.Shortcuts.Add(eShortcut.CtrlS)
            objToolBar.Items.Add(objBarItem)

            ' An empty LabelItem with BeginGroup starts a new group before the settings buttons.
            labelItem = New LabelItem
            labelItem.BeginGroup = True
            objToolBar.Items.Add(labelItem)

            objBarItem = New ButtonItem("btnSaveSettings")
            CType(objBarItem, ButtonItem).ImageIndex = 5
            CType(objBarItem, ButtonItem).Tooltip = "Save Test Settings"
            objBarItem.Enabled = False
            objToolBar.Items.Add(objBarItem)

            objBarItem = New ButtonItem("btnApplySettings")
            CType(objBarItem, ButtonItem).ImageIndex = 6
            objBarItem.Enabled = False
            CType(objBarItem, ButtonItem).Tooltip = "Apply Saved Test Settings"
            objToolBar.Items.Add(objBarItem)

            ' Makes the top dock site lay out the bars just added.
            barTopDockSite.RecalcLayout()

            ' The check state mirrors the setting so SaveAppSettings writes the same value back
            ' unless the user toggles it.
            If ApplicationSettings.LargeToolbarIcons Then
                m_btnToolbarButtonsLarge.Checked = True
            Else
                m_btnToolbarButtonsLarge.Checked = False
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Single dispatcher for menu and toolbar items, keyed on the item's Name; names not listed
    ''' fall through and do nothing. Per-document commands go to MenuSelection, which forwards them
    ''' to the selected test.
    ''' </summary>
    Private Sub DotNetBarManager_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager.ItemClick
        Dim objButtonItem As BaseItem
        Dim objAboutDialog As FAbout

        Try
            objButtonItem = CType(sender, BaseItem)

            Select Case objButtonItem.Name

                Case "btnNew"
                    NewTest()
                Case "btnOpen"
                    OpenDialog()
                Case "btnSave"
                    SaveTest()
                Case "btnSaveAs"
                    SaveTestAs()
                Case "btnClose"
                    CloseTest()
                Case "btnSetupDocument", "btnSetupAnswerSheet", "btnPrintDocument", "btnPrintAnswerSheet", _
                     "btnDocViewKey", "btnDocFirstPage", "btnDocPreviousPage", _
                     "btnDocNextPage", "btnDocLastPage", "btnDocZoomOut", _
                     "btnDocZoomIn", "btnAnsViewKey", "btnAnsFirstPage", _
                     "btnAnsPreviousPage", "btnAnsNextPage", "btnAnsLastPage", _
                     "btnAnsZoomOut", "btnAnsZoomIn", "btnAddNewItem", "btnDeleteItem", _
                     "btnFirstItem", "btnPreviousItem", "btnNextItem", "btnLastItem", _
                     "btnMoveItemUp", "btnMoveItemDown", "btnCutItems", "btnCopyItems", "btnPasteItems", _
                     "btnRandomizeItems", "btnSpelling", "btnInsertSymbol"
                    MenuSelection(objButtonItem.Name)
                Case "btnExit"
                    Me.Close()
                Case "btnToolbarButtonsLarge"
                    ChangeToolbarButtonSize()
                Case "btnSaveSettings"
                    SaveTestSettings()
                Case "btnApplySettings"
                    ApplyTestSettings()
                Case "btnOptions"
                    OpenOptions()
                Case "btnHelpContents"
                    ' StartupPath plus HelpFile gives "<startup folder>\TalneRix.chm".
                    System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & HelpFile, HelpNavigator.TableOfContents)
                Case "btnHelpIndex"
                    System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & HelpFile, HelpNavigator.Index)
                Case "btnHelpSearch"
                    ' Find with an empty keyword opens the help file's search.
                    System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & HelpFile, HelpNavigator.Find, "")
                Case "btnStartPage"
                    ShowStartPage()
                Case "btnOnline"
                    OpenWebPage("http://www.testmaker.example")
                Case "btnForums"
                    OpenWebPage("http://www.testmaker.example/forums")
                Case "btnAbout"
                    ' The About dialog is shown modally with the workspace as its owner.
                    objAboutDialog = New FAbout
                    objAboutDialog.ShowDialog(Me)
            End Select

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Flips the large-icon state: Checked means the toolbar is currently large, so it switches
    ''' Bars(1) to default size and clears the check, and the reverse otherwise. The new value is
    ''' stored in ApplicationSettings and passed to every open test so their own toolbars match.
    ''' </summary>
    Private Sub ChangeToolbarButtonSize()
        Dim objDocument As TestDocument

        If m_btnToolbarButtonsLarge.Checked Then
            Me.DotNetBarManager.Bars(1).ImageSize = eBarImageSize.Default
            m_btnToolbarButtonsLarge.Checked = False
            ApplicationSettings.LargeToolbarIcons = False
        Else
            Me.DotNetBarManager.Bars(1).ImageSize = eBarImageSize.Large
            m_btnToolbarButtonsLarge.Checked = True
            ApplicationSettings.LargeToolbarIcons = True
        End If

        For Each objDocument In TestDocuments
            objDocument.ChangeToolbarButtonSize(m_btnToolbarButtonsLarge.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Sets workspace menu items for three cases: no tabs (all off), Start Page selected (only
    ''' Close on), or a test selected (file and settings commands on, then the test's
    ''' EnableMenuItems for the rest). When tabs exist but none is selected nothing changes.
    ''' </summary>
    Private Sub EnableWorkspaceMenuItems()

        Try
            If tabDocuments.TabPages.Count = 0 Then
                DotNetBarManager.Items.Item("btnClose").Enabled = False
                DotNetBarManager.Items.Item("btnSave").Enabled = False
                DotNetBarManager.Items.Item("btnSaveAs").Enabled = False
                DotNetBarManager.Items.Item("btnSaveSettings").Enabled = False
                DotNetBarManager.Items.Item("btnApplySettings").Enabled = False
                DotNetBarManager.Items.Item("btnPrint").Enabled = False
                DotNetBarManager.Items.Item("btnPageSetup").Enabled = False
                DotNetBarManager.Items.Item("btnDesignView").Enabled = False
                DotNetBarManager.Items.Item("btnDocumentView").Enabled = False
                DotNetBarManager.Items.Item("btnAnswerSheetView").Enabled = False
            ElseIf Not tabDocuments.SelectedTab Is Nothing Then
                If tabDocuments.SelectedTab.Title = "Start Page" Then
                    DotNetBarManager.Items.Item("btnClose").Enabled = True
                    DotNetBarManager.Items.Item("btnSave").Enabled = False
                    DotNetBarManager.Items.Item("btnSaveAs").Enabled = False
                    DotNetBarManager.Items.Item("btnSaveSettings").Enabled = False
                    DotNetBarManager.Items.Item("btnApplySettings").Enabled = False
                    DotNetBarManager.Items.Item("btnPrint").Enabled = False
                    DotNetBarManager.Items.Item("btnPageSetup").Enabled = False
                    DotNetBarManager.Items.Item("btnDesignView").Enabled = False
                    DotNetBarManager.Items.Item("btnDocumentView").Enabled = False
                    DotNetBarManager.Items.Item("btnAnswerSheetView").Enabled = False
                Else
                    DotNetBarManager.Items.Item("btnClose").Enabled = True
                    DotNetBarManager.Items.Item("btnSave").Enabled = True
                    DotNetBarManager.Items.Item("btnSaveAs").Enabled = True
                    DotNetBarManager.Items.Item("btnSaveSettings").Enabled = True
                    DotNetBarManager.Items.Item("btnApplySettings").Enabled = True
                    DotNetBarManager.Items.Item("btnPrint").Enabled = True
                    DotNetBarManager.Items.Item("btnPageSetup").Enabled = True
                    ' The tab title is the key into TestDocuments.
                    TestDocuments(tabDocuments.SelectedTab.Title).EnableMenuItems()
                End If
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards a per-document command name to the selected test's MainMenuSelection; with no tabs,
    ''' or with the Start Page selected, the click does nothing.
    ''' </summary>
    Private Sub MenuSelection(ByVal strButton As String)

        Try
            If tabDocuments.TabPages.Count > 0 Then
                If tabDocuments.SelectedTab.Title <> "Start Page" Then
                    TestDocuments(tabDocuments.SelectedTab.Title).MainMenuSelection(strButton)
                End If
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the options dialog modally; its result is not inspected here.
    ''' </summary>
    Private Sub OpenOptions()
        Dim objAppOptionsDialog As FOptions

        Try
            objAppOptionsDialog = New FOptions
            objAppOptionsDialog.ShowDialog()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fires before the selected tab changes: saves the property grid layout of the test being left
    ''' and enables the menus of the test being entered. Skipped while NewTest or OpenTest has
    ''' m_blnBlockOpeningEvents set, and for a Start Page on either side; AndAlso ensures oldPage is
    ''' checked for Nothing before its Title is read.
    ''' </summary>
    Private Sub tabDocuments_SelectionChanging(ByVal sender As Crownwood.DotNetMagic.Controls.TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles tabDocuments.SelectionChanging

        Try
            If Not m_blnBlockOpeningEvents AndAlso tabDocuments.TabPages.Count > 0 AndAlso Not oldPage Is Nothing AndAlso oldPage.Title <> "Start Page" Then
                TestDocuments(oldPage.Title).PropertyGridSaveLayout()

                If Not newPage Is Nothing AndAlso newPage.Title <> "Start Page" Then
                    TestDocuments(newPage.Title).EnableMenuItems()
                End If
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' After the change the workspace-level items are recomputed, which also calls the entered
    ''' test's EnableMenuItems a second time when the changing handler already ran.
    ''' </summary>
    Private Sub tabDocuments_SelectionChanged(ByVal sender As Crownwood.DotNetMagic.Controls.TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles tabDocuments.SelectionChanged
        EnableWorkspaceMenuItems()
    End Sub

    ''' <summary>
    ''' The tab strip's close button closes whichever tab is selected, through the same path as File
    ''' &gt; Close.
    ''' </summary>
    Private Sub tabDocuments_ClosePressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabDocuments.ClosePressed
        CloseTest()
    End Sub

    ''' <summary>
    ''' Selects the existing tab titled "Start Page" if there is one, otherwise creates it with a
    ''' docked UStartUp control and selects it as the last tab.
    ''' </summary>
    Private Sub ShowStartPage()
        Dim objTabPage As TabPage
        Dim objStartUp As UStartUp
        Dim blnExists As Boolean

        Try
            blnExists = False

            For Each objTabPage In tabDocuments.TabPages
                If objTabPage.Title = "Start Page" Then
                    blnExists = True
                    ' Already selected, so the loop ends; blnExists then stops a second Start Page
                    ' being added.
                    If tabDocuments.SelectedTab.Title = "Start Page" Then
                        Exit For
                    Else
                        tabDocuments.SelectedTab = objTabPage
                        Exit Sub
                    End If
                End If
            Next

            If Not blnExists Then
                objTabPage = New TabPage

                objStartUp = New UStartUp
                objStartUp.Dock = DockStyle.Fill

                With objTabPage
                    .Name = "StartPage"
                    .Title = "Start Page"
                    .Controls.Add(objStartUp)
                    .Visible = True
                    .TabStop = False
                End With

                tabDocuments.TabPages.Add(objTabPage)

                ' The new page is last, so selecting index Count - 1 selects it; the tab control
                ' is made visible in case it was hidden.
                With MStartUp.Workspace.tabDocuments
                    If Not .Visible Then .Visible = True
                    .TabPages(.TabPages.Count - 1).Selected = True
                    .Refresh()
                End With
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub FireShowWizard(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Creates an untitled test keyed "Test n", adds it to TestDocuments and gives it its own
    ''' selected tab.
    ''' </summary>
    Public Sub NewTest()
        Dim strNewKey As String
        Dim objTabPage As TabPage
        Dim objTestDocument As TestDocument

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Static intCounter As Integer

            ' intCounter is Static, so it keeps its value between calls and numbers are not reused
            ' in a session: the first call gives "Test 1", the next "Test 2", even if "Test 1" has
            ' been closed.
            intCounter += 1

            strNewKey = "Test " & intCounter
            ' Blocks tabDocuments_SelectionChanging while the new tab is added and selected; reset
            ' after the document's pages are shown.
            m_blnBlockOpeningEvents = True

            objTestDocument = New TestDocument
            ' Added to the collection before its tab exists, so any lookup by the new tab's title
            ' finds it.
            TestDocuments.Add(objTestDocument, strNewKey)

            objTabPage = New TabPage
            objTabPage.DockPadding.Top = 10
            objTabPage.Name = strNewKey
            objTabPage.Title = strNewKey

            objTestDocument.Dock = DockStyle.Fill
            objTabPage.Controls.Add(objTestDocument)
            objTabPage.Visible = True
            objTabPage.TabStop = False

            tabDocuments.TabPages.Add(objTabPage)

            With MStartUp.Workspace.tabDocuments
                If Not .Visible Then .Visible = True
                .TabPages(.TabPages.Count - 1).Selected = True
                .Refresh()
            End With

            objTestDocument.pgPrintView.Show()
            objTestDocument.pgAnswerSheet.Show()

            m_blnBlockOpeningEvents = False

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closes the selected tab. For a test, the document's CloseTest decides; only on True is the
    ''' test cleaned up, its tab removed and its entry removed from TestDocuments. The Start Page
    ''' tab is removed without asking.
    ''' </summary>
    Private Sub CloseTest()
        Dim objDocument As TestDocument
        Dim strKey As String

        Try
            If tabDocuments.TabPages.Count > 0 Then
                If tabDocuments.SelectedTab.Title <> "Start Page" Then
                    strKey = tabDocuments.SelectedTab.Title
                    objDocument = TestDocuments(strKey)

                    If objDocument.CloseTest Then
                        objDocument.Cleanup()
                        objDocument = Nothing
                        tabDocuments.TabPages.Remove(tabDocuments.SelectedTab)
                        ' strKey was read before the tab was removed, so the entry is still found
                        ' by the old title.
                        TestDocuments.Remove(strKey)
                    End If
                Else
                    tabDocuments.TabPages.Remove(tabDocuments.SelectedTab)
                End If
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the selected test; on success the file name becomes both the document's Key and the
    ''' tab title, e.g. saving "Test 3" as "...\Quiz.tst" renames both to "Quiz.tst", the same key
    ''' OpenTest would give that file.
    ''' </summary>
    Private Sub SaveTest()
        Dim strFileName As String
        Dim blnSaved As Boolean

        Try
            ' EnableWorkspaceMenuItems enables Save only when a test tab is selected, so this
            ' title names a test in TestDocuments.
            Dim strKey As String = tabDocuments.TabPages(tabDocuments.SelectedIndex).Title
            blnSaved = TestDocuments(strKey).Save()

            If blnSaved Then
                strFileName = Path.GetFileName(TestDocuments(strKey).TestFilePath)
                TestDocuments(strKey).Key = strFileName
                tabDocuments.TabPages(tabDocuments.SelectedIndex).Title = strFileName
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as SaveTest but through the document's SaveAs, with the same rename of key and tab
    ''' title on success.
    ''' </summary>
    Private Sub SaveTestAs()
        Dim strFileName As String
        Dim blnSaved As Boolean

        Try
            Dim strKey As String = tabDocuments.TabPages(tabDocuments.SelectedIndex).Title
            blnSaved = TestDocuments(strKey).SaveAs()

            If blnSaved Then
                strFileName = Path.GetFileName(TestDocuments(strKey).TestFilePath)
                TestDocuments(strKey).Key = strFileName
                tabDocuments.TabPages(tabDocuments.SelectedIndex).Title = strFileName
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a .tst file and opens it through OpenTest; cancelling, or a FileName of
    ''' Nothing, returns without opening anything.
    ''' </summary>
    Private Sub OpenDialog()
        Dim objOpenFileDialog As OpenFileDialog
        Dim strFileName As String

        Try
            objOpenFileDialog = New OpenFileDialog
            objOpenFileDialog.Filter = "Test (*.tst)|*.tst"

            If objOpenFileDialog.ShowDialog = DialogResult.OK Then
                If Not objOpenFileDialog.FileName Is Nothing Then
                    strFileName = objOpenFileDialog.FileName
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' The dialog is released before opening, so the Finally check below finds Nothing on
            ' this path.
            objOpenFileDialog.Dispose()
            objOpenFileDialog = Nothing

            PauseForEvents(100)

            OpenTest(strFileName)

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            If Not objOpenFileDialog Is Nothing Then objOpenFileDialog.Dispose()
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens a test file into a new tab keyed by its file name; it refuses when the same path or
    ''' the same file name is already open, and adds nothing when the document's Open returns False.
    ''' </summary>
    Private Sub OpenTest(ByVal strFilePath As String)
        Dim blnSuccess As Boolean
        Dim strKey As String
        Dim objTabPage As TabPage
        Dim objTestDocument As TestDocument

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The key is only the file name, so a second test with the same file name from another
            ' folder is refused below instead of sharing the same key.
            strKey = Path.GetFileName(strFilePath)

            For Each objTestDocument In TestDocuments
                ' The full-path match is checked first so reopening the same file gets its own
                ' message before the name-only check.
                If objTestDocument.TestFilePath = strFilePath Then
                    MessageBox.Show("Test is already open.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If objTestDocument.Key = strKey Then
                    MessageBox.Show("A test with the same file name is already open.", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next

            objTestDocument = New TestDocument
            blnSuccess = objTestDocument.Open(strFilePath)

            ' Nothing has been added yet, so failing here needs no cleanup; the Finally still
            ' resets the cursor.
            If Not blnSuccess Then
                Exit Sub
            End If

            ' Added before the tab, as in NewTest, with m_blnBlockOpeningEvents set next so the
            ' selection handler leaves the new test alone.
            TestDocuments.Add(objTestDocument, strKey)

            m_blnBlockOpeningEvents = True

            objTabPage = New TabPage
            objTabPage.DockPadding.Top = 10
            objTabPage.Name = strKey
            objTabPage.Title = strKey

            objTestDocument.Dock = DockStyle.Fill
            objTabPage.Controls.Add(objTestDocument)
            objTabPage.Visible = True
            objTabPage.TabStop = False

            tabDocuments.TabPages.Add(objTabPage)

            With MStartUp.Workspace.tabDocuments
                If Not .Visible Then .Visible = True
                .TabPages(.TabPages.Count - 1).Selected = True
                .Refresh()
            End With

            objTestDocument.pgPrintView.Show()
            objTestDocument.pgAnswerSheet.Show()
            ' The path stored here is what the duplicate check above and SaveTest's rename read
            ' for this test.
            objTestDocument.TestFilePath = strFilePath

            m_blnBlockOpeningEvents = False

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes Save Test Settings to the test found by the selected tab's title.
    ''' </summary>
    Private Sub SaveTestSettings()
        Dim strKey As String

        Try
            strKey = tabDocuments.TabPages.Item(tabDocuments.SelectedIndex).Title
            TestDocuments(strKey).SaveTestSettings()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads saved settings into the test found by the selected tab's title, under a wait cursor
    ''' that the Finally resets.
    ''' </summary>
    Private Sub ApplyTestSettings()
        Dim strKey As String

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            strKey = tabDocuments.TabPages.Item(tabDocuments.SelectedIndex).Title
            TestDocuments(strKey).LoadTestSettings()

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
