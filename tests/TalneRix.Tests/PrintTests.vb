Imports System.Diagnostics
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Jalbebex.TalneRix
Imports Xunit

''' <summary>
''' Page setup and printing on the CUPS PDF printer the README sets up: each
''' print job lands as a PDF in the PDF folder of the user's home, read back with pdftotext.
''' </summary>
Public Class PrintTests

    ''' <summary>A new test of three pages (two section titles start new pages), each with a short answer.</summary>
    Private Shared Function NewTest() As TestDocument
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        objWorkspace.DotNetBarManager.Items("btnNew").RaiseClick()
        Dim objTest As TestDocument = objWorkspace.TestDocuments(objWorkspace.tabDocuments.SelectedTab.Title)
        ' Kind 6 is Short Answer and kind 11 is Section Title, in the combo order the file tests
        ' list in Kinds.
        AddItem(objTest, 6, "txtQuestion", "Name a planet.", "txtAnswer", "Mars")
        ' Each section title that starts a new page adds a page, giving three pages with one
        ' question each.
        AddItem(objTest, 11, "txtSectionTitle", "Part B", "chkNewPage", "True")
        AddItem(objTest, 6, "txtQuestion", "Name a star.", "txtAnswer", "Sun")
        AddItem(objTest, 11, "txtSectionTitle", "Part C", "chkNewPage", "True")
        AddItem(objTest, 6, "txtQuestion", "Name a moon.", "txtAnswer", "Luna")
        Return objTest
    End Function

    ''' <summary>Adds an item as the user does: its kind in the items combo, then its editor's fields.</summary>
    Private Shared Sub AddItem(ByVal objTest As TestDocument, ByVal intKind As Integer, ParamArray fields() As String)
        ' The first ComboBoxItem on the Design View bar is the item-kind combo. Setting its index
        ' and raising its click adds that kind.
        Dim objCombo As ComboBoxItem = objTest.barDesignView.Items.Cast(Of BaseItem)().OfType(Of ComboBoxItem)().First()
        objCombo.SelectedIndex = intKind
        objCombo.RaiseClick()
        ' fields holds name and value pairs. A CheckBox is ticked whatever its value, and any
        ' other control gets the value as its text.
        For i As Integer = 0 To fields.Length - 1 Step 2
            ' Single throws if the name matches no control or more than one.
            Dim objField As Control = objTest.pnlItemBase.Controls.Find(fields(i), True).Single()
            If TypeOf objField Is CheckBox Then CType(objField, CheckBox).Checked = True Else objField.Text = fields(i + 1)
        Next
    End Sub

    Private Shared Sub CloseTest()
        ' Answers only the application's own message box, the save prompt, with No, and is cleared
        ' again after the close.
        Ui.Answer = Function(f) f.Text = Ui.Workspace().ApplicationName AndAlso Ui.Press(f, "No")
        Ui.Run(Sub() Ui.Workspace().DotNetBarManager.Items("btnClose").RaiseClick())
        Ui.Answer = Nothing
    End Sub

    ''' <summary>Clicks the File menu item of that name.</summary>
    Private Shared Sub ClickMenu(ByVal strName As String)
        ' Searches each bar's items and their sub-items depth-first, and throws if no item has
        ' that name.
        Dim objBars As Bars = Ui.Workspace().DotNetBarManager.Bars
        For i As Integer = 0 To objBars.Count - 1
            Dim objItem As BaseItem = Find(objBars(i).Items, strName)
            If objItem IsNot Nothing Then objItem.RaiseClick() : Return
        Next
        Throw New ArgumentException(strName)
    End Sub

    Private Shared Function Find(ByVal objItems As IEnumerable, ByVal strName As String) As BaseItem
        For Each objItem As BaseItem In objItems
            If objItem.Name = strName Then Return objItem
            Dim objFound As BaseItem = Find(objItem.SubItems, strName)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

    Private Shared Sub SetField(ByVal objForm As Form, ByVal strName As String, ByVal strValue As String)
        Dim objField As Control = objForm.Controls.Find(strName, True).Single()
        ' Check boxes and radio buttons are ticked whatever the value, with Checked set through
        ' late binding.
        If TypeOf objField Is ButtonBase Then CObj(objField).Checked = True Else objField.Text = strValue
    End Sub

    Private Shared Sub SetFields(ByVal objForm As Form, ByVal fields() As String)
        For i As Integer = 0 To fields.Length - 1 Step 2
            SetField(objForm, fields(i), fields(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Runs the action, answering the print dialog (unless the caller does) with the given fields and
    ''' Print, and returns the pages' text of each PDF the jobs made, in job order: the text within the
    ''' 1-inch margins of A4.
    ''' </summary>
    Private Shared Function Printed(ByVal intJobs As Integer, ByVal action As Action, ParamArray fields() As String) As List(Of String())
        ' The user's home directory is field 6 (index 5) of their /etc/passwd line, and jobs land
        ' in its PDF folder.
        Dim strDir As String = (From l In File.ReadAllLines("/etc/passwd") Where l.StartsWith(Environment.UserName & ":")).First().Split(":"c)(5) & "/PDF"
        ' PDFs already present are recorded so that only this call's jobs are read.
        Dim objBefore As String() = If(Directory.Exists(strDir), Directory.GetFiles(strDir, "*.pdf"), New String() {})
        ' A caller's own answerer is left in place and still cleared after the action.
        If Ui.Answer Is Nothing Then
            Ui.Answer = Function(f)
                            If Not f.Text.StartsWith("Print ") Then Return False
                            SetFields(f, fields)
                            Return Ui.Press(f, "Print")
                        End Function
        End If
        Ui.Run(action)
        Ui.Answer = Nothing
        Dim objPdfs As New List(Of String())
        Dim dtmEnd As Date = Now.AddSeconds(60)
        Threading.Thread.Sleep(2000) ' so that a job too many is seen as well
        Do
            Threading.Thread.Sleep(500)
            If Not Directory.Exists(strDir) Then Continue Do
            ' New PDFs sorted by the number in job_N.pdf, so they follow job order; job_9 comes
            ' before job_10, which a text sort would reverse.
            Dim objNew = Directory.GetFiles(strDir, "*.pdf").Except(objBefore).OrderBy(Function(f) CInt(Regex.Match(f, "job_(\d+)\.pdf$").Groups(1).Value)).ToList()
            If objNew.Count >= intJobs Then
                ' At 72 dpi a 72-point offset is a 1-inch margin; A4 is 595 by 842 points, and 595
                ' - 144 = 451 and 842 - 144 = 698. The form feed between pages splits them, and
                ' blank pages are dropped.
                objPdfs = objNew.Select(Function(f) Run("pdftotext", "-layout -r 72 -x 72 -y 72 -W 451 -H 698 """ & f & """ -").Split(ChrW(12)).Where(Function(p) p.Trim() <> "").ToArray()).ToList()
                ' Read again until every PDF gives at least one page, as a file may show up before
                ' it is fully written.
                If objPdfs.All(Function(p) p.Length > 0) Then Exit Do
            End If
        Loop While Now < dtmEnd
        Return objPdfs
    End Function

    Private Shared Function Run(ByVal strFile As String, ByVal strArgs As String) As String
        Dim objInfo As New ProcessStartInfo(strFile, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using objProcess As Process = Process.Start(objInfo)
            ' Output is read to the end before waiting, so a full pipe cannot keep the process
            ' from exiting.
            Dim strOut As String = objProcess.StandardOutput.ReadToEnd()
            objProcess.WaitForExit()
            Return strOut
        End Using
    End Function

    ''' <summary>The page numbers printed on a PDF's pages ("- 2 -").</summary>
    Private Shared Function Numbers(ByVal objPages As String()) As Integer()
        ' Takes the first "- n -" on each page; "- 2 -" gives 2.
        Return objPages.Select(Function(p) CInt(Regex.Match(p, "-\s*(\d+)\s*-").Groups(1).Value)).ToArray()
    End Function

    <Fact>
    Public Sub DocumentPageSetupStoresPaperOrientationAndMargins()
        Ui.Answer = Function(f)
                        ' Only the page-setup form has combobox_size; any other form is declined.
                        If Not f.Controls.Find("combobox_size", True).Any() Then Return False
                        SetField(f, "combobox_size", "A5")
                        SetField(f, "radio_landscape", "")
                        Return Ui.Press(f, "OK")
                    End Function
        ' A temp file that receives the test's SaveData output, whose XML is checked after the UI
        ' work.
        Dim strSaved As String = Path.GetTempFileName()
        Ui.Run(Sub()
                   Dim objTest As TestDocument = NewTest()
                   ClickMenu("btnSetupDocument")
                   With objTest.Document.Properties
                       Assert.Equal("A5", .PaperName)
                       Assert.True(.Landscape)
                       ' Landscape swaps the bounds: width takes the paper's height and height
                       ' takes its width.
                       Assert.Equal(.PaperHeight, .BoundsWidth)
                       Assert.Equal(.PaperWidth, .BoundsHeight)
                       Assert.InRange(.MarginsLeft, 97, 100) ' 1 inch, not scaled for a metric region twice
                   End With
                   Using objStream As New FileStream(strSaved, FileMode.Create)
                       objTest.SaveData(objStream)
                   End Using
                   ' The Document View lays out the new page: A5 across.
                   objTest.TabControl.SelectedTab = objTest.pgPrintView
                   ' In landscape the page picture's width comes from the paper height, times the
                   ' view's zoom.
                   Assert.Equal(CInt(objTest.Document.Properties.PaperHeight * objTest.Document.PageZoom), objTest.picPrintView.Width)
               End Sub)
        Dim strXml As String = File.ReadAllText(strSaved)
        File.Delete(strSaved)
        Assert.Contains("Name=""PaperName"" Type=""String"" Value=""A5""", strXml)
        Assert.Contains("Name=""Landscape"" Type=""Boolean"" Value=""True""", strXml)
        CloseTest()
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub AnswerSheetPageSetupRefusesCustomPaperAndStoresA4()
        ' The first setup picks a custom 8x10 paper, which is refused; the second picks A4.
        Dim objPapers As New Queue(Of String)({"8x10", "A4"})
        Dim strRefusal As String = Nothing
        Ui.Answer = Function(f)
                        If f.Controls.Find("combobox_size", True).Any() Then
                            SetField(f, "combobox_size", objPapers.Dequeue())
                            Ui.Press(f, "OK")
                            f.Tag = Nothing ' Mono shows the same dialog form again next time.
                            Return True
                        End If
                        ' Any form other than page setup is the refusal message, whose title is
                        ' recorded.
                        strRefusal = f.Text
                        Return Ui.Press(f, "OK")
                    End Function
        Ui.Run(Sub()
                   Dim objTest As TestDocument = NewTest()
                   ClickMenu("btnSetupAnswerSheet")
                   Assert.Equal("Page Setup", strRefusal)
                   ' After the refusal the answer sheet keeps Letter, and its print document does
                   ' not take the 8x10 size.
                   Assert.Equal("Letter", objTest.AnswerSheet.Properties.PaperName)
                   Assert.NotEqual("8x10", objTest.AnswerSheet.PrintDoc.DefaultPageSettings.PaperSize.PaperName)
                   ClickMenu("btnSetupAnswerSheet")
                   With objTest.AnswerSheet.Properties
                       Assert.Equal("A4", .PaperName)
                       Assert.Equal(.PaperWidth, .BoundsWidth)
                       ' 1169 is A4's 11.69-inch height in hundredths of an inch.
                       Assert.Equal(1169, .BoundsHeight)
                   End With
                   objTest.TabControl.SelectedTab = objTest.pgAnswerSheet
                   Assert.Equal(CInt(1169 * objTest.AnswerSheet.PageZoom), objTest.picAnswerSheet.Height)
               End Sub)
        CloseTest()
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub PrintDocumentPrintsTheTestThenItsKey()
        ' Two jobs: the test, then its key.
        Dim objPdfs As List(Of String()) = Printed(2, Sub()
                                                          NewTest()
                                                          ClickMenu("btnPrintDocument")
                                                      End Sub)
        CloseTest()
        Assert.Equal(2, objPdfs.Count)
        Assert.Equal({1, 2, 3}, Numbers(objPdfs(0)))
        Assert.Equal({1, 2, 3}, Numbers(objPdfs(1)))
        ' The test's first page has the question but not its answer, and the key's pages have the
        ' answers, with Luna on page 3.
        Assert.Contains("Name a planet.", objPdfs(0)(0))
        Assert.DoesNotContain("Mars", objPdfs(0)(0))
        Assert.Contains("Mars", objPdfs(1)(0))
        Assert.Contains("Luna", objPdfs(1)(2))
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub PrintAnswerSheetPrintsTheSheetThenItsKey()
        Dim objPdfs As List(Of String()) = Printed(2, Sub()
                                                          NewTest()
                                                          ClickMenu("btnPrintAnswerSheet")
                                                      End Sub)
        CloseTest()
        Assert.Equal(2, objPdfs.Count)
        ' The answer sheet's first page has the Name: line, and only the key shows the answers.
        Assert.Contains("Name:", objPdfs(0)(0))
        Assert.DoesNotContain("Sun", objPdfs(0)(0))
        Assert.Contains("Sun", objPdfs(1)(0))
        Assert.Empty(Ui.Unexpected)
    End Sub

    ''' <summary>The range and the copies chosen in the print dialog: the test job, then the key job.</summary>
    <Theory>
    <InlineData("optPages", "2", "3", "1", "0", "2 3", "")>
    <InlineData("optOddPages", "", "", "1", "1", "1 3", "1 3")>
    <InlineData("optEvenPages", "", "", "0", "2", "", "2 2")>
    Public Sub PrintRangeAndCopies(ByVal strRange As String, ByVal strFrom As String, ByVal strTo As String, ByVal strTests As String, ByVal strKeys As String, ByVal strTestPages As String, ByVal strKeyPages As String)
        Dim objExpected As New List(Of String)({strTestPages, strKeyPages})
        ' Empty page lists are dropped, so the job count waited for matches; with even pages, no
        ' tests and two keys, only the key job comes, printing page 2 twice.
        objExpected.RemoveAll(Function(s) s = "")
        Dim objPdfs As List(Of String()) = Printed(objExpected.Count, Sub()
                                                                          NewTest()
                                                                          ClickMenu("btnPrintDocument")
                                                                      End Sub,
                                                   strRange, "", "txtFromPage", strFrom, "txtToPage", strTo, "updnTests", strTests, "updnKeys", strKeys, "chkCollate", "")
        CloseTest()
        Assert.Equal(objExpected, objPdfs.Select(Function(p) String.Join(" ", Numbers(p))).ToList())
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub PrintRangeBeyondTheLastPageIsRefusedAndTheDialogStaysOpen()
        ' Each showing of the print dialog takes the next To value; the single job printed holds
        ' pages 2 and 3, the range of the last value.
        Dim objTo As New Queue(Of String)({"9", "1", "3"})
        Dim strWarning As String = Nothing
        Ui.Answer = Function(f)
                        If TypeOf f Is FPrint Then
                            SetFields(f, {"optPages", "", "txtFromPage", "2", "txtToPage", objTo.Dequeue(), "updnKeys", "0"})
                            f.BeginInvoke(Sub() Ui.Press(f, "Print")) ' outside the answering timer, which must answer the warning
                            Return True
                        End If
                        strWarning = f.Text
                        For Each objPrint As FPrint In Application.OpenForms.OfType(Of FPrint)()
                            objPrint.BeginInvoke(Sub() objPrint.Tag = Nothing) ' answered again after the warning
                        Next
                        Return Ui.Press(f, "OK")
                    End Function
        Dim objPdfs As List(Of String()) = Printed(1, Sub()
                                                          NewTest()
                                                          ClickMenu("btnPrintDocument")
                                                      End Sub)
        CloseTest()
        ' The refusal comes in a message box titled Print.
        Assert.Equal("Print", strWarning)
        Assert.Equal({"2 3"}, objPdfs.Select(Function(p) String.Join(" ", Numbers(p))))
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub ApplicationPrinterFallsBackToTheDefault()
        Dim objSettings As CPrinterSettings = Ui.Workspace().ApplicationSettings.PrinterSettings
        Dim strSaved As String = objSettings.PrinterName
        ' The system's default printer, which both names below must fall back to.
        Dim strDefault As String = New Drawing.Printing.PrinterSettings().PrinterName
        Assert.NotEqual("", strDefault)
        Try
            ' An empty name and an unknown name both make GetPrinter return the default.
            For Each strName As String In {"", "No Such Printer"}
                objSettings.PrinterName = strName
                Assert.Equal(strDefault, Ui.Run(Function() MUtilities.GetPrinter()))
            Next
        Finally
            ' Puts back the application's printer name even if an assertion failed.
            objSettings.PrinterName = strSaved
        End Try
    End Sub

End Class
