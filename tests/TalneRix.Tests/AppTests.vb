Imports System.IO
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Jalbebex.TalneRix
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The evaluation screen, options, toolbar size, Start Page, links, help, About and the error report.
''' </summary>
Public Class AppTests

    ' The key names and values GetElapsedEvaluationDays keeps, spelled as it spells them.
    Private Shared ReadOnly s_trialValues As String(,) = {{"Software\\MDSI Net32", "AudioSrv"},
        {"Software\\MDSI Net32", "MFDriveSys"}, {"Software\\Microsoft\\VideoIP Host", "SystemRel"}}

    ''' <summary>Runs action, then puts the trial values back as they were, and the dialog answers.</summary>
    Private Shared Sub KeepingTrialValues(ByVal action As Action)
        ' CreateSubKey opens each key, creating it when absent, so the read never fails on a fresh
        ' registry. GetValue yields Nothing for a missing value, and the Finally block relies on
        ' that to tell a value that was absent from one that was set.
        Dim objSaved(2) As Object
        For i As Integer = 0 To 2
            objSaved(i) = Registry.CurrentUser.CreateSubKey(s_trialValues(i, 0)).GetValue(s_trialValues(i, 1))
        Next
        ' The Finally block runs even when action throws, so a failing Assert still leaves the
        ' registry as it was found.
        Try
            action()
        Finally
            ' Every test in this file clears Ui.Answer when it is done, so a later test's dialogs
            ' are never met by this test's answering function.
            Ui.Answer = Nothing
            For i As Integer = 0 To 2
                Dim objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(s_trialValues(i, 0))
                ' A value that was absent before is deleted rather than written, so the registry
                ' ends exactly as it began. The False argument keeps DeleteValue from throwing
                ' when the action never created the value.
                If objSaved(i) Is Nothing Then
                    objKey.DeleteValue(s_trialValues(i, 1), False)
                Else
                    objKey.SetValue(s_trialValues(i, 1), objSaved(i))
                End If
            Next
        End Try
    End Sub

    ''' <summary>Shows the evaluation screen as Main does and answers it with the button named.</summary>
    Private Shared Function ShowEvaluation(ByVal strButton As String) As FEvaluation
        ' The predicate answers only an FEvaluation, by pressing the named button, and yields
        ' False for any other form. AndAlso means Press is called only for that form.
        Ui.Answer = Function(objForm) TypeOf objForm Is FEvaluation AndAlso Ui.Press(objForm, strButton)
        ' The form is built and shown modally inside Ui.Run, then returned once ShowDialog ends.
        ' This lets the asserts read its DialogResult, labels and button state afterwards.
        Return Ui.Run(Function()
                          Dim frmEvaluation As New FEvaluation
                          frmEvaluation.ShowDialog()
                          Return frmEvaluation
                      End Function)
    End Function

    Private Shared Function VersionText() As String
        Dim objVersion As Version = GetType(FEvaluation).Assembly.GetName().Version
        Return "Version " & objVersion.Major & "." & objVersion.Minor & "." & objVersion.Build
    End Function

    ''' <summary>
    ''' Pressing No on that prompt lets a test close a changed document and discard it.
    ''' </summary>
    Private Shared Function DontSave(ByVal objForm As Form) As Boolean
        ' Mono draws a message box's text itself, so the save prompt is known by its buttons.
        Return Ui.TextOf(objForm).EndsWith(" Yes No Cancel") AndAlso Ui.Press(objForm, "No")
    End Function

    ''' <summary>
    ''' LinkLabel has no public way to raise LinkClicked, so the protected OnLinkClicked is invoked
    ''' through reflection. The handlers then run as on a real click. The first entry of Links must
    ''' exist.
    ''' </summary>
    Private Shared Sub ClickLink(ByVal objLink As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(objLink, {New LinkLabelLinkClickedEventArgs(objLink.Links(0))})
    End Sub

    ''' <summary>
    ''' Clicking New adds a tab and selects it. The new document is then looked up by the selected
    ''' tab's title, so this relies on TestDocuments being keyed by tab title.
    ''' </summary>
    Private Shared Function NewTest(ByVal objWorkspace As FWorkspace) As TestDocument
        objWorkspace.DotNetBarManager.Items("btnNew").RaiseClick()
        Return objWorkspace.TestDocuments(objWorkspace.tabDocuments.SelectedTab.Title)
    End Function

    <Fact>
    Public Sub EvaluationScreenOnAFreshRegistryIsDay1AndContinueGoesOn()
        KeepingTrialValues(
            Sub()
                ' All three values are removed, so the evaluation starts as if the program had
                ' never run. KeepingTrialValues puts them back afterwards.
                For i As Integer = 0 To 2
                    Registry.CurrentUser.CreateSubKey(s_trialValues(i, 0)).DeleteValue(s_trialValues(i, 1), False)
                Next
                Dim frmEvaluation As FEvaluation = ShowEvaluation("Continue Evaluation")

                ' Continue Evaluation closes the screen with OK, which lets the caller go on.
                Assert.Equal(DialogResult.OK, frmEvaluation.DialogResult)
                Assert.Equal("Evaluation " & VersionText(), frmEvaluation.lblVersion.Text)
                Assert.Equal("You are on day 1 of your 30-day evaluation.", frmEvaluation.lblDay.Text)
                Assert.True(frmEvaluation.btnContinue.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub EvaluationScreenAfterTheClockWasSetBackAllowsOnlyExit()
        KeepingTrialValues(
            Sub()
                ' The call runs on the UI thread through Ui.Run and writes the trial values, so
                ' that the next step has a stored value to overwrite.
                Ui.Run(Sub() MUtilities.GetElapsedEvaluationDays())
                ' The date stored by that run moves two days on, as if the clock had since been set back.
                Registry.CurrentUser.CreateSubKey(s_trialValues(0, 0)).SetValue(s_trialValues(0, 1),
                    MUtilities.EncryptString(Now.AddDays(2).ToShortDateString()))
                ' Only Exit can be pressed here, since Continue is disabled on this screen, as the
                ' last assert checks.
                Dim frmEvaluation As FEvaluation = ShowEvaluation("Exit")

                Assert.Equal(DialogResult.Cancel, frmEvaluation.DialogResult)
                Assert.Equal("Your evaluation has been terminated due to a system clock change. (SC73)", frmEvaluation.lblDay.Text)
                Assert.False(frmEvaluation.btnContinue.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyNowStartPageAndHelpLinksHandTheirAddressesToTheBrowser()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        ' The Guid keeps the log and script paths unique for each run.
        Dim strLog As String = Path.Combine(Path.GetTempPath(), "talnerix-browser-" & Guid.NewGuid().ToString("N"))
        ' The script appends its first argument to the log, one line per call. With BROWSER naming
        ' it, each address the program hands to a browser is recorded instead of opened.
        File.WriteAllText(strLog & ".sh", "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & strLog & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & strLog & ".sh").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", strLog & ".sh")
        KeepingTrialValues(
            Sub()
                ' All three clicks run in one Ui.Run: Buy on an evaluation screen, the website
                ' link on the Start Page, and the online help item.
                Ui.Run(Sub()
                           Using frmEvaluation As New FEvaluation
                               frmEvaluation.Show()
                               frmEvaluation.btnBuy.PerformClick()
                           End Using
                           objWorkspace.DotNetBarManager.Items("btnStartPage").RaiseClick()
                           ClickLink(CType(objWorkspace.tabDocuments.SelectedTab.Controls(0), UStartUp).lnkWebsite)
                           objWorkspace.DotNetBarManager.Items("btnOnline").RaiseClick()
                       End Sub)
            End Sub)

        ' The browser runs as separate processes that may finish after the clicks return. So the
        ' log is polled every 100 ms, for at most ten seconds, until it holds three lines.
        Dim dtmEnd As Date = Now.AddSeconds(10)
        Do Until (File.Exists(strLog) AndAlso File.ReadAllLines(strLog).Length >= 3) OrElse Now > dtmEnd
            Threading.Thread.Sleep(100)
        Loop
        ' A missing log gives an empty array, so the assert reports the expected addresses instead
        ' of failing on the file read.
        Dim strAddresses As String() = If(File.Exists(strLog), File.ReadAllLines(strLog), {})
        File.Delete(strLog)
        File.Delete(strLog & ".sh")
        ' The lines are sorted before comparing, since the three processes may append in any
        ' order.
        Assert.Equal({"http://www.brightpathlearning.example", "http://www.testmaker.example",
                      "http://www.vendor.example/purchase/product"}, strAddresses.OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub ShowStartPageAndItsNewLinkStartATest()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        ' The count of unexpected errors is taken first, so the final assert, through Skip, looks
        ' only at errors raised during this test.
        Dim intUnexpected As Integer = Ui.Unexpected.Count
        Ui.Answer = AddressOf DontSave
        Try
            Ui.Run(Sub()
                       objWorkspace.DotNetBarManager.Items("btnStartPage").RaiseClick()
                       Assert.Equal("Start Page", objWorkspace.tabDocuments.SelectedTab.Title)
                       ' The tab count is taken before the New link is clicked. One more tab,
                       ' selected and titled "Test …", shows that the link started a test.
                       Dim intTabs As Integer = objWorkspace.tabDocuments.TabPages.Count
                       ClickLink(CType(objWorkspace.tabDocuments.SelectedTab.Controls(0), UStartUp).lnkNew)

                       Assert.Equal(intTabs + 1, objWorkspace.tabDocuments.TabPages.Count)
                       Assert.StartsWith("Test ", objWorkspace.tabDocuments.SelectedTab.Title)
                       ' Closing the new test leaves the workspace as it was found. DontSave
                       ' answers the prompt to save it.
                       objWorkspace.DotNetBarManager.Items("btnClose").RaiseClick()
                   End Sub)
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected.Skip(intUnexpected))
    End Sub

    <Fact>
    Public Sub OptionsOkSetsTheBackupTimerAndRedrawsOpenTestsWithTheNewLettering()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim intUnexpected As Integer = Ui.Unexpected.Count
        ' The workspace, and so these settings, is shared across tests. The lettering and backup
        ' interval are saved here and restored in Finally.
        Dim objSettings As CApplicationSettings = objWorkspace.ApplicationSettings
        Dim strLettering As String = objSettings.MultipleChoiceLettering
        Dim intBackup As Integer = objSettings.BackupInterval
        ' The options form is answered by choosing Alternate 1 and the second backup interval
        ' entry, then OK. Any other form, such as the save prompt on close, goes to DontSave.
        Ui.Answer = Function(objForm)
                        Dim frm As FOptions = TryCast(objForm, FOptions)
                        If frm Is Nothing Then Return DontSave(objForm)
                        frm.optAlternate1.Checked = True
                        frm.cboBackupInterval.SelectedIndex = 1
                        Return Ui.Press(frm, "OK")
                    End Function
        Try
            Ui.Run(Sub()
                       ' Lettering is forced to Standard, so the switch to Alternate 1 is a real
                       ' change whatever earlier tests left behind.
                       objSettings.MultipleChoiceLettering = "Standard"
                       Dim objTest As TestDocument = NewTest(objWorkspace)
                       For intItem As Integer = 1 To 2
                           objWorkspace.DotNetBarManager.Items("btnAddNewItem").RaiseClick()
                           ' Find takes the first multiple-choice editor met in a depth-first walk
                           ' of the test's controls.
                           Dim objEditor As UItemMultipleChoice = Find(Of UItemMultipleChoice)(objTest)
                           objEditor.txtQuestion.Text = "Question " & intItem
                           For Each objChoice As TextBox In {objEditor.txtChoice1, objEditor.txtChoice2, objEditor.txtChoice3, objEditor.txtChoice4}
                               objChoice.Text = "Choice"
                           Next
                       Next
                       ' Tab index 1 is Document View, as the next assert checks. Its image is
                       ' kept as PNG bytes so the image after the change can be compared with it.
                       objTest.TabControl.SelectedIndex = 1
                       Assert.Equal("Document View", objTest.TabControl.SelectedTab.Title)
                       Dim bytBefore As Byte() = PngOf(objTest.picPrintView.Image)

                       objWorkspace.DotNetBarManager.Items("btnOptions").RaiseClick()

                       Assert.Equal("Alternate 1", objSettings.MultipleChoiceLettering)
                       Assert.Equal(1, objSettings.BackupInterval)
                       Assert.True(objWorkspace.BackupTimer.Enabled)
                       ' The second interval entry sets BackupInterval to 1, and the timer
                       ' interval is then 60000 ms, so one unit is 60000 ms.
                       Assert.Equal(60000.0, objWorkspace.BackupTimer.Interval)
                       ' The second question's choices are now lettered E to H.
                       Assert.NotEqual(bytBefore, PngOf(objTest.picPrintView.Image))
                       objWorkspace.DotNetBarManager.Items("btnClose").RaiseClick()
                   End Sub)
        Finally
            Ui.Answer = Nothing
            ' The settings are restored on the UI thread. BackupTimer_SetInterval is called as
            ' well, so the timer matches the restored interval.
            Ui.Run(Sub()
                       objSettings.MultipleChoiceLettering = strLettering
                       objSettings.BackupInterval = intBackup
                       objWorkspace.BackupTimer_SetInterval(intBackup)
                   End Sub)
        End Try
        Assert.Empty(Ui.Unexpected.Skip(intUnexpected))
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal objControl As Control) As T
        For Each objChild As Control In objControl.Controls
            ' Each child is tested itself before its own descendants, and then the next sibling is
            ' tried. The first match wins, and Nothing means no control of type T exists below
            ' objControl.
            Dim objFound As T = If(TryCast(objChild, T), Find(Of T)(objChild))
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

    Private Shared Function PngOf(ByVal objImage As Image) As Byte()
        Using objStream As New MemoryStream
            ' Encoding the image as PNG makes two images compare equal only when their encoded
            ' bytes match.
            objImage.Save(objStream, Imaging.ImageFormat.Png)
            Return objStream.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub LargeToolbarButtonsSwitchesTheStandardAndDesignViewToolbars()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim intUnexpected As Integer = Ui.Unexpected.Count
        Ui.Answer = AddressOf DontSave
        Try
            Ui.Run(Sub()
                       Dim objTest As TestDocument = NewTest(objWorkspace)
                       Dim blnLarge As Boolean = objWorkspace.ApplicationSettings.LargeToolbarIcons
                       ' The expected size is the opposite of the current setting: large icons
                       ' switch to Default, otherwise to Large.
                       Dim intSize As eBarImageSize = If(blnLarge, eBarImageSize.Default, eBarImageSize.Large)
                       objWorkspace.DotNetBarManager.Items("btnToolbarButtonsLarge").RaiseClick()

                       Assert.Equal(Not blnLarge, objWorkspace.ApplicationSettings.LargeToolbarIcons)
                       Assert.Equal(intSize, objWorkspace.DotNetBarManager.Bars(1).ImageSize)
                       Assert.Equal(intSize, objTest.barDesignView.ImageSize)
                       ' The second click switches back, so the shared setting ends as it began,
                       ' as the next assert checks.
                       objWorkspace.DotNetBarManager.Items("btnToolbarButtonsLarge").RaiseClick()
                       Assert.Equal(blnLarge, objWorkspace.ApplicationSettings.LargeToolbarIcons)
                       objWorkspace.DotNetBarManager.Items("btnClose").RaiseClick()
                   End Sub)
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected.Skip(intUnexpected))
    End Sub

    <Fact>
    Public Sub ToolbarsAreTallEnoughForTheirImages()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Ui.Answer = AddressOf DontSave
        Try
            Ui.Run(Sub()
                       Dim objTest As TestDocument = NewTest(objWorkspace)
                       ' The image height is 32 px with large icons and 16 px otherwise. Each bar
                       ' must be strictly taller, and on failure the message shows the bar's text
                       ' and height.
                       Dim intImage As Integer = If(objWorkspace.ApplicationSettings.LargeToolbarIcons, 32, 16)
                       For Each objBar As Bar In {objWorkspace.DotNetBarManager.Bars(1), objTest.barDesignView, objTest.barDocumentView, objTest.barAnswerSheetView}
                           Assert.True(objBar.Height > intImage, objBar.Text & ": " & objBar.Height)
                       Next
                       objWorkspace.DotNetBarManager.Items("btnClose").RaiseClick()
                   End Sub)
        Finally
            Ui.Answer = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub HelpMenuAndHelpButtonsCallTheHelpWithNoError()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim intUnexpected As Integer = Ui.Unexpected.Count
        ' Cancel is pressed only if pressing Help returned True, because of AndAlso. Any form
        ' other than FOptions gets False.
        Ui.Answer = Function(objForm) TypeOf objForm Is FOptions AndAlso Ui.Press(objForm, "Help") AndAlso Ui.Press(objForm, "Cancel")
        Try
            Ui.Run(Sub()
                       ' btnOptions comes last and opens FOptions, so its Help button is exercised
                       ' too by the answer above.
                       For Each strItem As String In {"btnHelpContents", "btnHelpIndex", "btnHelpSearch", "btnOptions"}
                           objWorkspace.DotNetBarManager.Items(strItem).RaiseClick()
                       Next
                       ' The balloon is shown so its Help button can be clicked, and Using
                       ' disposes of it afterwards.
                       Using objBalloon As New CHelpBalloon
                           objBalloon.Show()
                           objBalloon.btnHelp.PerformClick()
                       End Using
                   End Sub)
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected.Skip(intUnexpected))
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim strVersion As String = Nothing
        Ui.Answer = Function(objForm)
                        ' Only the About form is answered. Its version label is read before OK
                        ' closes it.
                        If Not TypeOf objForm Is FAbout Then Return False
                        strVersion = CType(objForm, FAbout).lblVersion.Text
                        Return Ui.Press(objForm, "OK")
                    End Function
        Try
            Ui.Run(Sub() objWorkspace.DotNetBarManager.Items("btnAbout").RaiseClick())
        Finally
            Ui.Answer = Nothing
        End Try
        ' EndsWith allows the label to hold text before the version.
        Assert.EndsWith(VersionText(), strVersion)
    End Sub

    <Fact>
    Public Sub UnexpectedErrorReportIsSavedToATextFileAndCopied()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "talnerix-report-" & Guid.NewGuid().ToString("N") & ".txt")
        Dim strReport As String = Nothing
        Dim strClipboard As String = Nothing
        Ui.Answer = Function(objForm)
                        ' The report text is read as soon as the form appears, before any button
                        ' is pressed.
                        If TypeOf objForm Is FExceptions Then
                            strReport = CType(objForm, FExceptions).txtException.Text
                            ' After this tick, so that the Save dialog gets answered too.
                            objForm.BeginInvoke(New MethodInvoker(
                                Sub()
                                    Ui.Press(objForm, "Save")
                                    Ui.Press(objForm, "Copy")
                                    ' The clipboard is read between Copy and OK, while the report
                                    ' form is still open.
                                    strClipboard = Clipboard.GetText()
                                    Ui.Press(objForm, "OK")
                                End Sub))
                            Return True
                        End If
                        ' The Save dialog: its file name box holds the suggested name.
                        Dim objName As Control = FindText(objForm, objWorkspace.ApplicationName & " Exception.txt")
                        ' A form without a control holding the suggested name is not the Save
                        ' dialog, so it gets False. Otherwise the name is replaced by the temp
                        ' path and Save is pressed.
                        If objName Is Nothing Then Return False
                        objName.Text = strFile
                        Return Ui.Press(objForm, "Save")
                    End Function
        Try
            Ui.Run(Sub()
                       Try
                           Throw New InvalidOperationException("Report this")
                       Catch ex As Exception
                           ' The module name passed here should come back on the report's MODULE
                           ' line, as an assert below checks.
                           MExceptionHandler.HandleException("AppTests", ex)
                       End Try
                   End Sub)
        Finally
            Ui.Answer = Nothing
        End Try

        ' A missing file reads as Nothing, so the assert fails cleanly. The file is deleted before
        ' the asserts run, so it is removed even on failure, and File.Delete does not throw when
        ' the file is absent.
        Dim strSaved As String = If(File.Exists(strFile), File.ReadAllText(strFile), Nothing)
        File.Delete(strFile)
        Assert.StartsWith("EXCEPTION: Report this" & vbCrLf & "E-MAIL TO:  support@vendor.example", strReport)
        Assert.Contains("MODULE:  AppTests", strReport)
        ' The saved file and the clipboard must each hold exactly the report text that the form
        ' showed.
        Assert.Equal(strReport, strSaved)
        Assert.Equal(strReport, strClipboard)
    End Sub

    Private Shared Function FindText(ByVal objControl As Control, ByVal strText As String) As Control
        ' The form's own caption is never matched, only controls inside it. The search is
        ' depth-first and returns the first control found.
        If Not TypeOf objControl Is Form AndAlso objControl.Text = strText Then Return objControl
        For Each objChild As Control In objControl.Controls
            Dim objFound As Control = FindText(objChild, strText)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

End Class
