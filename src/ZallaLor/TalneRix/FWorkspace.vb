Option Explicit On 
Option Strict Off

Imports MGlobal.MyGlobalVariables
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports Crownwood.DotNetMagic.Common
Imports Crownwood.DotNetMagic.Controls
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace ZallaLor.TalneRix
Public Class FWorkspace

    Friend ApplicationSettings As ApplicationSettings
    ''' <summary>
    ''' Holds the open tests keyed by their tab title. Every tab except "Start Page" must have a
    ''' title equal to a key here, because all menu and tab handlers look the document up by
    ''' SelectedTab.Title.
    ''' </summary>
    Friend TestDocuments As New TestDocumentCollection
    Private WithEvents SaveDocumentTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Guards against stacked prompts: the reminder dialog is modal and pumps messages, so the
    ''' timer can tick again on the UI thread while it is open.
    ''' </summary>
    Private m_saveReminderActive As Boolean
    ''' <summary>
    ''' Starts with a backslash because it is appended directly to Application.StartupPath, which
    ''' has no trailing separator.
    ''' </summary>
    Friend HelpFile As String = "\TalneRix.chm"
    Friend ClipboardItems As New CDataItemCollection
    Friend Graphics As System.Drawing.Graphics

    ' flag used to temporarily block the tab selection events while a document
    ' is being created or opened
    Private m_blockOpeningEvents As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The order matters. Settings are read first because the window bounds, fonts, Start Page flag
    ''' and backup interval all come from them. The splash is placed over the form only after the
    ''' saved bounds are applied.
    ''' </summary>
    Private Sub FWorkspace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' the application settings need to be acquired before showing the form
        GetAppSettings()

        ' application settings need to be acquired before formatting the form
        ApplyAppWindowSettings()

        ' show the splash screen while we run other sequential tasks
        ' this is obviously only for appearance as we're running those functions on the 
        ' main thread, but at least the user isn't staring at a white screen for a few seconds
        Dim splashForm As New Splash
        splashForm.SetupSplash(Me.Left, Me.Top, Me.Width, Me.Height, Me.WindowState)
        splashForm.Show()
        ' Everything below runs on the UI thread without pumping messages, so the splash is
        ' painted now or not at all.
        splashForm.Refresh()

        SetupMyDocFolders()

        ' This runs after GetAppSettings, because an empty or missing font name is only known once
        ' the settings are read.
        CheckDefaultFonts()

        ' this section executes only on loading into memory
        If MGlobal.MyGlobalVariables.Eval Then

            ' change the form's title to reflect trial status
            Me.Text = My.Application.Info.ProductName & " " & My.Resources.stringEvaluationInParenthesis

        End If

        ' disply the todays date on this form
        ToolStripStatusLabelDate.Text = Today.ToLongDateString

        ' add the product name to the About menu item
        With ToolStripMenuItemHelpAbout
            ' Appends to the designer text. Load runs once per form, so the name is added once.
            .Text = .Text & " " & My.Resources.stringTalneRix & "..."
        End With

        ' attempt to show the Start Page
        If ApplicationSettings.StartPage = True Then
            ' ArithmeticException is ignored silently. Any other failure is reported, and loading
            ' continues without a Start Page.
            Try
                Me.ShowStartPage()
            Catch ex As ArithmeticException

            Catch exc As Exception
                ExceptionHandler.HandleException(exc)
            End Try
        End If

        ' Get the global object for drawing
        Graphics = Me.CreateGraphics()

        ' attempt to set the interval for the save document reminder feature
        '   if the application setting is set to off, the savetimer will be disabled 
        SetSaveReminderInterval(ApplicationSettings.BackupInterval)

        ' if the mode variable HAS been set then a file has been selected to open
        ' with this program - open the file
        If MGlobal.MyGlobalVariables.OpenWithFilePath <> "" AndAlso File.Exists(MGlobal.MyGlobalVariables.OpenWithFilePath) Then
            ' Only the file's existence is checked here. OpenTest rejects a path that is already
            ' open.
            OpenTest(MGlobal.MyGlobalVariables.OpenWithFilePath)
        End If

        Me.Update()
        ' The splash stays up for 1.6 s after all the work is done.
        Utilities.Pause(1600)
        splashForm.Close()
        splashForm.Dispose()

    End Sub

    ''' <summary>
    ''' Each step fails independently and silently. A missing documents folder makes the later steps
    ''' fail without stopping the load.
    ''' </summary>
    Private Sub SetupMyDocFolders()
        ' create the documents folder and its Tests folder
        ' and copy the sample tests from the application's Tests folder

        Dim mJalbebexFolderPath As String = String.Empty
        Dim mSourceFilesFolderPath As String = String.Empty
        Dim mMySourceFilesFolderPath As String = String.Empty
        mJalbebexFolderPath = Utilities.AcquireZallaLornologiesDocumentsPath()

        If Not Directory.Exists(mJalbebexFolderPath) Then
            Try
                Directory.CreateDirectory(mJalbebexFolderPath)
            Catch ex As Exception
                ' error couldn't create the documents folder
            End Try
        End If

        mMySourceFilesFolderPath = Utilities.AcquireZallaLornologiesDocumentsPath() & "\Tests"

        If Not Directory.Exists(mMySourceFilesFolderPath) Then
            Try
                Directory.CreateDirectory(mMySourceFilesFolderPath)
            Catch ex As Exception
                ' error couldn't create the Tests folder
            End Try
        End If

        ' SOURCE: Tests folder in the application folder
        mSourceFilesFolderPath = Application.StartupPath & "\Tests"

        If Directory.Exists(mSourceFilesFolderPath) Then
            ' DESTINATION: Tests folder in the documents folder
            Try
                CopyFiles(mSourceFilesFolderPath, mMySourceFilesFolderPath)
                ' Set only when CopyFiles finishes without an exception. It is also set when every
                ' sample already existed and nothing was copied.
                ApplicationSettings.SourceFilesCopied = True
            Catch ex As Exception
                ' error couldn't copy the sample tests
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Copies only the top-level files of sourceDir and never overwrites a file already in destDir.
    ''' The first failing copy throws and skips the remaining files.
    ''' </summary>
    Private Sub CopyFiles(ByVal sourceDir As String, _
                          ByVal destDir As String)
        ' The trailing backslash lets the file name be appended directly to form a path.
        If sourceDir.EndsWith("\") = False Then sourceDir &= "\"
        If destDir.EndsWith("\") = False Then destDir &= "\"

        ' get an array of file paths from source folder
        Dim files As String() = Directory.GetFiles(sourceDir)
        Dim strFileName As String
        Dim nFile As Integer
        ' GetUpperBound(0) is -1 for an empty folder, so the loop body does not run.
        For nFile = 0 To files.GetUpperBound(0)
            strFileName = System.IO.Path.GetFileName(files(nFile))
            ' dbl check that the file doesn't already exist in the destination folder
            If Not (System.IO.File.Exists(destDir & strFileName)) Then
                File.Copy(files(nFile), destDir & strFileName)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Has three outcomes. If the file is missing, defaults are used. If it cannot be read or
    ''' deserialized, the file is deleted and defaults are used. Otherwise the stored settings
    ''' replace ApplicationSettings. It must run before anything that reads ApplicationSettings.
    ''' </summary>
    Public Sub GetAppSettings()

        Dim strPath As String = String.Empty

        ' set the application settings path
        strPath = Utilities.AcquireApplicationDataPath() & "\appsettings.xml"

        ' check to see if the file exists
        If File.Exists(strPath) Then

            Try

                ' create a new XML text reader
                Dim xmlr As New XmlTextReader(strPath)
                ' With DTDs prohibited, a settings file that contains one fails to deserialize and
                ' is handled like a corrupt file: it is deleted and defaults are used.
                xmlr.DtdProcessing = DtdProcessing.Prohibit

                ' create a new XML serializer
                Dim xms As New XmlSerializer(GetType(ApplicationSettings))

                ' read the file into the application settings

                Try

                    ApplicationSettings = DirectCast(xms.Deserialize(xmlr), ApplicationSettings)

                    ' close the file
                    xmlr.Close()

                Catch

                    ' the settings file is corrupt
                    ' close the reader
                    xmlr.Close()

                    ' delete the file
                    File.Delete(strPath)

                    ' set the application settings 
                    ' to a set of default values
                    ApplicationSettings = New ApplicationSettings

                End Try

            Catch ex As Exception

                ' error deserializing the file
                ' delete the (corrupt) file
                File.Delete(strPath)

                ' set the application settings to a set of default values
                ApplicationSettings = New ApplicationSettings

            End Try

        Else

            ' set the application settings 
            ' to a set of default values
            ApplicationSettings = New ApplicationSettings

        End If

    End Sub

    ''' <summary>
    ''' Both fonts fall back to the same full-style sans-serif font when the saved name is missing,
    ''' empty or not full style.
    ''' </summary>
    Private Sub CheckDefaultFonts()
        ' if the application's default fonts have not yet been saved, then they
        ' will be an empty string "" if the fonts have not been set or do not exist on the
        ' client system - reset the interface and worksheet fonts to appropriate values

        If Not Utilities.FontNameExists(ApplicationSettings.DefaultInterfaceFont) Then
            ' default interface font not found, reset to an appropriate font
            ApplicationSettings.DefaultInterfaceFont = Utilities.GetFullStyleSansSerifFont()
        Else
            If Not Utilities.IsFontFullStyle(ApplicationSettings.DefaultInterfaceFont) Then
                ' default interface font is not full style, reset to an appropriate font
                ApplicationSettings.DefaultInterfaceFont = Utilities.GetFullStyleSansSerifFont()
            End If
        End If

        If Not Utilities.FontNameExists(ApplicationSettings.DefaultWorksheetFont) Then
            ' default worksheet font not found, reset to an appropriate font
            ApplicationSettings.DefaultWorksheetFont = Utilities.GetFullStyleSansSerifFont()
        Else
            If Not Utilities.IsFontFullStyle(ApplicationSettings.DefaultWorksheetFont) Then
                ' default worksheet font is not full style, reset to an appropriate font
                ApplicationSettings.DefaultWorksheetFont = Utilities.GetFullStyleSansSerifFont()
            End If

        End If

    End Sub

    ''' <summary>
    ''' The bounds are applied before WindowState, so a window opened maximized returns to the saved
    ''' bounds when restored. A window saved as minimized opens maximized, so the application never
    ''' starts minimized.
    ''' </summary>
    Private Sub ApplyAppWindowSettings()

        ' set the form height, width, left and top coordinates
        Me.Height = ApplicationSettings.AppWindow.Height
        Me.Width = ApplicationSettings.AppWindow.Width
        Me.Left = ApplicationSettings.AppWindow.Left
        Me.Top = ApplicationSettings.AppWindow.Top

        ' sets the window state of the form
        If ApplicationSettings.AppWindow.WindowState = FormWindowState.Maximized Then
            ' maximized view
            Me.WindowState = FormWindowState.Maximized
        ElseIf ApplicationSettings.AppWindow.WindowState = FormWindowState.Minimized Then
            ' minimized when closed, open in maximized view
            Me.WindowState = FormWindowState.Maximized
        Else
            ' normal view
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    ''' <summary>
    ''' Values 1 to 3 map to 5, 10 and 15 minutes, for example 5 × 60 × 1000 = 300000 ms. The value
    ''' 0 turns the reminder off, and only 0 to 3 are mapped.
    ''' </summary>
    Public Sub SetSaveReminderInterval(ByVal interval As Integer)
        ' sets the time interval for active document save reminder

        ' enable the Timer
        SaveDocumentTimer.Enabled = True

        Select Case interval
            Case 0
                ' turn timer OFF
                SaveDocumentTimer.Enabled = False

            Case 1
                ' set the timer interval to 5 minutes
                SaveDocumentTimer.Interval = 300000

            Case 2
                ' set the timer interval to 10 minutes
                SaveDocumentTimer.Interval = 600000

            Case 3
                ' set the timer interval to 15 minutes
                SaveDocumentTimer.Interval = 900000

        End Select

    End Sub

    ''' <summary>
    ''' Prompts only while a test tab is active. Ticks that arrive while a prompt is already showing
    ''' are ignored.
    ''' </summary>
    Private Sub SaveDocumentTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles SaveDocumentTimer.Tick
        ' this method will be executed at the set timer interval
        ' and will prompt to save the active document

        If tabDocuments.TabPages.Count > 0 AndAlso tabDocuments.SelectedTab.Title <> "Start Page" Then

            Dim strDocumentName As String = String.Empty

            If Not m_saveReminderActive Then

                ' flag that a reminder to save is active
                m_saveReminderActive = True

                Dim res As DialogResult
                res = Utilities.ShowInfoMessageYesNo("Do you want to save the active document?" & ControlChars.CrLf & ControlChars.CrLf & _
                                           "(TIP: The reminder interval can be changed or turned off in the application Options located under the Tools menu.)")

                If res = Windows.Forms.DialogResult.Yes Then

                    ' yes to save file
                    Me.SaveTest()
                    ' The wait cursor is shown for 1.2 s after SaveTest returns, whether or not
                    ' anything was saved.
                    Cursor.Current = Cursors.WaitCursor
                    Utilities.Pause(1200)
                    Cursor.Current = Cursors.Default

                End If

                ' reset flag that a reminder to save is active
                m_saveReminderActive = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Asks each test in collection order to close. The first refusal cancels the shutdown: tabs
    ''' already removed stay removed and the settings are not saved.
    ''' </summary>
    Private Sub FWorkspace_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        Cursor.Current = Cursors.WaitCursor

        Dim i As Integer = 0, j As Integer = 0
        Dim strKey As String = String.Empty
        Dim strTestKey As String = String.Empty

        ' TestDocuments is not changed inside this loop, so the indexes stay valid. Only tabs are
        ' removed here.
        For i = 0 To TestDocuments.Count - 1
            ' before closing the application, ask each test to close
            ' and remove its tab one by one
            If TestDocuments.Item(i).CloseTest = True Then

                ' get the key value for this document to close
                strKey = TestDocuments.Item(i).Key

                ' loop through the currently loaded tabs
                For j = tabDocuments.TabPages.Count - 1 To 0 Step -1
                    ' get the tabpage title
                    strTestKey = tabDocuments.TabPages.Item(j).Title

                    ' match the tab's title to the test's key
                    If strTestKey = strKey Then
                        ' yes, remove the tab
                        tabDocuments.TabPages.RemoveAt(j)
                        Exit For
                    End If
                Next

            Else

                e.Cancel = True
                Exit Sub

            End If
        Next

        ' reset the height, width, top, left, maximized, normal for appsettings.xml file
        ' setting the maximized status to true seems to create problems with retrieving the settings

        If WindowState = FormWindowState.Normal Then
            ApplicationSettings.AppWindow.Height = Me.Height
            ApplicationSettings.AppWindow.Width = Me.Width
            ApplicationSettings.AppWindow.Left = Me.Left
            ApplicationSettings.AppWindow.Top = Me.Top
        End If

        ' save the application settings to the application settings file
        SaveAppSettings()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The writer is opened with append False, so the file is truncated before serializing. A
    ''' serialization error is swallowed and leaves an incomplete file, which the next
    ''' GetAppSettings deletes and replaces with defaults.
    ''' </summary>
    Private Sub SaveAppSettings()

        ' The state is written even when the bounds above were not updated.
        ApplicationSettings.AppWindow.WindowState = WindowState

        Dim strFilePath As String = Utilities.AcquireApplicationDataPath() & "\appsettings.xml"
        ' This is created outside the Try, so a failure to open the file propagates to
        ' FWorkspace_Closing.
        Dim sw As New StreamWriter(strFilePath, False)

        Try
            Dim xms As New XmlSerializer(GetType(ApplicationSettings))
            xms.Serialize(sw, ApplicationSettings)

        Catch ex As Exception

        Finally
            If Not sw Is Nothing Then
                sw.Close()
                sw.Dispose()
            End If

        End Try

    End Sub

#Region " File Events "

    Private Sub ToolStripMenuItemFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileNew.Click, _
                                                                                                                ToolStripButtonNew.Click
        NewTest()
    End Sub

    Private Sub ToolStripMenuItemFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileOpen.Click, _
                                                                                                                  ToolStripButtonOpen.Click
        OpenDialog()
    End Sub

    Private Sub ToolStripMenuItemFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileClose.Click
        CloseTest()
    End Sub

    Private Sub ToolStripMenuItemFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileSave.Click, _
                                                                                                              ToolStripButtonSave.Click
        SaveTest()
    End Sub

    Private Sub ToolStripMenuItemFileSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileSaveAs.Click
        SaveTestAs()
    End Sub

    Private Sub ToolStripMenuItemFilePageSetupDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFilePageSetupDocument.Click
        MenuSelection("SetupDocument")
    End Sub

    Private Sub ToolStripMenuItemFilePageSetupAnswerSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFilePageSetupAnswerSheet.Click
        MenuSelection("SetupAnswerSheet")
    End Sub

    Private Sub ToolStripMenuItemFilePrintDocument_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFilePrintDocument.Click
        MenuSelection("PrintDocument")
    End Sub

    Private Sub ToolStripMenuItemFilePrintAnswerSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFilePrintAnswerSheet.Click
        MenuSelection("PrintAnswerSheet")
    End Sub

    Private Sub ToolStripMenuItemFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFileExit.Click
        Me.Close()
    End Sub

#End Region

#Region " View Events "
    Private Sub ToolStripMenuItemViewDesignAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignAddNewItem.Click
        MenuSelection("DesignViewAddNewItem")
    End Sub

    Private Sub ToolStripMenuItemViewDesignFirstItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignFirstItem.Click
        MenuSelection("DesignViewFirstItem")
    End Sub

    Private Sub ToolStripMenuItemViewDesignPreviousItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignPreviousItem.Click
        MenuSelection("DesignViewPreviousItem")
    End Sub

    Private Sub ToolStripMenuItemViewDesignNextItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignNextItem.Click
        MenuSelection("DesignViewNextItem")
    End Sub

    Private Sub ToolStripMenuItemViewDesignLastItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignLastItem.Click
        MenuSelection("DesignViewLastItem")
    End Sub

    Private Sub ToolStripMenuItemViewDesignMoveItemUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignMoveItemUp.Click
        MenuSelection("DesignViewMoveItemUp")
    End Sub

    Private Sub ToolStripMenuItemViewDesignMoveItemDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignMoveItemDown.Click
        MenuSelection("DesignViewMoveItemDown")
    End Sub

    Private Sub ToolStripMenuItemViewDesignCutItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignCutItems.Click
        MenuSelection("DesignViewCutItems")
    End Sub

    Private Sub ToolStripMenuItemViewDesignCopyItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignCopyItems.Click
        MenuSelection("DesignViewCopyItems")
    End Sub

    Private Sub ToolStripMenuItemViewDesignPasteItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignPasteItems.Click
        MenuSelection("DesignViewPasteItems")
    End Sub

    Private Sub ToolStripMenuItemViewDesignDeleteSelectedItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignDeleteSelectedItems.Click
        MenuSelection("DesignViewDeleteItems")
    End Sub

    Private Sub ToolStripMenuItemViewDesignRandomizeItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignRandomizeItems.Click
        MenuSelection("DesignViewRandomizeItems")
    End Sub

    Private Sub ToolStripMenuItemViewDesignSpellChecker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignSpellChecker.Click
        MenuSelection("DesignViewSpellChecker")
    End Sub

    Private Sub ToolStripMenuItemViewDesignInsertSymbol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDesignInsertSymbol.Click
        MenuSelection("DesignViewInsertSymbol")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentViewKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentViewKey.Click
        MenuSelection("DocumentViewKey")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentFirstPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentFirstPage.Click
        MenuSelection("DocumentViewFirstPage")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentPreviousPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentPreviousPage.Click
        MenuSelection("DocumentViewPreviousPage")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentNextPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentNextPage.Click
        MenuSelection("DocumentViewNextPage")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentLastPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentLastPage.Click
        MenuSelection("DocumentViewLastPage")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentZoomOut.Click
        MenuSelection("DocumentViewZoomOut")
    End Sub

    Private Sub ToolStripMenuItemViewDocumentZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewDocumentZoomIn.Click
        MenuSelection("DocumentViewZoomIn")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetViewKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetViewKey.Click
        MenuSelection("AnswerSheetViewKey")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetFirstPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetFirstPage.Click
        MenuSelection("AnswerSheetViewFirstPage")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetPreviousPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetPreviousPage.Click
        MenuSelection("AnswerSheetViewPreviousPage")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetNextPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetNextPage.Click
        MenuSelection("AnswerSheetViewNextPage")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetLastPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetLastPage.Click
        MenuSelection("AnswerSheetViewLastPage")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetZoomOut.Click
        MenuSelection("AnswerSheetViewZoomOut")
    End Sub

    Private Sub ToolStripMenuItemViewAnswerSheetZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewAnswerSheetZoomIn.Click
        MenuSelection("AnswerSheetViewZoomIn")
    End Sub

    Private Sub ToolStripMenuItemViewShowStartPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemViewShowStartPage.Click
        ShowStartPage()
    End Sub

#End Region

#Region " Tools Events "

    Private Sub ToolStripMenuItemToolsSaveTestSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemToolsSaveTestSettings.Click, _
                                                                                                                          ToolStripButtonSaveTestSettings.Click
        ' saves the settings of the current test
        SaveTestSettings()
    End Sub

    Private Sub ToolStripMenuItemToolsApplySavedTestSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemToolsApplySavedTestSettings.Click, _
                                                                                                                              ToolStripButtonApplySavedTestSettings.Click
        ' applies the saved test settings to the current document
        ApplyTestSettings()
    End Sub

    ''' <summary>
    ''' Handles clicks on the date label in the status strip, not a menu item.
    ''' </summary>
    Private Sub ToolStripMenuItemToolsCalendar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabelDate.Click
        OpenCalendar()
    End Sub

    Private Sub ToolStripMenuItemToolsOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemToolsOptions.Click
        OpenOptions()
    End Sub

#End Region

#Region " Help Events "

    Private Sub ToolStripMenuItemHelpContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHelpContents.Click
        Help.ShowHelp(Me, Application.StartupPath & HelpFile, HelpNavigator.TableOfContents)
    End Sub

    Private Sub ToolStripMenuItemHelpIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Help.ShowHelp(Me, Application.StartupPath & HelpFile, HelpNavigator.Index)
    End Sub

    Private Sub ToolStripMenuItemHelpSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHelpSearch.Click
        Help.ShowHelp(Me, Application.StartupPath & HelpFile, HelpNavigator.Find, "")
    End Sub

    Private Sub ToolStripMenuItemHelpWebsite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHelpWebsite.Click
        Try
            Dim webAddress As String = "http://www.vendor.example"
            Process.Start(webAddress)
        Catch ex As Exception
            NoBrowserAccess()
        End Try
    End Sub

    Private Sub ToolStripMenuItemHelpForums_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHelpForums.Click
        Try
            Dim webAddress As String = "http://www.vendor.example/helpdesk"
            Process.Start(webAddress)
        Catch ex As Exception
            NoBrowserAccess()
        End Try
    End Sub

    Private Sub NoBrowserAccess()
        MessageBox.Show("Internet browser could not be opened.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripMenuItemHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemHelpAbout.Click
        OpenAboutDialog()
    End Sub

#End Region

#Region " Workspace and Menu Controller "

    ''' <summary>
    ''' Has three states: no tabs, Start Page selected, or a test selected. Close stays enabled
    ''' whenever any tab is open, because CloseTest can also remove the Start Page.
    ''' </summary>
    Private Sub EnableWorkspaceMenuItems()

        Dim strTitle As String = String.Empty

        If tabDocuments.TabPages.Count = 0 Then

            ' when there are no document tabs open, any option that requires a 
            ' document would throw an error, so disable these menu items
            ' (save, save as, print, pagesetup, zoom )

            ' file menu
            ToolStripMenuItemFileClose.Enabled = False
            ToolStripMenuItemFileSave.Enabled = False
            ToolStripMenuItemFileSaveAs.Enabled = False
            ToolStripMenuItemFilePrint.Enabled = False
            ToolStripMenuItemFilePageSetup.Enabled = False

            ' view menu
            ToolStripMenuItemViewDesignView.Enabled = False
            ToolStripMenuItemViewDocumentView.Enabled = False
            ToolStripMenuItemViewAnswerSheetView.Enabled = False

            ' tools 
            ToolStripMenuItemToolsSaveTestSettings.Enabled = False
            ToolStripMenuItemToolsApplySavedTestSettings.Enabled = False

            ' toolstrip
            ToolStripButtonSave.Enabled = False
            ToolStripButtonSaveTestSettings.Enabled = False
            ToolStripButtonApplySavedTestSettings.Enabled = False

        ElseIf Not tabDocuments.SelectedTab Is Nothing Then

            If tabDocuments.SelectedTab.Title = "Start Page" Then

                ' menu options that require a document attached to the selected tab
                ToolStripMenuItemFileSave.Enabled = False
                ToolStripMenuItemFileSaveAs.Enabled = False
                ToolStripMenuItemFilePrint.Enabled = False
                ToolStripMenuItemFilePageSetup.Enabled = False

                ' view - all menu options disabled if Start page is the active tab
                ToolStripMenuItemViewDesignView.Enabled = False
                ToolStripMenuItemViewDocumentView.Enabled = False
                ToolStripMenuItemViewAnswerSheetView.Enabled = False

                ' tools
                ToolStripMenuItemToolsSaveTestSettings.Enabled = False
                ToolStripMenuItemToolsApplySavedTestSettings.Enabled = False

                ' toolstrip 
                ToolStripButtonSave.Enabled = False
                ToolStripButtonSaveTestSettings.Enabled = False
                ToolStripButtonApplySavedTestSettings.Enabled = False

            Else

                ' menu options that require a document attached to the selected tab
                ToolStripMenuItemFileSave.Enabled = True
                ToolStripMenuItemFileSaveAs.Enabled = True
                ToolStripMenuItemFilePrint.Enabled = True
                ToolStripMenuItemFilePageSetup.Enabled = True

                ' tools
                ToolStripMenuItemToolsSaveTestSettings.Enabled = True
                ToolStripMenuItemToolsApplySavedTestSettings.Enabled = True

                ' toolstrip
                ToolStripButtonSave.Enabled = True
                ToolStripButtonSaveTestSettings.Enabled = True
                ToolStripButtonApplySavedTestSettings.Enabled = True

                ' This title must be a key in TestDocuments, as it is for every non-Start-Page
                ' tab.
                strTitle = tabDocuments.SelectedTab.Title
                ' to deal with different views, send the command to toggle enable
                ' props to the document the comands are being sent to
                TestDocuments.Item(strTitle).EnableMenuItems()
            End If

            ' file - this is enabled if any tab is open
            ToolStripMenuItemFileClose.Enabled = True

        End If

    End Sub

#End Region

    ''' <summary>
    ''' The command string is passed unchanged to the selected test's MainMenuSelection. It is
    ''' dropped silently when no tab is open or the Start Page is selected.
    ''' </summary>
    Private Sub MenuSelection(ByVal button As String)
        ' used to control toolstrip and menu events
        ' ToolStripMenuItemFile/View/Tools/Help_Click listed above control calls to this method
        ' basicly it saves tons of lines of code

        Dim strID As String = String.Empty

        ' don't send commands from the menu strip or tool strip if
        ' there are no tabs open
        If tabDocuments.TabPages.Count > 0 Then

            ' get the ID for the selected tab
            strID = tabDocuments.SelectedTab.Title

            ' we send a corresponding command to the selected document's subcontrol
            If strID <> "Start Page" Then TestDocuments.Item(strID).MainMenuSelection(button)

        End If

    End Sub

    Private Sub OpenOptions()
        Dim fw As New FOptions()
        fw.ShowDialog()
    End Sub

    Private Sub OpenCalendar()
        Dim calendarForm As New Calendar()
        calendarForm.ShowDialog()
    End Sub

    Private Sub OpenAboutDialog()
        Dim aboutForm As New About()
        aboutForm.ShowDialog()
    End Sub

#Region " Smart Tabs Management "

    ''' <summary>
    ''' Saves the property grid layout of the test being left and enables the new test's menu items.
    ''' Nothing happens here if either page is the Start Page or a test is being opened.
    ''' SelectionChanged covers those cases.
    ''' </summary>
    Private Sub tabDocuments_SelectionChanging(ByVal sender As TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles tabDocuments.SelectionChanging
        ' selection is changing, save the layout of the old page and
        ' enable the menu items of the new page

        If Not m_blockOpeningEvents Then

            ' PropertyGridSaveLayout() - saves the current page's property grid layout
            If tabDocuments.TabPages.Count > 0 Then
                ' make sure they're not removing a tab!
                If Not oldPage Is Nothing Then
                    If oldPage.Title <> "Start Page" Then
                        ' oldPage.Title must be a key in TestDocuments, so the document must still
                        ' be in the collection when its tab is deselected.
                        TestDocuments.Item(oldPage.Title).PropertyGridSaveLayout()

                        ' enable the menu items for the new page
                        If Not newPage Is Nothing Then
                            If newPage.Title <> "Start Page" Then
                                TestDocuments.Item(newPage.Title).EnableMenuItems()
                            End If
                        End If
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' This runs even while m_blockOpeningEvents is set, so the menus always match the tab that
    ''' ends up selected.
    ''' </summary>
    Private Sub tabDocuments_SelectionChanged(ByVal sender As TabControl, ByVal oldPage As TabPage, ByVal newPage As TabPage) Handles tabDocuments.SelectionChanged
        ' handle the enabling of menu/tool strip items
        EnableWorkspaceMenuItems()
    End Sub

    Private Sub tabDocuments_ClosePressed(ByVal sender As Object, ByVal e As EventArgs) Handles tabDocuments.ClosePressed
        CloseTest()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        CloseTest()
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        Me.CloseAllTests()
    End Sub

    ''' <summary>
    ''' Each pass closes whichever tab is selected, not the tab at the index. The index only counts
    ''' the passes, using the tab count taken before the loop. The loop stops at the first test that
    ''' refuses to close.
    ''' </summary>
    Private Sub CloseAllTests()
        ' get the number of tabs open
        Dim items As Integer = tabDocuments.TabPages.Count
        Dim index As Integer

        For index = items - 1 To 0 Step -1
            If Not CloseTest() Then Exit For
        Next

    End Sub

    ''' <summary>
    ''' Keeps at most one Start Page tab, found by its title. An existing one is selected instead of
    ''' a second being created.
    ''' </summary>
    Private Sub ShowStartPage()

        Dim tp As Crownwood.DotNetMagic.Controls.TabPage
        Dim boolStartPageFound As Boolean = False

        For Each tp In tabDocuments.TabPages

            If tp.Title = "Start Page" Then

                boolStartPageFound = True

                If tabDocuments.SelectedTab.Title <> "Start Page" Then

                    ' active tab assign to the selected "Start Page" tab
                    tabDocuments.SelectedTab = tp
                    Exit For

                Else

                    ' "Start Page" is already the active page
                    Exit For

                End If

            End If

        Next

        If Not boolStartPageFound Then

            ' loaded new tab page assign to the tp variable of type Crownwood.DotNetMagic.Controls.TabPage
            tp = New Crownwood.DotNetMagic.Controls.TabPage

            ' load a new Start Page
            Dim sp As New StartPage

            With sp
                ' set the docking for the new start page
                .Dock = DockStyle.Fill
            End With

            ' format the new tab
            With tp
                .Name = "StartPage"
                ' "Start Page" is the marker every handler checks to tell this tab from a test, so
                ' no test key may equal it.
                .Title = "Start Page"
                .Controls.Add(sp)
                .Visible = True
                .TabStop = False
            End With

            ' add the new tab to the tab colleciont
            tabDocuments.TabPages.Add(tp)

            ' ensure tab dialog is shown and tab is active
            With tabDocuments
                If .Visible = False Then .Visible = True
                ' The page just added is the last one, so this selects it.
                .TabPages.Item(.TabPages.Count - 1).Selected = True
                .Refresh()
            End With

        End If

    End Sub

    Private Sub FireShowWizard(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub NewTest()

        Cursor.Current = Cursors.WaitCursor
        ' Static, so the count lasts as long as the process and never resets. Closing "Test 2" and
        ' then creating a new test gives "Test 3", so these keys never repeat.
        Static numbertestscreated As Integer

        ' increment our naming counter
        numbertestscreated += 1
        ' create the test key
        Dim testKey As String = "Test " & numbertestscreated
        ' flag so that SelectionChanging doesn't act while the new test is opened
        m_blockOpeningEvents = True
        Dim page As Crownwood.DotNetMagic.Controls.TabPage
        Dim document As TestDocument

        ' class responsibible for drawing and maintaining a test document
        document = New TestDocument()
        ' The document is keyed before its tab exists, so a selection event raised when the tab is
        ' added can already find it by title.
        TestDocuments.Add(document, testKey)

        ' Create a page and designate some properties
        page = New Crownwood.DotNetMagic.Controls.TabPage

        ' create some space between tab and document area
        page.DockPadding.Top = 8
        page.DockPadding.Left = 2

        ' format the new page
        page.Name = testKey
        page.Title = testKey
        document.Dock = DockStyle.Fill
        page.Controls.Add(document)
        page.Visible = True
        page.TabStop = False

        tabDocuments.TabPages.Add(page)

        ' ensure tab dialog is shown and tab is active
        With tabDocuments
            If .Visible = False Then .Visible = True
            .TabPages.Item(.TabPages.Count - 1).Selected = True
            .Refresh()
        End With

        ' The inner pages are shown after the tab is selected and refreshed.
        document.TabPageDocument.Show()
        document.TabPageAnswerSheet.Show()

        m_blockOpeningEvents = False
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True when a tab was removed. It falls through to the default False when no tab is
    ''' open or the test declines to close, and that False stops CloseAllTests.
    ''' </summary>
    Private Function CloseTest() As Boolean

        Dim docOpen As TestDocument

        If tabDocuments.TabPages.Count > 0 Then

            If tabDocuments.SelectedTab.Title <> "Start Page" Then

                Dim strDocumentCloseKey As String = tabDocuments.SelectedTab.Title
                docOpen = TestDocuments.Item(strDocumentCloseKey)

                If docOpen.CloseTest() Then

                    ' free up the document's resources
                    Try
                        ' Only OutOfMemoryException is swallowed here. Any other exception escapes
                        ' before the tab and the collection entry are removed.
                        docOpen.Cleanup()
                        docOpen = Nothing
                    Catch ex As OutOfMemoryException

                    End Try

                    ' The tab is removed while the document is still in TestDocuments, so any
                    ' selection event raised by the removal can still resolve the old page's
                    ' title.
                    tabDocuments.TabPages.Remove(tabDocuments.SelectedTab)
                    TestDocuments.Remove(strDocumentCloseKey)

                    Return True
                End If

            Else

                ' The Start Page has no TestDocument, so only its tab is removed.
                tabDocuments.TabPages.Remove(tabDocuments.SelectedTab)
                Return True

            End If

        End If

    End Function

    ''' <summary>
    ''' The key and the tab title are renamed only when Save returns True, so a cancelled Save As
    ''' dialog leaves both unchanged. Both must stay equal for later lookups to work.
    ''' </summary>
    Private Sub SaveTest()

        ' only attempt to save the test if there is a test
        ' tab open and it isn't the start page
        If tabDocuments.TabPages.Count > 0 AndAlso tabDocuments.SelectedTab.Title <> "Start Page" Then

            Dim testKey As String = String.Empty

            If tabDocuments.SelectedIndex < tabDocuments.TabPages.Count Then

                testKey = tabDocuments.TabPages(tabDocuments.SelectedIndex).Title

                ' to gracefully handle the cancel button on Save As dialog
                If TestDocuments.Item(testKey).Save() Then

                    ' For example, "C:\Tests\Unit 1.tst" gives "Unit 1.tst", which becomes the new
                    ' key and title.
                    Dim testFileName As String = System.IO.Path.GetFileName(TestDocuments.Item(testKey).TestFilePath)

                    ' update the tab to show the name of the saved file
                    TestDocuments.Item(testKey).Key = testFileName
                    tabDocuments.TabPages(tabDocuments.SelectedIndex).Title = testFileName

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' This has no tab checks of its own. The Save As item is disabled when no test or only the
    ''' Start Page is selected.
    ''' </summary>
    Private Sub SaveTestAs()

        Dim testKey As String = tabDocuments.TabPages(tabDocuments.SelectedIndex).Title

        ' to gracefully handle the save as process
        If TestDocuments.Item(testKey).SaveAs() Then

            Dim testfilename As String = System.IO.Path.GetFileName(TestDocuments.Item(testKey).TestFilePath)

            ' update the tab to show the name of the saved file
            TestDocuments.Item(testKey).Key = testfilename
            tabDocuments.TabPages(tabDocuments.SelectedIndex).Title = testfilename

        End If

    End Sub

    ''' <summary>
    ''' Compares the full path as an exact, case-sensitive string and shows the warning itself
    ''' before returning True.
    ''' </summary>
    Public Function IsOpen(ByVal filePath As String) As Boolean

        Dim doc As TestDocument

        For Each doc In TestDocuments
            If doc.TestFilePath = filePath Then
                ' this file is already open!
                Utilities.ShowWarningMessage(My.Resources.MessageDocumentIsCurrentlyOpen)
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub OpenDialog()
        '  Constructor: Initializes a new instance of the OpenFileDialog class.

        Dim openFileDialog1 As New OpenFileDialog()

        '  Gets or sets a value indicating whether the dialog box accepts only valid
        '  Win32 file names. default value of this property is true
        openFileDialog1.ValidateNames = True

        '  Gets or sets the initial directory displayed by FileDialog.
        '  Default value of the property is the last directory that was selected (except
        '  for Environment.SpecialFolder.Personal folder, then the default value of this
        '  property is the last subdirectory that was selected)
        openFileDialog1.InitialDirectory = Utilities.AcquireTestsFolder()

        '  An open file dialog returns the absolute path of the file that is selected by
        '  the user and file must exist (read only). If multiselect property is false (
        '  default value of this property is false) 
        openFileDialog1.Multiselect = False

        '  The following properties and methods are new to the FileDialog class:
        '  AddExtension - Gets or sets a value indicating whether the dialog box
        '  automatically adds an extension to a file name if the user omits the extension.
        '  CheckFileExists - Gets or sets a value indicating whether the dialog box
        '  displays a warning if the user specifies a file name that does not exist.
        '  CheckPathExists - Gets or sets a value indicating whether the dialog box
        '  displays a warning if the user specifies a path that does not exist.
        '  DefaultExt - Gets or sets the default file name extension.
        '  DereferenceLinks - Gets or sets a value indicating whether the dialog box
        '  returns the location of the file referenced by the shortcut or whether it
        '  returns the location of the shortcut (.lnk).
        '  FileName - Gets or sets a string containing the file name selected in the file
        '  dialog box.
        '  Filter - Gets or sets the current file name filter string, which determines
        '  the choices that appear in the "Save as file type" or "Files of type" box in
        '  the dialog box.
        '  FilterIndex - Gets or sets the index of the filter currently selected in the
        '  file dialog box.
        '  ReadOnlyChecked - Gets or sets a value indicating whether the read-only
        '  checkbox is selected.
        '  ShowReadOnly - Gets or sets a value indicating whether the dialog box contains
        '  a read-only checkbox. Default value is false.
        '  Title - Gets or sets the file dialog box title.
        '  Methods
        '  OpenFile() - Opens the file selected by the user, with read-only permission.
        '  The file is specified by the FileName property.
        '  Reset() - Resets all properties to their default values.
        openFileDialog1.Filter = "Test (*.tst)|*.tst"
        If (openFileDialog1.ShowDialog() = DialogResult.OK) Then
            Dim filein As String = openFileDialog1.FileName

            If filein Is Nothing Then
                ' do nothing
            Else
                ' successfully obtained the file name 'in'
                ' resave the last folder location in the application settings file
                If Path.GetDirectoryName(filein) <> ApplicationSettings.TestsFolder Then
                    ' Kept only in memory until SaveAppSettings writes it at shutdown.
                    ApplicationSettings.TestsFolder = Path.GetDirectoryName(filein)
                End If

                ' The dialog is disposed and pending messages are processed before the test is
                ' opened.
                openFileDialog1.Dispose()
                Utilities.PauseForEvents(100)
                ' Import the file
                OpenTest(filein)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Does nothing if a test with exactly this path string is already open or Open fails.
    ''' Otherwise the test is keyed and titled by its file name without the folder, with a number
    ''' appended when that name is already used by an open tab.
    ''' </summary>
    Public Sub OpenTest(ByVal strFilePath As String)

        Cursor.Current = Cursors.WaitCursor

        ' get the file name and path from the selected file, attempt to import it
        Dim boolFileOpened As Boolean
        Dim strFileName As String = System.IO.Path.GetFileName(strFilePath)
        Dim page As Crownwood.DotNetMagic.Controls.TabPage
        Dim document As TestDocument
        Dim openDocument As TestDocument
        Dim strTestKey As String = strFileName
        Dim nCopy As Integer = 1
        Dim boolKeyInUse As Boolean = True
        Dim tp As Crownwood.DotNetMagic.Controls.TabPage

        ' before opening the file, first check to see if it is already open,
        ' if so display a message to the user and exit the sub
        For Each openDocument In TestDocuments
            If openDocument.TestFilePath = strFilePath Then
                ' this file is already open!
                MessageBox.Show(My.Resources.stringTestAlreadyOpen, _
                                My.Application.Info.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning, _
                                MessageBoxDefaultButton.Button1, _
                                Utilities.GetMessageBoxOptions)
                Exit Sub
            End If
        Next
        document = New TestDocument()
        ' If Open returns False, nothing is added to TestDocuments or the tabs.
        boolFileOpened = document.Open(strFilePath)

        If Not boolFileOpened Then Exit Sub

        ' tab titles equal the keys, so pick a title no open tab uses yet
        Do While boolKeyInUse
            boolKeyInUse = False
            For Each tp In tabDocuments.TabPages
                If tp.Title = strTestKey Then boolKeyInUse = True
            Next
            If boolKeyInUse Then
                nCopy += 1
                strTestKey = strFileName & " (" & nCopy & ")"
            End If
        Loop

        TestDocuments.Add(document, strTestKey)

        ' flag so that SelectionChanging doesn't act while the test is opened
        m_blockOpeningEvents = True

        ' Create a page and designate some properties
        page = New Crownwood.DotNetMagic.Controls.TabPage
        ' create some space between tab and document area
        page.DockPadding.Top = 6
        page.DockPadding.Left = 2
        page.Name = strTestKey
        page.Title = strTestKey
        document.Dock = DockStyle.Fill
        page.Controls.Add(document)
        page.Visible = True
        page.TabStop = False

        tabDocuments.TabPages.Add(page)

        ' ensure tab dialog is shown and tab is active
        With tabDocuments
            If .Visible = False Then .Visible = True
            .TabPages.Item(.TabPages.Count - 1).Selected = True
            .Refresh()
        End With

        document.TabPageDocument.Show()
        document.TabPageAnswerSheet.Show()

        ' The path is set only after the tab exists. The duplicate check above and IsOpen compare
        ' against this value.
        document.TestFilePath = strFilePath

        m_blockOpeningEvents = False
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The Start Page is not checked here. The menu item and toolbar button are disabled while it
    ''' is selected.
    ''' </summary>
    Private Sub SaveTestSettings()

        ' exit the sub if there are no active tests on the tab control
        Dim name As String

        If Me.tabDocuments Is Nothing Then Exit Sub
        If tabDocuments.TabPages.Count = 0 Then Exit Sub
        If tabDocuments.SelectedIndex > tabDocuments.TabPages.Count - 1 Then Exit Sub

        name = tabDocuments.TabPages(tabDocuments.SelectedIndex).Title
        TestDocuments.Item(name).SaveTestSettings()

    End Sub

    ''' <summary>
    ''' This has the same precondition as SaveTestSettings: a test tab must be selected, which the
    ''' disabled menu items ensure.
    ''' </summary>
    Private Sub ApplyTestSettings()

        ' set the mouse cursor to wait
        Cursor.Current = Cursors.WaitCursor

        Dim name As String = tabDocuments.TabPages(tabDocuments.SelectedIndex).Title
        TestDocuments.Item(name).LoadTestSettings()

        ' reset the mouse cursor to default
        Cursor.Current = Cursors.Default

    End Sub

#End Region
   
End Class

End Namespace
