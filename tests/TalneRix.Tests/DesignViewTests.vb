Imports System.Collections.Generic
Imports System.Reflection
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Jalbebex.TalneRix
Imports Xunit

''' <summary>The Design View jobs, each through TestDocument and its item editors.</summary>
Public Class DesignViewTests

    ''' <summary>
    ''' Twelve kind names, in the order the combo and the editor types checked in
    ''' AddItemCreatesEachKindAfterTheCurrentItem use. Position i here pairs with editor type i
    ''' there, so the two lists must be kept in step.
    ''' </summary>
    Private Shared ReadOnly Kinds As String() = {"Fill-in-the-Blanks", "List", "Long Answer", "Matching",
        "Multiple Choice", "Order", "Short Answer", "True False", "Divider", "Instructions", "Picture", "Section Title"}

    ''' <summary>Runs a test body on a new test tab, then closes the tab without saving.</summary>
    Private Shared Sub WithTest(ByVal body As Action(Of TestDocument))
        ' Unexpected is cleared before the run, so the emptiness check at the end covers only what
        ' this test adds to it.
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Ui.Unexpected.Clear()
        Ui.Run(Sub()
                   objWorkspace.DotNetBarManager.Items("btnNew").RaiseClick()
                   ' Clicking New selects the new tab, and that tab's title is the key into
                   ' TestDocuments, so the lookup must follow the click.
                   Dim objTest As TestDocument = objWorkspace.TestDocuments(objWorkspace.tabDocuments.SelectedTab.Title)
                   Try
                       body(objTest)
                   Finally
                       ' Closing an unsaved test asks whether to save. Answering "No" closes it
                       ' without writing a file. Answer is reset afterwards so later dialogs are
                       ' not pressed by this handler.
                       Ui.Answer = Function(f) Ui.Press(f, "No")
                       ' The body may have switched tabs, for example a nested WithTest that opens
                       ' a second test. Close acts on the selected tab, so this test's own tab
                       ' (its Parent) is reselected first.
                       objWorkspace.tabDocuments.SelectedTab = objTest.Parent
                       objWorkspace.DotNetBarManager.Items("btnClose").RaiseClick()
                       Ui.Answer = Nothing
                   End Try
               End Sub)
        ' Checked after Ui.Run returns, so it also runs after the tab has closed in the Finally
        ' block.
        Assert.Empty(Ui.Unexpected)
    End Sub

    ''' <summary>Chooses a kind in the "Select Test Items" combo, as the user does, and returns its editor.</summary>
    Private Shared Function Add(ByVal objTest As TestDocument, ByVal strKind As String) As UTestItem
        ' Every toolbar item is scanned and the loop does not stop at the match. Setting the
        ' combo's index and raising its click is what adds an item of that kind.
        For Each objItem As BaseItem In objTest.barDesignView.Items
            If objItem.Name = "cboTypes" Then
                Dim objCombo As ComboBoxItem = CType(objItem, ComboBoxItem)
                ' IndexOf gives -1 for a kind the combo does not list, and that -1 becomes the
                ' selected index.
                objCombo.SelectedIndex = objCombo.Items.IndexOf(strKind)
                objCombo.RaiseClick()
            End If
        Next
        ' The editor returned is whatever the panel shows after the click, which is the editor of
        ' the item just added.
        Return Editor(objTest)
    End Function

    Private Shared Function Editor(ByVal objTest As TestDocument) As UTestItem
        ' The panel is taken to hold the current item's editor as its first control. Navigation
        ' replaces it, so a held editor reference goes stale after moving to another item.
        Return CType(objTest.pnlItemBase.Controls(0), UTestItem)
    End Function

    ''' <summary>Clicks a button of the Design View toolbar, which must be enabled for the user.</summary>
    Private Shared Sub Design(ByVal objTest As TestDocument, ByVal strName As String)
        ' Single throws when no item, or more than one, has the name, so a misspelt name fails the
        ' test. The Enabled check stops a test from clicking a button the user could not click.
        Dim objButton As BaseItem = objTest.barDesignView.Items.Cast(Of BaseItem).Single(Function(i) i.Name = strName)
        Assert.True(objButton.Enabled, strName)
        objButton.RaiseClick()
    End Sub

    ''' <summary>Clicks an item of View > Design View, which the user reaches only while both are enabled.</summary>
    Private Shared Sub Menu(ByVal strName As String)
        ' Menu items come from the application's workspace rather than one test. They are looked
        ' up by name, so this works whichever test tab is selected.
        Dim objItems = MStartUp.Workspace.DotNetBarManager.Items
        Assert.True(objItems("btnDesignView").Enabled AndAlso objItems(strName).Enabled, strName)
        objItems(strName).RaiseClick()
    End Sub

    ''' <summary>Clicks button intIndex of an editor's toolbar (0 Update Item, 2 Cut, 3 Copy, 4 Paste, 6 Example).</summary>
    Private Shared Sub Tool(ByVal objEditor As UTestItem, ByVal intIndex As Integer, Optional ByVal strBar As String = "ToolBar")
        ' Controls.Find searches nested children and the first match is used. If nothing matches,
        ' indexing the empty result throws. The Picture editor's own bar is reached by passing
        ' "tbPic1".
        Dim objBar As ToolBar = CType(objEditor.Controls.Find(strBar, True)(0), ToolBar)
        ' The user clicks the button in the middle, which must lie inside its bar.
        Dim objRect As Rectangle = objBar.Buttons(intIndex).Rectangle
        ' The centre uses integer division. For example, a button at X 46 with width 23 has centre
        ' X 46 + 11 = 57. A button pushed past the bar's visible edge fails here with the bar name
        ' as message.
        Assert.True(objBar.ClientRectangle.Contains(objRect.X + objRect.Width \ 2, objRect.Y + objRect.Height \ 2), strBar)
        ' OnButtonClick is protected, so it is invoked through reflection with a new event
        ' argument for that button. This reaches the bar's ButtonClick handlers as a real click
        ' would.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(objBar, New Object() {New ToolBarButtonClickEventArgs(objBar.Buttons(intIndex))})
    End Sub

    ''' <summary>
    ''' The row's cells are joined with "|". A result such as "1|Multiple Choice|2|Which are even?"
    ''' reads as number, kind, marks and question text.
    ''' </summary>
    Private Shared Function Row(ByVal objTest As TestDocument, ByVal intIndex As Integer) As String
        Dim objRow As ListViewItem = objTest.ListView1.Items(intIndex)
        Return String.Join("|", objRow.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
    End Function

    Private Shared Sub Raise(ByVal objControl As Control, ByVal strMethod As String, ByVal objArgs As EventArgs)
        ' The protected On... method is looked up by name on the control's runtime type. If no
        ' such method exists, GetMethod yields Nothing and the Invoke call throws.
        objControl.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(objControl, New Object() {objArgs})
    End Sub

    ''' <summary>The text of a message box (Mono draws it rather than showing it in a control).</summary>
    Private Shared Function MessageOf(ByVal objForm As Form) As String
        Dim objField As FieldInfo = objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The private field is looked up on the form's runtime type. Where the form has no such
        ' field, the text is read through Ui.TextOf instead.
        Return If(objField Is Nothing, Ui.TextOf(objForm), CStr(objField.GetValue(objForm)))
    End Function

    <Fact>
    Public Sub AddItemCreatesEachKindAfterTheCurrentItem()
        WithTest(Sub(t)
                     ' The editor type at each position must match the kind at the same position
                     ' in Kinds.
                     Dim arrEditors As Type() = {GetType(UItemFillBlank), GetType(UItemList), GetType(UItemLongAnswer),
                         GetType(UItemMatching), GetType(UItemMultipleChoice), GetType(UItemOrder), GetType(UItemShortAnswer),
                         GetType(UItemTrueFalse), GetType(UItemDivider), GetType(UItemInstructions), GetType(UItemPicture),
                         GetType(UItemSectionTitle)}
                     For i As Integer = 0 To Kinds.Length - 1
                         ' Each add lands after the current item, which is the one just added. So
                         ' the i-th add is item i, and there are i + 1 list rows.
                         Assert.IsType(arrEditors(i), Add(t, Kinds(i)))
                         Assert.Equal(Kinds(i), t.DataItems.Item(i).Type)
                         Assert.Equal(i + 1, t.ListView1.Items.Count)
                     Next
                     ' Add Item (Ctrl+N) and View > Design View > Add New Item add the kind the combo
                     ' shows, which follows the current item, right after it.
                     Menu("btnFirstItem")
                     ' btnFirstItem has just made item 0, a Fill-in-the-Blanks, current, and the
                     ' combo now shows that kind.
                     Design(t, "btnDesignAddItem")
                     Menu("btnAddNewItem")
                     ' 12 items plus 2 added gives 14. The toolbar add inserts at 1 after current
                     ' item 0, and the menu add inserts at 2 after the new current item 1. That
                     ' pushes List from 1 to 3.
                     Assert.Equal(14, t.DataItems.Count)
                     Assert.Equal("Fill-in-the-Blanks", t.DataItems.Item(1).Type)
                     Assert.Equal("Fill-in-the-Blanks", t.DataItems.Item(2).Type)
                     Assert.Equal("List", t.DataItems.Item(3).Type)
                 End Sub)
    End Sub

    <Fact>
    Public Sub MultipleChoiceKeepsItsChoicesTicksAndMarks()
        WithTest(Sub(t)
                     Dim ed As UItemMultipleChoice = Add(t, "Multiple Choice")
                     ed.txtQuestion.Text = "Which are even?"
                     ed.txtChoice1.Text = "2"
                     ed.txtChoice2.Text = "3"
                     ed.txtChoice3.Text = "4"
                     ed.chk1.Checked = True
                     ed.chk3.Checked = True
                     ed.txtMarks.Text = "2"
                     ' Button 0, Update Item, copies the editor's fields into the item in
                     ' DataItems.
                     Tool(ed, 0)
                     Dim it As CItemMultipleChoice = t.DataItems.Item(0)
                     Assert.Equal("Which are even?", it.Text)
                     ' All six choice slots are stored, and the untouched boxes are stored as
                     ' empty strings.
                     Assert.Equal({"2", "3", "4", "", "", ""}, it.Choices.Cast(Of CChoice).Select(Function(c) c.Text))
                     Assert.Equal({True, False, True, False, False, False}, it.Choices.Cast(Of CChoice).Select(Function(c) c.Selected))
                     Assert.Equal("1|Multiple Choice|2|Which are even?", Row(t, 0))
                     ' The header total comes from the marks of the only question, "2".
                     Assert.Equal("2", t.Document.Properties.DocumentHeader.TotalMarks)
                 End Sub)
    End Sub

    <Fact>
    Public Sub TrueFalseKeepsItsChoicesAndAnswer()
        WithTest(Sub(t)
                     Dim ed As UItemTrueFalse = Add(t, "True False")
                     ed.txtQuestion.Text = "Water boils at 100 C."
                     ed.txtChoice1.Text = "Yes"
                     ed.opt1.Checked = True
                     Tool(ed, 0)
                     Dim it As CItemTrueFalse = t.DataItems.Item(0)
                     ' Only the first box was edited. The second keeps the text the editor gave
                     ' it, shown here as "False".
                     Assert.Equal({"Yes", "False"}, it.Choices.Cast(Of CChoice).Select(Function(c) c.Text))
                     Assert.True(it.Choices(0).Selected)
                     Assert.False(it.Choices(1).Selected)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ShortAnswerKeepsItsAnswerAndLines()
        WithTest(Sub(t)
                     Dim ed As UItemShortAnswer = Add(t, "Short Answer")
                     ed.txtQuestion.Text = "Capital of France?"
                     ed.txtAnswer.Text = "Paris"
                     ed.updnAnswerLines.Value = 3
                     Tool(ed, 0)
                     Dim it As CItemShortAnswer = t.DataItems.Item(0)
                     Assert.Equal("Paris", it.Answer)
                     Assert.Equal(3, it.NumberOfLines)
                 End Sub)
    End Sub

    <Fact>
    Public Sub LongAnswerKeepsItsAnswerAndPageSize()
        WithTest(Sub(t)
                     Dim ed As UItemLongAnswer = Add(t, "Long Answer")
                     ed.txtQuestion.Text = "Describe the water cycle."
                     ed.txtAnswer.Text = "Evaporation, rain."
                     ' The combo's selected index is stored directly as PageSize, so index 2 gives
                     ' PageSize 2.
                     ed.cboAnswerLength.SelectedIndex = 2
                     Tool(ed, 0)
                     Dim it As CItemLongAnswer = t.DataItems.Item(0)
                     Assert.Equal("Evaporation, rain.", it.Answer)
                     Assert.Equal(2, it.PageSize)
                 End Sub)
    End Sub

    <Fact>
    Public Sub FillInTheBlanksDoubleClickMarksTheWord()
        WithTest(Sub(t)
                     Dim ed As UItemFillBlank = Add(t, "Fill-in-the-Blanks")
                     ed.txtQuestion.Text = "The cat sat on the mat."
                     ' Position 5 lies inside "cat" (characters 4 to 6), and the double-click
                     ' turns the word under the caret into blank (1).
                     ed.txtQuestion.SelectionStart = 5
                     Raise(ed.txtQuestion, "OnDoubleClick", EventArgs.Empty)
                     ' Away and back: the next blank is numbered after the stored ones.
                     Add(t, "Divider")
                     Menu("btnPreviousItem")
                     ' Adding the Divider stored this item and showed another editor. Going back
                     ' builds a new editor, so it is fetched again.
                     ed = Editor(t)
                     ' The caret is put inside "mat". The new blank gets number 2 because blank
                     ' (1) is already in the stored answer.
                     ed.txtQuestion.SelectionStart = ed.txtQuestion.Text.IndexOf("mat")
                     Raise(ed.txtQuestion, "OnDoubleClick", EventArgs.Empty)
                     Assert.Equal("The (1)_______ sat on the (2)_______.", ed.txtQuestion.Text)
                     Assert.Equal("The (1)cat sat on the (2)mat.", ed.txtAnswer.Text)
                     Tool(ed, 0)
                     Dim it As CItemFillBlank = t.DataItems.Item(0)
                     ' The answer keeps each marked word after its number, and Words lists the
                     ' marked words in blank order.
                     Assert.Equal("The (1)cat sat on the (2)mat.", it.Answer)
                     Assert.Equal({"cat", "mat"}, it.Words.Items.Cast(Of String))
                     ' Reset puts back the question text without blanks.
                     ed.btnReset.PerformClick()
                     Assert.Equal("The cat sat on the mat.", ed.txtQuestion.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ListKeepsItsAnswers()
        WithTest(Sub(t)
                     Dim ed As UItemList = Add(t, "List")
                     ed.txtQuestion.Text = "Name three colours."
                     ed.txtListItem1.Text = "red"
                     ' Box n maps to ListItems(n - 1), so box 15 is read at index 14.
                     ed.txtListItem15.Text = "blue"
                     Tool(ed, 0)
                     Dim it As CItemList = t.DataItems.Item(0)
                     Assert.Equal("red", it.ListItems(0))
                     Assert.Equal("blue", it.ListItems(14))
                 End Sub)
    End Sub

    <Fact>
    Public Sub MatchingRandomizeKeepsEachLeftWithItsRight()
        WithTest(Sub(t)
                     Dim ed As UItemMatching = Add(t, "Matching")
                     Dim arrLeft As TextBox() = {ed.txtLeft1, ed.txtLeft2, ed.txtLeft3, ed.txtLeft4}
                     Dim arrRight As TextBox() = {ed.txtRight1, ed.txtRight2, ed.txtRight3, ed.txtRight4}
                     Dim arrPairs As String(,) = {{"dog", "bark"}, {"cat", "meow"}, {"cow", "moo"}, {"duck", "quack"}}
                     For i As Integer = 0 To 3
                         arrLeft(i).Text = arrPairs(i, 0)
                         arrRight(i).Text = arrPairs(i, 1)
                     Next
                     ' Randomize is clicked without Update Item, yet DataItems(0) is read straight
                     ' after. The click stores the pairs as well as shuffling them.
                     ed.btnRandomize.PerformClick()
                     Dim it As CItemMatching = t.DataItems.Item(0)
                     For i As Integer = 0 To 3
                         Assert.Equal(arrPairs(i, 0), it.LeftColumn(i))
                         ' Match(i) holds the one-based right row of left i as text. For example,
                         ' if "bark" lands in right row 3, Match(0) is "3" and RightColumn(2) is
                         ' "bark".
                         Assert.Equal(arrPairs(i, 1), it.RightColumn(Integer.Parse(it.Match(i)) - 1))
                     Next
                     ' With row 2 left empty, no answer may show twice, after Randomize or Randomize Items.
                     Dim arrAnswers As String() = {"bark", "moo", "quack"}
                     ' Run 1 shuffles through the editor's button and run 2 through View >
                     ' Randomize Items. Each run first adds a new Matching item after the current
                     ' one, so run 2's item is at index 2.
                     For intRun As Integer = 1 To 2
                         Dim gap As UItemMatching = Add(t, "Matching")
                         gap.txtLeft1.Text = "dog" : gap.txtRight1.Text = "bark"
                         gap.txtLeft3.Text = "cow" : gap.txtRight3.Text = "moo"
                         gap.txtLeft4.Text = "duck" : gap.txtRight4.Text = "quack"
                         Dim lstRight As IEnumerable(Of String)
                         If intRun = 1 Then
                             gap.btnRandomize.PerformClick()
                             lstRight = {gap.txtRight1, gap.txtRight2, gap.txtRight3, gap.txtRight4}.Select(Function(r) r.Text)
                         Else
                             For Each objRow As ListViewItem In t.ListView1.Items
                                 ' The right side is a comparison, so only row 2 ends up selected
                                 ' and every other row is deselected.
                                 objRow.Selected = objRow.Index = 2
                             Next
                             Ui.Answer = Function(f)
                                             ' Test Items is unticked so the rows keep their order
                                             ' and the item stays at index 2. Only the matching
                                             ' columns are shuffled.
                                             CType(f, FRandomize).chkTestItems.Checked = False
                                             CType(f, FRandomize).chkMatchElements.Checked = True
                                             Return Ui.Press(f, "OK")
                                         End Function
                             Menu("btnRandomizeItems")
                             Ui.Answer = Nothing
                             lstRight = CType(t.DataItems.Item(2), CItemMatching).RightColumn
                         End If
                         ' Blanks are dropped and the rest sorted. Equality with three distinct
                         ' answers means each right text appears exactly once.
                         Assert.Equal(arrAnswers, lstRight.Where(Function(r) r <> "").OrderBy(Function(r) r))
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub MatchingRowTwelveCountsAsAnEdit()
        WithTest(Sub(t)
                     Dim ed As UItemMatching = Add(t, "Matching")
                     ed.txtLeft1.Text = "dog"
                     ed.txtRight1.Text = "bark"
                     ' Showing the Print View draws an image. Its reference is kept to compare
                     ' after the edit.
                     t.TabControl.SelectedTab = t.pgPrintView
                     Dim objImage As Image = t.picPrintView.Image
                     t.TabControl.SelectedTab = t.pgEditView
                     ed.txtLeft12.Text = "owl"
                     ed.txtRight12.Text = "hoot"
                     t.TabControl.SelectedTab = t.pgPrintView
                     ' A different image object means typing in row 12 made the print view redraw.
                     ' The stored item holds that row at index 11.
                     Assert.NotSame(objImage, t.picPrintView.Image)
                     Dim it As CItemMatching = t.DataItems.Item(0)
                     Assert.Equal("owl", it.LeftColumn(11))
                     Assert.Equal("hoot", it.RightColumn(11))
                 End Sub)
    End Sub

    <Fact>
    Public Sub OrderEditorStoresAndShowsItsElements()
        WithTest(Sub(t)
                     Dim ed As UItemOrder = Add(t, "Order")
                     ed.txtQuestion.Text = "Put in order."
                     ed.txtOrder1.Text = "2"
                     ed.txtListItem1.Text = "second"
                     ed.txtOrder2.Text = "1"
                     ed.txtListItem2.Text = "first"
                     ed.txtMarks.Text = "3"
                     Tool(ed, 0)
                     Dim it As CItemOrder = t.DataItems.Item(0)
                     ' Take(2) limits the check to the filled rows. The stored arrays also hold
                     ' the rows left empty.
                     Assert.Equal({"2", "1"}, it.OrderItems.Take(2))
                     Assert.Equal({"second", "first"}, it.ListItems.Take(2))
                     Assert.Equal("1|Order|3|Put in order.", Row(t, 0))
                     ' Away and back: ShowItem builds a new UItemOrder from the stored item.
                     Add(t, "Divider")
                     Menu("btnPreviousItem")
                     ed = Editor(t)
                     ' The rebuilt editor shows the stored order and text in the same rows, and
                     ' the marks "3".
                     Assert.Equal("first", ed.txtListItem2.Text)
                     Assert.Equal("1", ed.txtOrder2.Text)
                     Assert.Equal("3", ed.txtMarks.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub InstructionsSectionTitleAndDividerCarryNoNumberOrMarks()
        WithTest(Sub(t)
                     Dim ins As UItemInstructions = Add(t, "Instructions")
                     ins.txtInstructions.Text = "Answer all questions."
                     Tool(ins, 0)
                     Dim st As UItemSectionTitle = Add(t, "Section Title")
                     st.txtSectionTitle.Text = "Part B"
                     st.chkNewPage.Checked = True
                     Tool(st, 0)
                     Tool(Add(t, "Divider"), 0)
                     ' Instructions store their text as the item's Text.
                     Assert.Equal("Answer all questions.", t.DataItems.Item(0).Text)
                     Assert.True(CType(t.DataItems.Item(1), CItemSectionTitle).StartNewPage)
                     ' Rows of these kinds show no number and no marks. Only the kind and the
                     ' title or text appear.
                     Assert.Equal("|Section Title||Part B", Row(t, 1))
                     Assert.Equal("|Divider||", Row(t, 2))
                 End Sub)
    End Sub

    ''' <summary>
    ''' Opens the Picture Editor from an editor's picture button, clicks its toolbar buttons in turn
    ''' (answering the file dialog with strFile) and presses OK.
    ''' </summary>
    Private Shared Sub EditPicture(ByVal objEditor As UTestItem, ByVal strFile As String, ByVal ParamArray arrButtons As String())
        ' The handler sees each modal form in turn. The Picture Editor returns at once and gets
        ' its clicks later, and every other form is treated as the file dialog.
        Ui.Answer = Function(f)
                        If TypeOf f Is FPictureEditor Then
                            ' Clicked from the editor's own message loop, so that the file dialog
                            ' it opens is answered in turn.
                            f.BeginInvoke(New MethodInvoker(
                                Sub()
                                    For Each strName As String In arrButtons
                                        For Each objItem As BaseItem In CType(f, FPictureEditor).barPicEditor.Items
                                            If objItem.Name = strName Then objItem.RaiseClick()
                                        Next
                                    Next
                                    Ui.Press(f, "OK")
                                End Sub))
                            Return True
                        End If
                        ' The file name box is taken as the first drop-down combo anywhere in the
                        ' dialog. First throws if the dialog has none.
                        Dim objName As ComboBox = AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                        objName.Text = strFile
                        Return Ui.Press(f, "Open")
                    End Function
        ' Button 0 of the picture bar opens the Picture Editor, and the handler above answers
        ' everything it shows.
        Tool(objEditor, 0, "tbPic1")
        Ui.Answer = Nothing
    End Sub

    Private Shared Function AllControls(ByVal objParent As Control) As IEnumerable(Of Control)
        ' Yields each control before its own children, recursing through every level below
        ' objParent.
        Return objParent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    <Fact>
    Public Sub PictureEditorInsertsResizesCutsAndPastesAnImage()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "talnerix-design-view.png")
        ' A blank 200 by 100 bitmap written as a PNG gives a known size to check after resizing.
        Using objBitmap As New Bitmap(200, 100)
            objBitmap.Save(strFile, Imaging.ImageFormat.Png)
        End Using
        WithTest(Sub(t)
                     Dim ed As UItemPicture = Add(t, "Picture")
                     ed.txtCaption.Text = "A box"
                     EditPicture(ed, strFile, "btnInsert", "btnIncreaseSize")
                     ' One Increase Size click takes 200 by 100 to 220 by 110, a tenth more on
                     ' each side.
                     Assert.Equal(New Size(220, 110), ed.Picture.Size)
                     Assert.NotNull(ed.pic1.Image)
                     Tool(ed, 0)
                     ' The resized picture goes into the saved test as a PNG.
                     Dim strPath As String = IO.Path.GetTempFileName()
                     Using objStream As New IO.FileStream(strPath, IO.FileMode.Create)
                         ' SaveData reports success as True and writes the test, the stored
                         ' picture included, to the stream.
                         Assert.True(t.SaveData(objStream))
                     End Using
                     Assert.Contains("<Picture>iVBOR", IO.File.ReadAllText(strPath))
                     IO.File.Delete(strPath)
                     ' Cut Image then Paste Image puts the same picture back through the clipboard.
                     EditPicture(ed, Nothing, "btnCutImage", "btnPasteImage")
                     Tool(ed, 0)
                     Dim it As CItemPicture = t.DataItems.Item(0)
                     ' After cut and paste through the clipboard, the size is still the resized
                     ' one.
                     Assert.Equal(New Size(220, 110), it.Picture.Size)
                     Assert.Equal("A box", it.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub MarksRefuseTextAndAddUpActiveQuestionsOnly()
        WithTest(Sub(t)
                     Dim strMessage As String = Nothing
                     Dim mc As UItemMultipleChoice = Add(t, "Multiple Choice")
                     ' Marks typed here are kept when the next Add stores this item.
                     mc.txtMarks.Text = "2"
                     Add(t, "Instructions")
                     Dim sa As UItemShortAnswer = Add(t, "Short Answer")
                     Ui.Answer = Function(f)
                                     strMessage = MessageOf(f)
                                     Return Ui.Press(f, "OK")
                                 End Function
                     ' Text that is not a number raises a message box. The handler records its
                     ' text and presses OK, and the box goes back to "1".
                     sa.txtMarks.Text = "x"
                     Ui.Answer = Nothing
                     Assert.Contains("Must be a numeric value.", strMessage)
                     Assert.Equal("1", sa.txtMarks.Text)
                     ' A decimal mark is accepted.
                     sa.txtMarks.Text = "3.5"
                     Dim tf As UTestItem = Add(t, "True False")
                     ' Unticking the row leaves it out of numbering and the total.
                     t.ListView1.Items(3).Checked = False
                     ' With the True False row unticked, numbering skips it ("X"), and
                     ' Instructions get no number. The total adds 2 + 3.5 = 5.5 and leaves out the
                     ' unticked row's 1.
                     Assert.Equal({"1", "", "2", "X"}, t.DataItems.Cast(Of CDataItem).Select(Function(d) d.QuestionNumber))
                     Assert.Equal("5.5", t.Document.Properties.DocumentHeader.TotalMarks)
                     Assert.Equal("X|True False|1|", Row(t, 3))
                 End Sub)
    End Sub

    <Fact>
    Public Sub CutCopyPasteTextActOnTheLastFocusedBox()
        WithTest(Sub(t)
                     Dim ed As UItemShortAnswer = Add(t, "Short Answer")
                     ed.txtQuestion.Text = "Hello world"
                     ed.txtQuestion.Focus()
                     ed.txtQuestion.Select(0, 6)
                     ' Button 2 cuts the first six characters, "Hello ", which leaves "world".
                     Tool(ed, 2)
                     Assert.Equal("world", ed.txtQuestion.Text)
                     ed.txtAnswer.Focus()
                     ' Button 4 pastes into the box that last had focus, now the answer.
                     Tool(ed, 4)
                     Assert.Equal("Hello ", ed.txtAnswer.Text)
                     ed.txtAnswer.SelectAll()
                     Tool(ed, 3)
                     ed.txtQuestion.Focus()
                     ed.txtQuestion.Select(0, 0)
                     ' Button 3 copied the whole answer, and pasting it at the question's start
                     ' gives "Hello world".
                     Tool(ed, 4)
                     Assert.Equal("Hello world", ed.txtQuestion.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ExampleShowsTheBalloonForEachKind()
        WithTest(Sub(t)
                     For Each strKind As String In Kinds
                         Dim ed As UTestItem = Add(t, strKind)
                         ' The last button is Example, whatever the bar's button count for that
                         ' kind.
                         Tool(ed, CType(ed.Controls.Find("ToolBar", True)(0), ToolBar).Buttons.Count - 1)
                         Assert.True(ed.HelpBalloon.Visible, strKind)
                         Assert.NotNull(ed.HelpBalloon.Label.Image)
                         Ui.Press(ed.HelpBalloon, "Close")
                         ' Pressing Close on the balloon disposes it, so each kind opens a fresh
                         ' one.
                         Assert.True(ed.HelpBalloon.IsDisposed, strKind)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub NavigationShowsTheChosenItem()
        WithTest(Sub(t)
                     For Each strKind As String In {"List", "Order", "Matching"}
                         Add(t, strKind)
                     Next
                     ' Items are List, Order, Matching. First shows List and Next shows Order.
                     ' Last then Previous move from Matching back to Order.
                     Design(t, "btnDesignFirstItem")
                     Assert.IsType(Of UItemList)(Editor(t))
                     Design(t, "btnDesignNextItem")
                     Assert.IsType(Of UItemOrder)(Editor(t))
                     Menu("btnLastItem")
                     Assert.IsType(Of UItemMatching)(Editor(t))
                     Menu("btnPreviousItem")
                     Assert.IsType(Of UItemOrder)(Editor(t))
                     ' A click on a row and the arrow keys in the list.
                     t.ListView1.SelectedItems.Clear()
                     t.ListView1.Items(0).Selected = True
                     ' With only row 0 selected, a left mouse-up in the list shows that row's
                     ' item.
                     Raise(t.ListView1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 60, 5, 0))
                     Assert.IsType(Of UItemList)(Editor(t))
                     t.ListView1.SelectedItems.Clear()
                     t.ListView1.Items(2).Selected = True
                     ' With row 2 selected, releasing Down shows Matching, the selected row.
                     Raise(t.ListView1, "OnKeyUp", New KeyEventArgs(Keys.Down))
                     Assert.IsType(Of UItemMatching)(Editor(t))
                 End Sub)
    End Sub

    <Fact>
    Public Sub MoveItemUpAndDownReorderAndRenumber()
        WithTest(Sub(t)
                     For Each strKind As String In {"List", "Instructions", "Order"}
                         Add(t, strKind)
                     Next
                     ' Order, the current item at 2, moves to 1. As the second numbered row it
                     ' becomes question 2, with its default 1 mark.
                     Menu("btnMoveItemUp")
                     Assert.Equal({"List", "Order", "Instructions"}, t.DataItems.Cast(Of CDataItem).Select(Function(d) d.Type))
                     Assert.Equal("2|Order|1|", Row(t, 1))
                     Design(t, "btnDesignMoveItemUp")
                     ' Up to 0 then down to 1, and the menu's Move Down takes it back to 2. The
                     ' shown editor follows the item.
                     Design(t, "btnDesignMoveItemDown")
                     Menu("btnMoveItemDown")
                     Assert.Equal({"List", "Instructions", "Order"}, t.DataItems.Cast(Of CDataItem).Select(Function(d) d.Type))
                     Assert.IsType(Of UItemOrder)(Editor(t))
                     ' What was typed into the shown item moves with it.
                     CType(Editor(t), UItemOrder).txtQuestion.Text = "Put in order."
                     Menu("btnMoveItemUp")
                     ' The question typed without Update Item is stored before the move, so it
                     ' travels with the item.
                     Assert.Equal("Put in order.", CType(t.DataItems.Item(1), CItemOrder).Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CutCopyPasteAndDeleteItemsAlsoIntoAnotherTest()
        WithTest(Sub(t)
                     For Each strKind As String In {"List", "Order", "Matching"}
                         Add(t, strKind)
                     Next
                     ' Copy the last row, paste after the first selected row (the first).
                     Menu("btnCopyItems")
                     Menu("btnFirstItem")
                     Menu("btnPasteItems")
                     Assert.Equal({"List", "Matching", "Order", "Matching"}, t.DataItems.Cast(Of CDataItem).Select(Function(d) d.Type))
                     Menu("btnLastItem")
                     ' Last selects row 3 and Cut removes it, leaving List, Matching, Order.
                     Design(t, "btnDesignCutItem")
                     Assert.Equal(3, t.DataItems.Count)
                     ' Delete then removes Order, the last row after the cut.
                     Design(t, "btnDesignDeleteItem")
                     Assert.Equal({"List", "Matching"}, t.DataItems.Cast(Of CDataItem).Select(Function(d) d.Type))
                     ' The cut item pastes into another open test, at the top of its empty list.
                     WithTest(Sub(other)
                                  ' The clipboard still holds the cut Matching item. Pasting into
                                  ' the nested test's empty list puts it first and shows its
                                  ' editor.
                                  Menu("btnPasteItems")
                                  Assert.Equal("Matching", other.DataItems.Item(0).Type)
                                  Assert.IsType(Of UItemMatching)(Editor(other))
                              End Sub)
                 End Sub)
    End Sub

    <Fact>
    Public Sub RandomizeKeepsEachAnswerWithItsChoice()
        WithTest(Sub(t)
                     Dim mc As UItemMultipleChoice = Add(t, "Multiple Choice")
                     mc.txtChoice1.Text = "right"
                     mc.txtChoice2.Text = "wrong1"
                     mc.txtChoice3.Text = "wrong2"
                     mc.chk1.Checked = True
                     Dim od As UItemOrder = Add(t, "Order")
                     od.txtOrder1.Text = "1"
                     od.txtListItem1.Text = "one"
                     od.txtOrder2.Text = "2"
                     od.txtListItem2.Text = "two"
                     od.txtOrder3.Text = "3"
                     od.txtListItem3.Text = "three"
                     For Each objRow As ListViewItem In t.ListView1.Items
                         ' Every row is selected so the randomize dialog works on both items.
                         objRow.Selected = True
                     Next
                     Ui.Answer = Function(f)
                                     Dim r As FRandomize = f
                                     r.chkTestItems.Checked = True
                                     r.chkChoiceElements.Checked = True
                                     r.chkOrderElements.Checked = True
                                     Return Ui.Press(f, "OK")
                                 End Function
                     Menu("btnRandomizeItems")
                     Ui.Answer = Nothing
                     Dim it As CItemMultipleChoice = t.DataItems.Cast(Of CDataItem).OfType(Of CItemMultipleChoice).Single()
                     ' Exactly one choice is still ticked and it is "right", so the tick moved
                     ' with its choice.
                     Assert.Equal({"right"}, it.Choices.Cast(Of CChoice).Where(Function(c) c.Selected).Select(Function(c) c.Text))
                     Dim ord As CItemOrder = t.DataItems.Cast(Of CDataItem).OfType(Of CItemOrder).Single()
                     For i As Integer = 0 To 2
                         ' OrderItems(i) is the one-based place of ListItems(i). For example, if
                         ' "three" lands in row 0, its order "3" picks index 2, "three".
                         Assert.Equal({"one", "two", "three"}(Integer.Parse(ord.OrderItems(i)) - 1), ord.ListItems(i))
                     Next
                     ' Shuffling neither adds nor drops items.
                     Assert.Equal(2, t.DataItems.Count)
                 End Sub)
    End Sub

    <Fact>
    Public Sub InsertSymbolPastesAtTheCaretOfTheLastField()
        WithTest(Sub(t)
                     Dim ed As UItemShortAnswer = Add(t, "Short Answer")
                     ed.txtAnswer.Text = "x  y"
                     ed.txtAnswer.Focus()
                     ' A zero-length selection puts the caret between the two spaces, at position
                     ' 2.
                     ed.txtAnswer.Select(2, 0)
                     Ui.Answer = Function(f)
                                     Dim s As FSymbols = f
                                     s.cboCharacterSets.Text = "Greek"
                                     ' A left mouse-up near the grid's top-left corner picks a
                                     ' Greek symbol before Insert is pressed.
                                     Raise(s.picGrid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                     Return Ui.Press(f, "Insert")
                                 End Function
                     Menu("btnInsertSymbol")
                     Ui.Answer = Nothing
                     ' One symbol went in at the caret. Length goes from 4 to 5, "x " is
                     ' unchanged, and position 2 is no longer a space.
                     Assert.Equal(5, ed.txtAnswer.Text.Length)
                     Assert.Equal("x ", ed.txtAnswer.Text.Substring(0, 2))
                     Assert.NotEqual(" "c, ed.txtAnswer.Text(2))
                 End Sub)
    End Sub

End Class
