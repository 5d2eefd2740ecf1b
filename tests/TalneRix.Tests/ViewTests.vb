Imports System.Drawing
Imports System.Drawing.Design
Imports System.IO
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Jalbebex.TalneRix
Imports Xunit

''' <summary>Document View and Answer Sheet View: layout, key, pages, zoom and the settings grids.</summary>
Public Class ViewTests

    ''' <summary>Runs a check on a new test made by File > New, then closes it without saving.</summary>
    Private Shared Sub WithNewTest(ByVal check As Action(Of TestDocument))
        ' The Unexpected count is taken first, so only dialogs left unanswered during this check
        ' fail the test, not ones recorded by earlier tests.
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim intUnexpected As Integer = Ui.Unexpected.Count
        Ui.Run(Sub()
                   ' File > New selects the new test's tab, so the selected tab's title is the key
                   ' of the TestDocument handed to check.
                   objWorkspace.DotNetBarManager.Items("btnNew").RaiseClick()
                   ' The close runs in Finally, so a failed check still removes its test and
                   ' leaves the shared window as it found it.
                   Try
                       check(objWorkspace.TestDocuments(objWorkspace.tabDocuments.SelectedTab.Title))
                   Finally
                       ' Close's save prompt opens modally on this same thread; its message loop
                       ' still runs Ui's timer, which hands the dialog to this Answer, pressing No
                       ' so nothing is saved.
                       Ui.Answer = Function(f) Ui.Press(f, "No")
                       objWorkspace.DotNetBarManager.Items("btnClose").RaiseClick()
                       ' Cleared so that a later dialog no test expects is recorded in Unexpected
                       ' instead of being answered No.
                       Ui.Answer = Nothing
                   End Try
               End Sub)
        ' Equal counts mean the save prompt was answered and no other dialog went unanswered.
        Assert.Equal(intUnexpected, Ui.Unexpected.Count)
    End Sub

    ''' <summary>Adds an item as the user does: picks its kind in "Select Test Items", then fills the editor's fields.</summary>
    Private Shared Sub AddItem(ByVal objTest As TestDocument, ByVal strKind As String, ParamArray fields() As String)
        ' The Design View bar holds exactly one combo box, the item-kind picker; Single throws if
        ' there is none or more than one, and the click after the selection adds the item.
        Dim objCombo As ComboBoxItem = objTest.barDesignView.Items.Cast(Of BaseItem)().OfType(Of ComboBoxItem)().Single()
        objCombo.SelectedIndex = objCombo.Items.IndexOf(strKind)
        objCombo.RaiseClick()
        ' fields holds name and value pairs, so it steps by two; for example "txtMarks", "2" sets
        ' that field's Text to 2, while a check box or option button is only switched on and its
        ' value is ignored.
        For i As Integer = 0 To fields.Length - 1 Step 2
            ' Controls.Find searches the editor's children at every depth; Single fails the test
            ' when the name is missing or found twice.
            Dim objField As Control = objTest.pnlItemBase.Controls.Find(fields(i), True).Single()
            If TypeOf objField Is CheckBox Then
                CType(objField, CheckBox).Checked = True
            ElseIf TypeOf objField Is RadioButton Then
                CType(objField, RadioButton).Checked = True
            ElseIf TypeOf objField Is NumericUpDown Then
                ' The text is converted to Decimal; a value outside the control's Minimum and
                ' Maximum makes the set throw.
                CType(objField, NumericUpDown).Value = CDec(fields(i + 1))
            Else
                objField.Text = fields(i + 1)
            End If
        Next
    End Sub

    ''' <summary>One item of each of the twelve kinds; the section title starts a new page.</summary>
    Private Shared Sub AddEveryKind(ByVal objTest As TestDocument)
        ' The order decides the pages: the nine kinds and the divider fill page one, then the
        ' new-page section title carries itself and the picture onto page two.
        AddItem(objTest, "Instructions", "txtInstructions", "Answer all questions.")
        AddItem(objTest, "Multiple Choice", "txtQuestion", "Sky colour?", "txtMarks", "2", "txtChoice1", "Blue", "chk1", "", "txtChoice2", "Green")
        AddItem(objTest, "True False", "txtQuestion", "The earth is round.", "opt1", "")
        AddItem(objTest, "Short Answer", "txtQuestion", "Name a planet.", "txtAnswer", "Mars")
        AddItem(objTest, "Long Answer", "txtQuestion", "Describe rain.", "txtAnswer", "Water falls.", "txtMarks", "3")
        AddItem(objTest, "Fill-in-the-Blanks", "txtQuestion", "The (1)_______ sat.", "txtAnswer", "The (1)cat sat.")
        AddItem(objTest, "List", "txtQuestion", "Two fruits.", "txtListItem1", "Apple", "txtListItem2", "Pear")
        AddItem(objTest, "Matching", "txtQuestion", "Match.", "txtLeft1", "Dog", "txtRight1", "Bark", "txtLeft2", "Cat", "txtRight2", "Meow")
        AddItem(objTest, "Order", "txtQuestion", "Order.", "txtListItem1", "One", "txtOrder1", "1", "txtListItem2", "Two", "txtOrder2", "2")
        AddItem(objTest, "Divider")
        AddItem(objTest, "Section Title", "txtSectionTitle", "Part B", "chkNewPage", "")
        ' Added last because the line after it takes pnlItemBase.Controls(0) as the picture
        ' editor.
        AddItem(objTest, "Picture", "txtCaption", "A picture")
        ' What the picture editor hands back to the editor on OK.
        CType(objTest.pnlItemBase.Controls(0), UItemPicture).Picture = New Bitmap(200, 100)
    End Sub

    ''' <summary>
    ''' Clicks a toolbar button by its name through the shared window's bar manager, the same route
    ''' a user's click takes.
    ''' </summary>
    Private Shared Sub Click(ByVal strItem As String)
        Ui.Workspace().DotNetBarManager.Items(strItem).RaiseClick()
    End Sub

    ''' <summary>Pixels of the view's image in the key colour (red).</summary>
    Private Shared Function RedPixels(ByVal objPicture As PictureBox) As Integer
        ' The cast fails if the view ever holds an Image that is not a Bitmap.
        Dim objImage As Bitmap = CType(objPicture.Image, Bitmap)
        Dim intCount As Integer = 0
        ' Samples every second pixel in each direction, a quarter of the image; a 595 by 770 page
        ' gives 298 by 385 samples.
        For x As Integer = 0 To objImage.Width - 1 Step 2
            For y As Integer = 0 To objImage.Height - 1 Step 2
                Dim c As Color = objImage.GetPixel(x, y)
                ' Black or grey text never passes, since its three channels are equal; SteelBlue,
                ' with red at 70, stays below the 150 threshold too.
                If c.R > 150 AndAlso c.G < 100 AndAlso c.B < 100 Then intCount += 1
            Next
        Next
        Return intCount
    End Function

    ''' <summary>The .tst text that File > Save writes for the test (TestDocument.SaveData).</summary>
    Private Shared Function SavedText(ByVal objTest As TestDocument) As String
        ' GetTempFileName creates an empty file, FileMode.Create truncates it, and it is deleted
        ' after reading so the run leaves none behind.
        Dim strPath As String = Path.GetTempFileName()
        Using objStream As New FileStream(strPath, FileMode.Create)
            ' SaveData must report success; the Using block closes the stream before the text is
            ' read back.
            Assert.True(objTest.SaveData(objStream))
        End Using
        Dim strText As String = File.ReadAllText(strPath)
        File.Delete(strPath)
        Return strText
    End Function

    Private Shared Function GridItem(ByVal objGrid As PropertyGrid, ByVal strLabel As String) As GridItem
        ' SelectedGridItem may be any row, so climbing Parent to the root makes the search start
        ' from the top level wherever the selection sits.
        Dim objRoot As GridItem = objGrid.SelectedGridItem
        Do While objRoot.Parent IsNot Nothing
            objRoot = objRoot.Parent
        Loop
        ' Only top-level rows are searched; Single throws when no row, or more than one, has the
        ' label, so nested rows are reached through their section.
        Return objRoot.GridItems.Cast(Of GridItem)().Single(Function(g) g.Label = strLabel)
    End Function

    <Fact>
    Public Sub DocumentViewLaysOutEveryActiveItemOnItsPages()
        ' The assertions read the Document after the print view tab is selected, with all twelve
        ' kinds active.
        WithNewTest(Sub(t)
                        AddEveryKind(t)
                        t.TabControl.SelectedTab = t.pgPrintView

                        Assert.Equal(12, t.Document.Items.Count)
                        ' Ten items on page one; the Section Title with New Page starts page two,
                        ' and the Picture follows it there.
                        Assert.Equal(2, t.Document.Pages.Count)
                        Assert.Equal(10, t.Document.Pages(0).Items.Count)
                        Assert.Equal("Section Title", t.Document.Pages(1).Items(0).Type)
                        Assert.Equal("Picture", t.Document.Pages(1).Items(1).Type)
                        ' The document header's fourth field carries the marks total, 11 for these
                        ' items.
                        Assert.Contains("Total Marks: 11", t.Document.Properties.DocumentHeader.Field4)
                        ' 595 by 770 is the page image at the starting zoom; the answer sheet test
                        ' expects the same size.
                        Assert.Equal(New Size(595, 770), t.picPrintView.Image.Size)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ASectionThatStartsANewPageAtTheTopLeavesNoBlankPage()
        WithNewTest(Sub(t)
                        ' The new-page section title is the first item; with nothing before it, no
                        ' page break is made, so both items share one page.
                        AddItem(t, "Section Title", "txtSectionTitle", "Part A", "chkNewPage", "")
                        AddItem(t, "Short Answer", "txtQuestion", "Name a planet.")
                        t.TabControl.SelectedTab = t.pgPrintView

                        Assert.Equal(1, t.Document.Pages.Count)
                        Assert.Equal(2, t.Document.Pages(0).Items.Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub AnswerSheetViewHasARowForEachAnsweredItem()
        WithNewTest(Sub(t)
                        AddEveryKind(t)
                        ' The answer sheet counts only the items that take an answer, out of the
                        ' same twelve.
                        t.TabControl.SelectedTab = t.pgAnswerSheet

                        ' Instructions and pictures have nothing to answer.
                        Assert.Equal(10, t.AnswerSheet.Items.Count)
                        Assert.Equal(1, t.AnswerSheet.Pages.Count)
                        ' The answer sheet's page header takes room even with its default
                        ' settings.
                        Assert.True(t.AnswerSheet.Pages(0).Header.Height > 0)
                        Assert.Equal(New Size(595, 770), t.picAnswerSheet.Image.Size)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ViewKeyDrawsTheAnswersInTheKeyColour()
        WithNewTest(Sub(t)
                        AddItem(t, "Multiple Choice", "txtQuestion", "Sky colour?", "txtChoice1", "Blue", "chk1", "", "txtChoice2", "Green")
                        AddItem(t, "Short Answer", "txtQuestion", "Name a planet.", "txtAnswer", "Mars")

                        t.TabControl.SelectedTab = t.pgPrintView
                        ' The key is off at first, so no sampled pixel is red.
                        Assert.Equal(0, RedPixels(t.picPrintView))
                        Click("btnDocViewKey")
                        ' More than twenty sampled pixels demands the answers were drawn in the
                        ' key colour, not a stray red pixel.
                        Assert.True(RedPixels(t.picPrintView) > 20)
                        ' A name that is no colour is refused, so the key keeps its colour; a known name is taken.
                        t.Document.Properties.KeyColor = "Blurple"
                        Assert.Equal("Red", t.Document.Properties.KeyColor)
                        Assert.True(RedPixels(t.picPrintView) > 20)
                        ' SteelBlue is accepted, and the key drawn in it no longer counts as red.
                        t.Document.Properties.KeyColor = "SteelBlue"
                        Assert.Equal(0, RedPixels(t.picPrintView))
                        ' Red again before the key is turned off, so the zero count that follows
                        ' comes from the toggle and not from the colour.
                        t.Document.Properties.KeyColor = "Red"
                        ' The key button toggles: this second click turns the key off.
                        Click("btnDocViewKey")
                        Assert.Equal(0, RedPixels(t.picPrintView))

                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        Assert.Equal(0, RedPixels(t.picAnswerSheet))
                        ' Each view has its own key button; turning the print view's key on and
                        ' off leaves the answer sheet's key off.
                        Click("btnAnsViewKey")
                        Assert.True(RedPixels(t.picAnswerSheet) > 20)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PagesAndZoomMoveThroughBothViews()
        WithNewTest(Sub(t)
                        AddItem(t, "Short Answer", "txtQuestion", "First page.")
                        AddItem(t, "Section Title", "txtSectionTitle", "Part B", "chkNewPage", "")
                        AddItem(t, "Short Answer", "txtQuestion", "Second page.")
                        t.TabControl.SelectedTab = t.pgPrintView

                        ' Two pages with zero-based PageCurrent: Next stops at the last page,
                        ' index 1, so the second click leaves it there.
                        Click("btnDocNextPage")
                        Assert.Equal(1, t.Document.PageCurrent)
                        Click("btnDocNextPage")
                        Assert.Equal(1, t.Document.PageCurrent)
                        Click("btnDocFirstPage")
                        Assert.Equal(0, t.Document.PageCurrent)
                        Click("btnDocLastPage")
                        Assert.Equal(1, t.Document.PageCurrent)
                        Click("btnDocPreviousPage")
                        Assert.Equal(0, t.Document.PageCurrent)

                        For i As Integer = 1 To 5
                            ' The width starts at 595 and each zoom-in adds 85: 680, 765, 850;
                            ' that is the largest, so the last two clicks change nothing and the
                            ' button is disabled.
                            Click("btnDocZoomIn")
                        Next
                        Assert.Equal(850, t.picPrintView.Width)
                        Assert.False(Ui.Workspace().DotNetBarManager.Items("btnDocZoomIn").Enabled)
                        Click("btnDocZoomOut")
                        ' One zoom-out steps back 85, from 850 to 765.
                        Assert.Equal(765, t.picPrintView.Width)

                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        ' The answer sheet keeps its own zoom, still at 595, so one zoom-out gives
                        ' 510.
                        Click("btnAnsZoomOut")
                        Assert.Equal(510, t.picAnswerSheet.Width)
                        ' Two short answers fit one answer sheet page, so Next leaves it on page
                        ' 0.
                        Click("btnAnsNextPage")
                        Assert.Equal(0, t.AnswerSheet.PageCurrent)
                    End Sub)
    End Sub

    <Fact>
    Public Sub DocumentSettingsGridEditsTheLayoutAndIsSaved()
        WithNewTest(Sub(t)
                        AddItem(t, "Short Answer", "txtQuestion", "Name a planet.")
                        t.TabControl.SelectedTab = t.pgPrintView
                        Dim objGrid As PropertyGrid = t.PropertyGrid1
                        ' While the print view is shown, the grid edits the Document's own
                        ' properties object.
                        Assert.Same(t.Document.Properties, objGrid.SelectedObject)

                        For Each strSection As String In {"Marks", "Document Header", "Page Header", "Page Footer"}
                            ' The section name is the assertion's message, so a failure tells
                            ' which section is not expandable.
                            Assert.True(GridItem(objGrid, strSection).Expandable, strSection)
                        Next
                        Assert.Contains("Page Numbering", GridItem(objGrid, "Page Footer").GridItems.Cast(Of GridItem)().Select(Function(g) g.Label))
                        Dim objColumns As GridItem = GridItem(objGrid, "Columns")
                        ' The Columns converter offers 1 and 2 as its standard values for the
                        ' document.
                        Assert.Equal({"1", "2"}, objColumns.PropertyDescriptor.Converter.GetStandardValues().Cast(Of String)())
                        Assert.IsType(Of EditorFont)(GridItem(objGrid, "Question Font").PropertyDescriptor.GetEditor(GetType(UITypeEditor)))
                        Assert.IsType(Of EditorColor)(GridItem(objGrid, "Key Color").PropertyDescriptor.GetEditor(GetType(UITypeEditor)))

                        Dim objOldImage As Image = t.picPrintView.Image
                        ' Set through the PropertyDescriptor as the grid does; a new image object
                        ' shows the view was drawn again, and the saved .tst holds the value as a
                        ' String property.
                        objColumns.PropertyDescriptor.SetValue(objGrid.SelectedObject, "2")
                        Assert.NotSame(objOldImage, t.picPrintView.Image)
                        Assert.Contains("<Property Name=""Columns"" Type=""String"" Value=""2"" />", SavedText(t))
                    End Sub)
    End Sub

    <Fact>
    Public Sub AnswerSheetSettingsGridEditsTheHeaderAndIsSaved()
        WithNewTest(Sub(t)
                        AddItem(t, "Short Answer", "txtQuestion", "Name a planet.")
                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        Dim objGrid As PropertyGrid = t.PropertyGrid1
                        Assert.Same(t.AnswerSheet.Properties, objGrid.SelectedObject)
                        Assert.True(GridItem(objGrid, "Footer").Expandable)

                        Dim intHeight As Integer = t.AnswerSheet.Pages(0).Header.Height
                        ' Instructions is a row nested under Header, so its value is set on the
                        ' Header object, not on Properties.
                        Dim objInstructions As GridItem = GridItem(objGrid, "Header").GridItems.Cast(Of GridItem)().Single(Function(g) g.Label = "Instructions")
                        objInstructions.PropertyDescriptor.SetValue(t.AnswerSheet.Properties.Header, "Fill in one bubble.")
                        ' A taller header shows the answer sheet was laid out again after the
                        ' edit.
                        Assert.True(t.AnswerSheet.Pages(0).Header.Height > intHeight)
                        Assert.Contains("Value=""Fill in one bubble.""", SavedText(t))
                    End Sub)
    End Sub

    ''' <summary>TestDocument finds the grid's sections by their labels to keep them open across views.</summary>
    <Fact>
    Public Sub GridSectionsStayExpandedAcrossViews()
        WithNewTest(Sub(t)
                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        ' Each view shows its own sections in the same grid; each expanded section
                        ' must still be open after a trip to the other view and back.
                        GridItem(t.PropertyGrid1, "Header").Expanded = True
                        t.TabControl.SelectedTab = t.pgPrintView
                        GridItem(t.PropertyGrid1, "Page Header").Expanded = True
                        ' Page Footer stays closed, so opening one section does not open the
                        ' others.
                        Assert.False(GridItem(t.PropertyGrid1, "Page Footer").Expanded)
                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        Assert.True(GridItem(t.PropertyGrid1, "Header").Expanded)
                        t.TabControl.SelectedTab = t.pgPrintView
                        Assert.True(GridItem(t.PropertyGrid1, "Page Header").Expanded)
                        ' Both sections are collapsed again before the test closes.
                        GridItem(t.PropertyGrid1, "Page Header").Expanded = False
                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        GridItem(t.PropertyGrid1, "Header").Expanded = False
                        t.TabControl.SelectedTab = t.pgEditView
                    End Sub)
    End Sub

    <Fact>
    Public Sub ItemsFillEachColumnBeforeTheNextAndThenAPage()
        WithNewTest(Sub(t)
                        ' Forty short answers with three answer lines each fill more than two
                        ' pages in one column, so two columns can lay them out on fewer pages.
                        For i As Integer = 1 To 40
                            AddItem(t, "Short Answer", "txtQuestion", "Question " & i, "updnAnswerLines", "3")
                        Next
                        t.TabControl.SelectedTab = t.pgPrintView
                        Dim intOneColumn As Integer = t.Document.Pages.Count
                        ' Setting Columns on Properties lays the view out again, as the page count
                        ' read next shows.
                        t.Document.Properties.Columns = "2"
                        Assert.True(intOneColumn > 2)
                        Assert.True(t.Document.Pages.Count < intOneColumn)

                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        For Each strColumns As String In {"1", "2", "3", "4"}
                            t.AnswerSheet.Properties.Columns = strColumns
                            ' Each column has one right edge for the number labels, so N columns
                            ' give N distinct edges; Distinct keeps the order items appear in, so
                            ' matching the sorted list means each column fills before the next one
                            ' to its right.
                            Dim objLefts = t.AnswerSheet.Pages(0).Items.Cast(Of CAnsShtShortAnswer)().Select(Function(a) a.NumberLabel.Left + a.NumberLabel.Width).Distinct().ToList()
                            Assert.Equal(CInt(strColumns), objLefts.Count)
                            Assert.Equal(objLefts.OrderBy(Function(x) x), objLefts)
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub OnlyActiveItemsAreNumberedAndShown()
        WithNewTest(Sub(t)
                        AddItem(t, "Short Answer", "txtQuestion", "One")
                        AddItem(t, "Short Answer", "txtQuestion", "Left out")
                        AddItem(t, "Short Answer", "txtQuestion", "Two")
                        ' Unchecking the middle item in the list makes it inactive; numbering
                        ' skips it, so "Two" is numbered 2.
                        t.ListView1.Items(1).Checked = False

                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        Assert.Equal({"1.", "2."}, t.AnswerSheet.Items.Cast(Of CAnsShtShortAnswer)().Select(Function(a) a.NumberLabel.Text))
                        t.TabControl.SelectedTab = t.pgPrintView
                        Assert.Equal(2, t.Document.Items.Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub AnswerSheetHeaderIsAsTallAsItsContent()
        WithNewTest(Sub(t)
                        AddItem(t, "Short Answer", "txtQuestion", "One")
                        t.TabControl.SelectedTab = t.pgAnswerSheet
                        Dim objHeader As CAnsShtHeaderProperties = t.AnswerSheet.Properties.Header
                        Dim intTop As Integer = t.AnswerSheet.Properties.MarginsTop
                        ' Read again after each change, since each header edit moves the first
                        ' item.
                        Dim FirstTop = Function() CType(t.AnswerSheet.Pages(0).Items(0), CAnsShtShortAnswer).NumberLabel.Top

                        Dim intFields As Integer = t.AnswerSheet.Pages(0).Header.Height
                        ' The first item sits at or below the top margin plus the header height.
                        Assert.True(FirstTop() >= intTop + intFields)
                        objHeader.Instructions = "Fill in one bubble." & vbCrLf & "Use a pencil."
                        Dim intInstructions As Integer = t.AnswerSheet.Pages(0).Header.Height
                        ' Two lines of instructions must add more than one line's height of the
                        ' instructions font.
                        Assert.True(intInstructions > intFields + objHeader.MyInstructionsFont.Height)
                        Assert.True(FirstTop() >= intTop + intInstructions)
                        objHeader.Visible = "No"
                        ' Visible takes the text "No", not a Boolean; the header then has no
                        ' height and the first item moves up into its room.
                        Assert.Equal(0, t.AnswerSheet.Pages(0).Header.Height)
                        Assert.True(FirstTop() < intTop + intFields)
                    End Sub)
    End Sub

End Class
