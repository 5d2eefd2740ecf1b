' Lays out a printable document of question items and prints it. BuildView turns the active
' DataItems entries into layout objects and flows them down columns and across pages. DrawPage or
' the PrintPage handler then renders the resulting Pages. Page geometry comes from Properties,
' which PageSetup, the printer-change handler and SetPrintSettings fill from PrintDoc, so the
' pages only follow new paper after BuildView runs again. WriteProperties saves Properties and its
' Marks, DocumentHeader, PageHeader and Footer objects as Property elements, and the five Read
' methods restore them by reading the Name, Type and Value attributes in that order. Print runs
' one job for test copies and one for key copies, sharing a zero-based page index and a key flag
' with the PrintPage handler through private fields.
Option Explicit On
Option Strict On

Imports System.Drawing.Printing
Imports ZallaLor.TalneRix.MyEventArgs
Imports ZallaLor.TalneRix

Namespace ZallaLor.TalneRix

    ''' <summary>
    ''' Owns both the model (DataItems, Properties) and the layout built from it (Items, Pages).
    ''' Items and Pages are cleared and refilled on each BuildView, so anything placed in them
    ''' directly is replaced on the next rebuild.
    ''' </summary>
    Public Class Document
        ''' <summary>
        ''' Laid-out pages in order, where index 0 is page 1. BuildView always leaves at least one
        ''' page, even when no entry is active.
        ''' </summary>
        Public Pages As New CDocPageCollection
        ''' <summary>
        ''' Layout objects built from the active DataItems entries, in DataItems order. The page
        ''' loop walks this list by index and hands each object to one page.
        ''' </summary>
        Public Items As New CDocumentItemCollection
        ''' <summary>
        ''' Source entries to lay out. This field is not created here, so it must be assigned before
        ''' BuildView, which enumerates it twice.
        ''' </summary>
        Public DataItems As CDataItemCollection
        ''' <summary>
        ''' Page geometry, fonts, colors, spacing and layout options, mostly held as strings that
        ''' BuildView parses. It is also the object graph that WriteProperties saves.
        ''' </summary>
        Public Properties As DocProperties = New DocProperties()
        ''' <summary>
        ''' Declared WithEvents so PrintDoc_PrintPage receives each page request. Its printer and
        ''' page settings are shared by page setup, printing and the printer-change handler.
        ''' </summary>
        Public WithEvents PrintDoc As New PrintDocument
        ''' <summary>
        ''' Zero-based index into Pages of the next page to print. Print sets it from FromPage
        ''' before each job, and the PrintPage handler advances it and resets it to 0 at the end.
        ''' </summary>
        Private m_PrintPageCount As Integer
        ''' <summary>
        ''' True when the dialog asked for odd or even pages only and the document has more than one
        ''' page. It makes the PrintPage handler step the index by two.
        ''' </summary>
        Private m_blnEvenOrOddPages As Boolean
        ' Non-Serialized Values
        Public PageZoom As Single = 0.7
        ''' <summary>
        ''' Zero-based index of the page DrawPage shows, drawn at the PageZoom scale. BuildView
        ''' pulls it back to the last page when the page count shrinks.
        ''' </summary>
        Public PageCurrent As Integer
        ''' <summary>
        ''' When True, DrawPage asks the page to draw its key view. Printing uses m_blnKeyPrint
        ''' instead.
        ''' </summary>
        Public KeyView As Boolean
        ''' <summary>
        ''' Key flag for the running print job: False for test copies and True for key copies. The
        ''' PrintPage handler reads it for every page.
        ''' </summary>
        Private m_blnKeyPrint As Boolean

        ''' <summary>
        ''' Rebuilds Items and Pages from DataItems and Properties in stages. It parses layout
        ''' settings, finds the largest count of non-empty choices over active multiple-choice
        ''' entries, and creates one layout object per active entry. It then places those objects
        ''' down columns and across pages. Settings such as Columns and the spacings are parsed with
        ''' Int32.Parse, so non-numeric text throws before Items is touched. DrawPage and printing
        ''' use only the Pages this method leaves.
        ''' </summary>
        Public Sub BuildView()
            ' layout a document before printing or displaying
            Dim objItem As DataItem
            Dim objItemMC As ItemMultipleChoice
            Dim blnShowAnswerCircles, blnShowMarks As Boolean
            Dim intMarksWidth As Integer
            Dim strElementNumbering, strElementNumberingSecondary As String
            Dim intDividerWidth, intMCLayoutColumns, intTFLayoutColumns As Integer
            Dim intRemainingHeight, intItemSpot, intPageSpot, intMoveTo, intCurrentColumn As Integer
            Dim intColumnHeight, intColumnBottom, intItemsCount, intQuestionColumnCount As Integer
            Dim intElementSpacing, intItemSpacing, intAnswerCircleSpacing, intQuestionPadding, intNumbersize As Integer
            Dim prevItem As DocumentItem
            Dim objPage As DocPage
            Dim clrQuestion, clrInstructions, clrCaption, clrSectionTitle, clrAnswerMarks, ColorDivider, clrAnswerKey As Color
            Dim fntQuestion, fntInstructions, fntCaption, fntSectionTitle, fntAnswerMarks As Font
            Dim objMarksZone As MarksZone
            Dim intStartPageLetteringValue, intHoldCounter, intChoice, intLoopCounter As Integer
            Dim intColumns, intColumnOffset, intColumnWidth As Integer
            Dim intItemPageLeft As Integer
            Dim intItemPageTop, intItemPageBottom, intItemAreaWidth As Integer
            Dim intItemAreaHeight As Integer
            Dim intAlignMarks As Integer
            Dim intChoicesCount As Integer
            Dim objMCAlternateLettering As MCAlternateLettering

            ' The printable area is the page bounds less the margins, in the same units as the
            ' Properties values. For example, bounds 850 wide with 50 left and 50 right margins
            ' give an area 750 wide starting at x = 50.
            intItemAreaWidth = Properties.BoundsWidth - Properties.MarginsLeft - Properties.MarginsRight
            intItemPageLeft = Properties.MarginsLeft
            intItemAreaHeight = Properties.BoundsHeight - Properties.MarginsTop - Properties.MarginsBottom
            intItemPageTop = Properties.MarginsTop
            ' Bottom edge of the printable area; each page's column bottom is this value less the
            ' footer height.
            intItemPageBottom = Properties.BoundsHeight - Properties.MarginsBottom
            '
            ' start initialize variables
            '
            intColumnBottom = 0
            ' Column height and bottom are set again per page in the layout loop, so these zeros
            ' are only starting values.
            intColumnHeight = 0
            ' get fonts and colors from properties
            fntQuestion = Utilities.GetFontFromShortString(Properties.QuestionFont)
            ' Fonts and colors are stored as short strings in Properties and are turned into
            ' objects once here, then shared by every layout object built below.
            clrQuestion = Utilities.GetColorFromString(Properties.QuestionColor)
            fntInstructions = Utilities.GetFontFromShortString(Properties.InstructionsFont)
            clrInstructions = Utilities.GetColorFromString(Properties.InstructionsColor)
            fntCaption = Utilities.GetFontFromShortString(Properties.CaptionFont)
            clrCaption = Utilities.GetColorFromString(Properties.CaptionColor)
            fntSectionTitle = Utilities.GetFontFromShortString(Properties.SectionTitleFont)
            clrSectionTitle = Utilities.GetColorFromString(Properties.SectionTitleColor)
            clrAnswerKey = Utilities.GetColorFromString(Properties.KeyColor)
            ' get answer circles info
            blnShowAnswerCircles = Utilities.GetBooleanFromYesNo(Properties.ShowAnswerCircles)
            ' get marks info
            blnShowMarks = Utilities.GetBooleanFromYesNo(CType(Properties.Marks, MarksProperties).MarksVisible)
            ' Marks settings live on the Marks object, which is cast to MarksProperties to read
            ' the visibility, font and color for the shared MarksZone.
            fntAnswerMarks = Utilities.GetFontFromShortString(CType(Properties.Marks, MarksProperties).MarksFont)
            clrAnswerMarks = Utilities.GetColorFromString(CType(Properties.Marks, MarksProperties).MarksColor)
            '
            ' element numbering
            '
            strElementNumbering = Properties.ElementNumbering
            ' Both numbering styles go as strings to the layout objects that number sub-elements;
            ' only Matching also receives the secondary style.
            strElementNumberingSecondary = Properties.ElementNumberingSecondary
            '
            ' divider
            '
            intDividerWidth = Int32.Parse(Properties.DividerWidth)
            ' DividerWidth is parsed as an integer and passed with the divider color to every
            ' DocDivider.
            ColorDivider = Utilities.GetColorFromString(Properties.DividerColor)

            ' (for the applicableselect case we'll decide whether it is two- or three-column later on)
            intMCLayoutColumns = 0
            intTFLayoutColumns = 0
            Select Case Properties.MultipleChoiceLayout
                Case "2 Columns"
                    intMCLayoutColumns = 1
                Case Else
                    ' this should be only applicableselect and only at class level, so
                    '   set this to zero and let the DocMultipleChoice class figure it out based on actual items
                    intMCLayoutColumns = 0
            End Select
            ' True/false follows the same rule: exactly "2 Columns" gives 1, and any other value
            ' gives 0.
            Select Case Properties.TrueFalseLayout
                Case "2 Columns"
                    intTFLayoutColumns = 1
                Case Else
                    intTFLayoutColumns = 0
            End Select
            '
            ' default vars
            '
            intItemSpot = 0
            ' Layout cursor state: intItemSpot is the index of the next item in Items, intPageSpot
            ' the number of pages started, intMoveTo the next y position, and
            ' intQuestionColumnCount the x position of the current column.
            intRemainingHeight = 0
            intMoveTo = 0
            intQuestionColumnCount = 0
            intLoopCounter = 0
            intPageSpot = 0
            intCurrentColumn = 0
            '
            ' end initialize variables
            '
            ' set columns
            intColumns = Int32.Parse(Properties.Columns)
            intColumnWidth = 0
            ' With several columns, each column is the area split evenly less 20 for a gap; for
            ' example, area 750 and 2 columns give 750 \ 2 - 20 = 355. A single column uses the
            ' whole width.
            If intColumns > 1 Then
                ' get column width minus spacing
                intColumnWidth = intItemAreaWidth \ intColumns - 20
            Else
                intColumnWidth = intItemAreaWidth
            End If
            ' Column step without the gap deduction; the page loop adds a further 10 when it moves
            ' right. With 750 and 2 columns the step is 375, so the second column starts at left +
            ' 385. A Columns value of 0 makes this integer division throw.
            intColumnOffset = intItemAreaWidth \ intColumns
            ' set element spacing
            intElementSpacing = Int32.Parse(Properties.ElementSpacing)

            ' Item spacing is the vertical gap added after each placed item. Element spacing and
            ' answer-circle spacing are passed on to the layout objects.
            intItemSpacing = Int32.Parse(Properties.ItemSpacing)

            intAnswerCircleSpacing = Int32.Parse(Properties.AnswerCircleSpacing)
            ' question padding
            intQuestionPadding = Int32.Parse(Properties.QuestionPadding)

            ' prevItem first holds the layout object just built, and later holds the item being
            ' placed.
            prevItem = Nothing
            ' Counts multiple-choice items as they are built; the parity of this count picks the
            ' alternate lettering below.
            intStartPageLetteringValue = 0
            ' get numbersize
            intNumbersize = Utilities.GetStringWidth(DataItems.Count.ToString, fntQuestion)
            ' The question number column is sized from the width of DataItems.Count written out
            ' (42 entries measure "42"), so the widest number fits. Marks get room for three
            ' digits plus 3.
            intMarksWidth = Utilities.GetStringWidth("999", fntAnswerMarks) + 3
            intAlignMarks = 0
            ' Only the exact text "Left" aligns marks left (0); any other value gives right
            ' alignment (1).
            If CType(Properties.Marks, MarksProperties).MarksAlignment = "Left" Then
                intAlignMarks = 0
            Else
                intAlignMarks = 1
            End If

            ' One MarksZone instance is handed to every question layout object, so its width,
            ' font, color, visibility and alignment are common to all of them.
            objMarksZone = New MarksZone(intMarksWidth, 0, fntAnswerMarks, clrAnswerMarks, blnShowMarks, intAlignMarks)

            '
            ' see if need max bubble count for applicableselect
            '
            intChoice = 0
            ' Finds the largest number of choices with non-empty text over the active
            ' multiple-choice entries, ignoring inactive entries and other types. For example,
            ' active items with 4 and 5 filled choices give 5; with no such items the count stays
            ' 0.
            intChoicesCount = 0
            For Each objItem In DataItems
                If objItem.Type = "Multiple Choice" AndAlso objItem.IsActive Then
                    objItemMC = CType(objItem, ItemMultipleChoice)
                    intHoldCounter = 0
                    For intChoice = 0 To objItemMC.Choices.Count - 1
                        ' Blank choices do not count, so an item with four choices where one text
                        ' is empty counts 3.
                        If objItemMC.Choices(intChoice).Text <> String.Empty Then
                            intHoldCounter += 1
                        End If
                    Next intChoice
                    If intChoicesCount < intHoldCounter Then
                        intChoicesCount = intHoldCounter     ' get highest bubble count for applicable page
                    End If
                End If
            Next objItem
            '
            ' end get answer circles info
            '
            ' clear items
            Items.Clear()
            ' build up items
            For Each objItem In DataItems
                ' Inactive entries produce no layout object, so they take no space and are left
                ' out of Items.
                If objItem.IsActive Then ' check if item is active first
                    ' is active (always add instructions)
                    Select Case objItem.Type
                        ' Each type string builds its own layout object, all sized to the column
                        ' width. The type text must match exactly, including case, spaces and
                        ' hyphens.
                        Case "Fill-in-the-Blanks"
                            prevItem = New DocFillBlank(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, intNumbersize, intElementSpacing, objMarksZone, intQuestionPadding)
                        Case "Multiple Choice"            ' need max multiple choice alternate number up to point we are
                            ' Incremented before use, so the first multiple-choice item gets 1
                            ' (odd) and the second gets 2 (even). IsEvenNumber of that value is
                            ' passed to MCAlternateLettering together with the application
                            ' lettering setting and the document-wide choice count.
                            intStartPageLetteringValue += 1
                            objMCAlternateLettering = New MCAlternateLettering(My.Forms.FWorkspace.ApplicationSettings.MultipleChoiceLettering, intChoicesCount, Utilities.IsEvenNumber(intStartPageLetteringValue))
                            prevItem = New DocMultipleChoice(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, blnShowAnswerCircles, intNumbersize, intElementSpacing, strElementNumbering, intMCLayoutColumns, objMarksZone, objMCAlternateLettering, intAnswerCircleSpacing, intQuestionPadding)
                        Case "True False"
                            prevItem = New DocTrueFalse(
                                objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, blnShowAnswerCircles,
                                intNumbersize, intElementSpacing, strElementNumbering, intTFLayoutColumns, objMarksZone,
                                intAnswerCircleSpacing, intQuestionPadding
                                )
                        Case "Instructions"
                            prevItem = New DocInstructions(objItem, intColumnWidth, fntInstructions, clrInstructions)
                        Case "Short Answer"
                            prevItem = New DocShortAnswer(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, intNumbersize, intElementSpacing, objMarksZone, intQuestionPadding)
                        Case "Long Answer"
                            ' Long answers also receive the full item area height.
                            prevItem = New DocLongAnswer(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, intNumbersize, intElementSpacing, intItemAreaHeight, objMarksZone, intQuestionPadding)
                        Case "List"
                            prevItem = New DocList(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, intNumbersize, intElementSpacing, strElementNumbering, objMarksZone, intQuestionPadding)
                        Case "Order"
                            prevItem = New DocOrder(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, intNumbersize, intElementSpacing, strElementNumbering, objMarksZone, intQuestionPadding)
                        Case "Matching"
                            prevItem = New DocMatching(objItem, intColumnWidth, fntQuestion, clrQuestion, clrAnswerKey, intNumbersize, intElementSpacing, strElementNumbering, strElementNumberingSecondary, objMarksZone, intQuestionPadding)
                        Case "Picture"
                            ' Pictures use the caption font and color. Instructions, pictures,
                            ' dividers and section titles get no marks zone.
                            prevItem = New DocPicture(objItem, intColumnWidth, fntCaption, clrCaption, intElementSpacing)
                        Case "Divider"
                            prevItem = New DocDivider(objItem, intColumnWidth, intDividerWidth, ColorDivider)
                        Case "Section Title"
                            prevItem = New DocSectionTitle(objItem, intColumnWidth, fntSectionTitle, clrSectionTitle)
                        Case Else
                            ' shouldn't ever get here
                            MessageBox.Show(My.Resources.stringNoSuchType, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                    End Select
                    Items.Add(prevItem)
                End If
            Next objItem
            ' Number of layout objects to place; the page loop stops when intItemSpot reaches it.
            intItemsCount = Items.Count
            ' done adding document items
            ' => start laying out a document
            ' start with first page
            '
            Pages.Clear()
            ' The first page is created before the loop, so Pages never ends empty. With no active
            ' entries the loop does not run and one empty page remains. The page number passed is
            ' intPageSpot + 1, which is 1 here.
            objPage = New DocPage(intItemPageLeft, intItemPageTop, intItemPageBottom, intItemAreaWidth, intItemAreaHeight, Properties, intPageSpot + 1)
            Pages.Add(objPage)
            ' Each pass of this loop fills one page. It ends when every item is placed, or at the
            ' pass limit below.
            While intItemSpot < intItemsCount
                ' add a page if not first page
                If intPageSpot > 0 Then
                    ' Later passes open the next page. intPageSpot is still the count of pages
                    ' filled so far, so the new page gets that count plus 1.
                    objPage = New DocPage(intItemPageLeft, intItemPageTop, intItemPageBottom, intItemAreaWidth, intItemAreaHeight, Properties, intPageSpot + 1)
                    Pages.Add(objPage)
                End If
                intPageSpot += 1
                ' Each page starts at the top of its first column, just under the header. The
                ' usable column height is the area height less the header and footer heights.
                intMoveTo = intItemPageTop + objPage.Header.Height
                intColumnHeight = intItemAreaHeight - objPage.Header.Height - objPage.Footer.Height
                intRemainingHeight = intColumnHeight
                intCurrentColumn = 1
                ' x position of the current column, starting at the area's left margin.
                intQuestionColumnCount = intItemPageLeft
                intColumnBottom = intItemPageBottom - objPage.Footer.Height
                ' Places items one after another until the page is full or an item asks for a new
                ' page. Leaving this Do returns to the While, which opens the next page.
                Do
                    ' This is Exit While, not Exit Do: once the last item is placed, the whole
                    ' layout ends without opening another page.
                    If intItemSpot >= intItemsCount Then Exit While
                    prevItem = Items.Item(intItemSpot)
                    ' first item should start new page!
                    If prevItem.StartNewPage Then
                        ' The flag is cleared before leaving, so on the next page the same item is
                        ' placed instead of breaking again.
                        prevItem.StartNewPage = False
                        Exit Do
                    End If
                    ' Will item fit into remaining height
                    ' item is smaller than column and completely fits
                    If prevItem.Height < intRemainingHeight Then
                        ' An item goes in the current column only if its height is strictly less
                        ' than the remaining height; an exact fit moves on. After placing, the y
                        ' cursor and the remaining height both change by the item height plus item
                        ' spacing. For example, remaining 400 with item 150 and spacing 10 leaves
                        ' 240.
                        prevItem.SetLocation(intQuestionColumnCount, intMoveTo, intElementSpacing, intColumnBottom)
                        objPage.Items.Add(prevItem)
                        intMoveTo = intMoveTo + (prevItem.Height + intItemSpacing)
                        intRemainingHeight -= (prevItem.Height + intItemSpacing)
                        intItemSpot += 1
                        ' item is bigger than column, but start of column
                    ElseIf prevItem.Height >= intColumnHeight And intMoveTo = intItemPageTop + objPage.Header.Height Then
                        prevItem.SetLocation(intQuestionColumnCount, intMoveTo, intElementSpacing, intColumnBottom)
                        objPage.Items.Add(prevItem)
                        intMoveTo = intMoveTo + (prevItem.Height + intItemSpacing)
                        intRemainingHeight -= (prevItem.Height + intItemSpacing)
                        intItemSpot += 1
                        ' goto next column
                    Else
                        ' Otherwise the item does not fit here, so layout moves to the next
                        ' column. Past the last column it leaves the Do to start a new page, with
                        ' the same item still at intItemSpot. For example, remaining 120 and an
                        ' item of 150 in a 900-high column moves to the next column.
                        intCurrentColumn += 1
                        If intCurrentColumn > intColumns Then Exit Do
                        ' The next column begins one column step plus 10 to the right, back at the
                        ' top, with the full column height available.
                        intQuestionColumnCount += intColumnOffset + 10
                        intMoveTo = intItemPageTop + objPage.Header.Height
                        intRemainingHeight = intItemAreaHeight - objPage.Header.Height - objPage.Footer.Height
                    End If
                Loop
                ' Counts pages; at 5000 passes the layout stops, even if items remain unplaced.
                intLoopCounter += 1
                If intLoopCounter = 5000 Then
                    'stop runaway process
                    Exit While
                End If
            End While
            ' Pages always holds at least one page here, so this clamp keeps PageCurrent at 0 or
            ' more. A shrinking layout moves the view to its last page.
            If PageCurrent > Pages.Count - 1 Then
                PageCurrent = Pages.Count - 1
            End If
        End Sub

        ''' <summary>
        ''' Draws page PageCurrent at the PageZoom scale, passing KeyView so the page can show the
        ''' key; with no pages nothing is drawn. It relies on BuildView having kept PageCurrent in
        ''' range.
        ''' </summary>
        Public Sub DrawPage(objGraphics As Graphics)
            ' draws current view with current zoom on screen (includes view colors)
            If Pages.Count > 0 Then
                Pages.Item(PageCurrent).Draw(objGraphics, PageZoom, KeyView)
            End If
        End Sub

        ''' <summary>
        ''' Saves Properties as five sibling elements: DocumentProperties, MarksProperties,
        ''' DocumentHeaderProperties, PageHeaderProperties and FooterProperties. Each holds one
        ''' Property element per public property found by reflection, with Name, Type and Value
        ''' attributes written in that order. The Read methods take the attributes by position, so
        ''' that order must not change. Type is the short .NET type name, such as Int32, Boolean or
        ''' String, which is what the readers switch on.
        ''' </summary>
        Public Sub WriteProperties(ByRef objXmlTextWriter As Xml.XmlTextWriter)
            ' write all document properties (page setup for instance) to xml
            Dim aryPropertiesInfo() As Reflection.PropertyInfo
            Dim objPropertyInfo As Reflection.PropertyInfo
            ' get all public properties
            ''   document
            aryPropertiesInfo = Properties.GetType().GetProperties()
            objXmlTextWriter.WriteStartElement("DocumentProperties")
            For Each objPropertyInfo In aryPropertiesInfo
                ' The four nested objects are skipped in this section because each gets its own
                ' element below. Font- and Color-typed properties are skipped in every section.
                If Not objPropertyInfo.Name.ToString = "DocumentHeader" And _
                    Not objPropertyInfo.Name.ToString = "PageHeader" And _
                    Not objPropertyInfo.Name.ToString = "Footer" And _
                    Not objPropertyInfo.Name.ToString = "Marks" And _
                    Not objPropertyInfo.PropertyType.Name.ToString = "Font" And _
                    Not objPropertyInfo.PropertyType.Name.ToString = "Color" Then
                    objXmlTextWriter.WriteStartElement("Property")
                    objXmlTextWriter.WriteAttributeString("Name", objPropertyInfo.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Type", objPropertyInfo.PropertyType.Name.ToString)
                    ' Each value is read through reflection on the live object and written as its
                    ' ToString text. The reader parses Int32 and Boolean back and stores other
                    ' types as strings.
                    objXmlTextWriter.WriteAttributeString("Value", objPropertyInfo.GetValue(Properties, Nothing).ToString)
                    objXmlTextWriter.WriteEndElement()
                End If
            Next

            objXmlTextWriter.WriteEndElement()

            ''   marks
            aryPropertiesInfo = Properties.Marks.GetType().GetProperties()
            ' The Marks section reflects over the runtime type of the Marks object, so it saves
            ' whatever public properties that type has.
            objXmlTextWriter.WriteStartElement("MarksProperties")
            For Each objPropertyInfo In aryPropertiesInfo
                If Not objPropertyInfo.PropertyType.Name.ToString = "Font" And _
                    Not objPropertyInfo.PropertyType.Name.ToString = "Color" Then
                    objXmlTextWriter.WriteStartElement("Property")
                    objXmlTextWriter.WriteAttributeString("Name", objPropertyInfo.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Type", objPropertyInfo.PropertyType.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Value", objPropertyInfo.GetValue(Properties.Marks, Nothing).ToString)
                    objXmlTextWriter.WriteEndElement()
                End If
            Next

            objXmlTextWriter.WriteEndElement()

            ''   document header
            aryPropertiesInfo = Properties.DocumentHeader.GetType().GetProperties()
            ' Header, page-header and footer sections follow the same pattern and the same Font
            ' and Color exclusion.
            objXmlTextWriter.WriteStartElement("DocumentHeaderProperties")
            For Each objPropertyInfo In aryPropertiesInfo
                If Not objPropertyInfo.PropertyType.Name.ToString = "Font" And _
                    Not objPropertyInfo.PropertyType.Name.ToString = "Color" Then
                    objXmlTextWriter.WriteStartElement("Property")
                    objXmlTextWriter.WriteAttributeString("Name", objPropertyInfo.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Type", objPropertyInfo.PropertyType.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Value", objPropertyInfo.GetValue(Properties.DocumentHeader, Nothing).ToString)
                    objXmlTextWriter.WriteEndElement()
                End If
            Next

            objXmlTextWriter.WriteEndElement()

            ''   page
            aryPropertiesInfo = Properties.PageHeader.GetType().GetProperties()
            objXmlTextWriter.WriteStartElement("PageHeaderProperties")
            For Each objPropertyInfo In aryPropertiesInfo
                If Not objPropertyInfo.PropertyType.Name.ToString = "Font" And _
                    Not objPropertyInfo.PropertyType.Name.ToString = "Color" Then
                    objXmlTextWriter.WriteStartElement("Property")
                    objXmlTextWriter.WriteAttributeString("Name", objPropertyInfo.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Type", objPropertyInfo.PropertyType.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Value", objPropertyInfo.GetValue(Properties.PageHeader, Nothing).ToString)
                    objXmlTextWriter.WriteEndElement()
                End If
            Next

            objXmlTextWriter.WriteEndElement()

            ''   footer
            aryPropertiesInfo = Properties.Footer.GetType().GetProperties()
            objXmlTextWriter.WriteStartElement("FooterProperties")
            For Each objPropertyInfo In aryPropertiesInfo
                If Not objPropertyInfo.PropertyType.Name.ToString = "Font" And _
                    Not objPropertyInfo.PropertyType.Name.ToString = "Color" Then
                    objXmlTextWriter.WriteStartElement("Property")
                    objXmlTextWriter.WriteAttributeString("Name", objPropertyInfo.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Type", objPropertyInfo.PropertyType.Name.ToString)
                    objXmlTextWriter.WriteAttributeString("Value", objPropertyInfo.GetValue(Properties.Footer, Nothing).ToString)
                    objXmlTextWriter.WriteEndElement()
                End If
            Next

            objXmlTextWriter.WriteEndElement()

        End Sub
        ''' <summary>
        ''' Restores DocProperties from one saved section. For each child element it reads the first
        ''' three attributes as name, type and value. Names with no matching public property are
        ''' ignored. Int32 and Boolean text is parsed back to those types, Font and Color text
        ''' passes through the short-string helpers, and any other type is stored as the string
        ''' value.
        ''' </summary>
        Public Sub ReadProperties(iteratorProperties As Xml.XPath.XPathNodeIterator)
            ' read document properties (page setup for instance) from xml
            ' get all document elements child of current node
            Dim iteratorDocument As Xml.XPath.XPathNodeIterator
            ' loop vars
            Dim objPropertyInfo As Reflection.PropertyInfo
            Dim strName As String = String.Empty
            Dim strType As String = String.Empty
            Dim strValue As String = String.Empty

            ' The iterator arrives unmoved; MoveNext positions it on the section element before
            ' its children are selected.
            iteratorProperties.MoveNext()
            iteratorDocument = iteratorProperties.Current.SelectChildren(Xml.XPath.XPathNodeType.Element)
            ' LoadingProperties stays True for every assignment in the loop and is set back to
            ' False after it.
            Properties.LoadingProperties = True
            While iteratorDocument.MoveNext()
                ' Attributes are read by position, not by name: first Name, then Type, then Value,
                ' matching the order WriteProperties writes them.
                iteratorDocument.Current.MoveToFirstAttribute()
                strName = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strType = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strValue = iteratorDocument.Current.Value
                ' Returns the navigator from the attribute to its element, so the next MoveNext
                ' continues among the child elements.
                iteratorDocument.Current.MoveToParent()
                ' Looked up by name on the runtime type of Properties. GetProperty returns Nothing
                ' for an unknown name, and the check below skips it.
                objPropertyInfo = Properties.GetType.GetProperty(strName)
                ' does the property still exist ?
                If Not objPropertyInfo Is Nothing Then
                    ' reset value if needed
                    Select Case strType
                        Case "Font"
                            Dim strShortFont As String
                            ' Font and Color text is reduced to the short string form that
                            ' Properties stores and BuildView later turns back into objects.
                            strShortFont = Utilities.GetShortFontString(strValue)
                            objPropertyInfo.SetValue(Properties, CType(strShortFont, Object), Nothing)
                        Case "Color"
                            Dim strShortColor As String
                            strShortColor = Utilities.GetShortColorString(strValue)
                            objPropertyInfo.SetValue(Properties, CType(strShortColor, Object), Nothing)
                        ' Int32.Parse and Boolean.Parse read the ToString text written on save,
                        ' such as "12" or "True".
                        Case "Int32"
                            objPropertyInfo.SetValue(Properties, CType(Int32.Parse(strValue), Object), Nothing)
                        Case "Boolean"
                            objPropertyInfo.SetValue(Properties, CType(Boolean.Parse(strValue), Object), Nothing)
                        Case Else
                            ' string
                            objPropertyInfo.SetValue(Properties, CType(strValue, Object), Nothing)
                    End Select
                End If
            End While
            Properties.LoadingProperties = False
        End Sub
        ''' <summary>
        ''' Applies the same reading rules as ReadProperties to the DocumentHeader object, raising
        ''' only its own loading flag.
        ''' </summary>
        Public Sub ReadHeaderProperties(iteratorProperties As Xml.XPath.XPathNodeIterator)
            ' read document properties (page setup for instance) from xml
            ' get all document elements child of current node
            Dim iteratorDocument As Xml.XPath.XPathNodeIterator
            ' loop vars
            Dim objPropertyInfo As Reflection.PropertyInfo
            Dim strName As String = String.Empty
            Dim strType As String = String.Empty
            Dim strValue As String = String.Empty

            iteratorProperties.MoveNext()
            iteratorDocument = iteratorProperties.Current.SelectChildren(Xml.XPath.XPathNodeType.Element)
            Properties.DocumentHeader.LoadingProperties = True
            While iteratorDocument.MoveNext()
                iteratorDocument.Current.MoveToFirstAttribute()
                strName = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strType = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strValue = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToParent()
                ' Names are resolved on the DocumentHeader object's type, so entries from other
                ' sections find no match here.
                objPropertyInfo = Properties.DocumentHeader.GetType.GetProperty(strName)
                ' does the property still exist ?
                If Not objPropertyInfo Is Nothing Then
                    ' reset value if needed
                    Select Case strType
                        Case "Font"
                            Dim strShortFont As String
                            strShortFont = Utilities.GetShortFontString(strValue)
                            objPropertyInfo.SetValue(Properties.DocumentHeader, CType(strShortFont, Object), Nothing)
                        Case "Color"
                            Dim strShortColor As String
                            strShortColor = Utilities.GetShortColorString(strValue)
                            objPropertyInfo.SetValue(Properties.DocumentHeader, CType(strShortColor, Object), Nothing)
                        Case "Int32"
                            objPropertyInfo.SetValue(Properties.DocumentHeader, CType(Int32.Parse(strValue), Object), Nothing)
                        Case "Boolean"
                            objPropertyInfo.SetValue(Properties.DocumentHeader, CType(Boolean.Parse(strValue), Object), Nothing)
                        Case Else
                            ' string
                            objPropertyInfo.SetValue(Properties.DocumentHeader, CType(strValue, Object), Nothing)
                    End Select
                End If
            End While
            Properties.DocumentHeader.LoadingProperties = False
        End Sub
        ''' <summary>
        ''' Applies the same reading rules to the PageHeader object.
        ''' </summary>
        Public Sub ReadPageHeaderProperties(iteratorProperties As Xml.XPath.XPathNodeIterator)
            ' read document properties (page setup for instance) from xml
            ' get all document elements child of current node
            Dim iteratorDocument As Xml.XPath.XPathNodeIterator
            ' loop vars
            Dim objPropertyInfo As Reflection.PropertyInfo
            Dim strName As String = String.Empty
            Dim strType As String = String.Empty
            Dim strValue As String = String.Empty

            iteratorProperties.MoveNext()
            iteratorDocument = iteratorProperties.Current.SelectChildren(Xml.XPath.XPathNodeType.Element)
            ' Only PageHeader's loading flag is raised; the document-level flag is not touched.
            Properties.PageHeader.LoadingProperties = True
            While iteratorDocument.MoveNext()
                iteratorDocument.Current.MoveToFirstAttribute()
                strName = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strType = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strValue = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToParent()
                objPropertyInfo = Properties.PageHeader.GetType.GetProperty(strName)
                ' does the property still exist ?
                If Not objPropertyInfo Is Nothing Then
                    ' reset value if needed
                    Select Case strType
                        Case "Font"
                            Dim strShortFont As String
                            strShortFont = Utilities.GetShortFontString(strValue)
                            objPropertyInfo.SetValue(Properties.PageHeader, CType(strShortFont, Object), Nothing)
                        Case "Color"
                            Dim strShortColor As String
                            strShortColor = Utilities.GetShortColorString(strValue)
                            objPropertyInfo.SetValue(Properties.PageHeader, CType(strShortColor, Object), Nothing)
                        Case "Int32"
                            objPropertyInfo.SetValue(Properties.PageHeader, CType(Int32.Parse(strValue), Object), Nothing)
                        Case "Boolean"
                            objPropertyInfo.SetValue(Properties.PageHeader, CType(Boolean.Parse(strValue), Object), Nothing)
                        Case Else
                            ' string
                            objPropertyInfo.SetValue(Properties.PageHeader, CType(strValue, Object), Nothing)
                    End Select
                End If
            End While
            Properties.PageHeader.LoadingProperties = False
        End Sub
        ''' <summary>
        ''' Applies the same reading rules to the Footer object.
        ''' </summary>
        Public Sub ReadFooterProperties(iteratorProperties As Xml.XPath.XPathNodeIterator)
            ' read document properties (page setup for instance) from xml
            ' get all document elements child of current node
            Dim iteratorDocument As Xml.XPath.XPathNodeIterator
            ' loop vars
            Dim objPropertyInfo As Reflection.PropertyInfo
            Dim strName As String = String.Empty
            Dim strType As String = String.Empty
            Dim strValue As String = String.Empty

            iteratorProperties.MoveNext()
            iteratorDocument = iteratorProperties.Current.SelectChildren(Xml.XPath.XPathNodeType.Element)
            Properties.Footer.LoadingProperties = True
            While iteratorDocument.MoveNext()
                iteratorDocument.Current.MoveToFirstAttribute()
                strName = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strType = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strValue = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToParent()
                objPropertyInfo = Properties.Footer.GetType.GetProperty(strName)
                ' does the property still exist ?
                If Not objPropertyInfo Is Nothing Then
                    ' reset value if needed
                    Select Case strType
                        Case "Font"
                            Dim strShortFont As String
                            strShortFont = Utilities.GetShortFontString(strValue)
                            objPropertyInfo.SetValue(Properties.Footer, CType(strShortFont, Object), Nothing)
                        Case "Color"
                            Dim strShortColor As String
                            strShortColor = Utilities.GetShortColorString(strValue)
                            objPropertyInfo.SetValue(Properties.Footer, CType(strShortColor, Object), Nothing)
                        Case "Int32"
                            objPropertyInfo.SetValue(Properties.Footer, CType(Int32.Parse(strValue), Object), Nothing)
                        Case "Boolean"
                            objPropertyInfo.SetValue(Properties.Footer, CType(Boolean.Parse(strValue), Object), Nothing)
                        Case Else
                            ' string
                            objPropertyInfo.SetValue(Properties.Footer, CType(strValue, Object), Nothing)
                    End Select
                End If
            End While
            Properties.Footer.LoadingProperties = False
        End Sub
        ''' <summary>
        ''' Applies the same reading rules to the Marks object, which BuildView later reads as
        ''' MarksProperties.
        ''' </summary>
        Public Sub ReadMarksProperties(iteratorProperties As Xml.XPath.XPathNodeIterator)
            ' read document properties (page setup for instance) from xml
            ' get all document elements child of current node
            Dim iteratorDocument As Xml.XPath.XPathNodeIterator
            ' loop vars
            Dim objPropertyInfo As Reflection.PropertyInfo
            Dim strName As String = String.Empty
            Dim strType As String = String.Empty
            Dim strValue As String = String.Empty

            iteratorProperties.MoveNext()
            iteratorDocument = iteratorProperties.Current.SelectChildren(Xml.XPath.XPathNodeType.Element)
            ' Marks values loaded here only reach the page through the MarksZone built in
            ' BuildView, so they show after the next rebuild.
            Properties.Marks.LoadingProperties = True
            While iteratorDocument.MoveNext()
                iteratorDocument.Current.MoveToFirstAttribute()
                strName = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strType = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToNextAttribute()
                strValue = iteratorDocument.Current.Value
                iteratorDocument.Current.MoveToParent()
                objPropertyInfo = Properties.Marks.GetType.GetProperty(strName)
                ' does the property still exist ?
                If Not objPropertyInfo Is Nothing Then
                    ' reset value if needed
                    Select Case strType
                        Case "Font"
                            Dim strShortFont As String
                            strShortFont = Utilities.GetShortFontString(strValue)
                            objPropertyInfo.SetValue(Properties.Marks, CType(strShortFont, Object), Nothing)
                        Case "Color"
                            Dim strShortColor As String
                            strShortColor = Utilities.GetShortColorString(strValue)
                            objPropertyInfo.SetValue(Properties.Marks, CType(strShortColor, Object), Nothing)
                        Case "Int32"
                            objPropertyInfo.SetValue(Properties.Marks, CType(Int32.Parse(strValue), Object), Nothing)
                        Case "Boolean"
                            objPropertyInfo.SetValue(Properties.Marks, CType(Boolean.Parse(strValue), Object), Nothing)
                        Case Else
                            ' string
                            objPropertyInfo.SetValue(Properties.Marks, CType(strValue, Object), Nothing)
                    End Select
                End If
            End While
            Properties.Marks.LoadingProperties = False
        End Sub

        ''' <summary>
        ''' Applies the document's saved page settings to the printer named by Utilities.GetPrinter;
        ''' when that name is empty, nothing changes.
        ''' </summary>
        Public Sub GetPrintSettings()
            ' get default printer settings if a printer is installed
            Dim strPrinter As String

            ' get printer
            strPrinter = Utilities.GetPrinter()
            ' if we do have a printer
            If strPrinter <> String.Empty Then
                ' get global printer dialog settings
                GetInstalledPrinterSettings(strPrinter)
            End If
        End Sub

        ''' <summary>
        ''' Points PrintDoc at the named printer and copies the document's orientation, margins,
        ''' paper size and paper source onto its default page settings. Each step sits in its own
        ''' Try, so a failure keeps that setting's previous value while the later steps still run.
        ''' </summary>
        Public Sub GetInstalledPrinterSettings(printerName As String)
            ' get printer settings from installed printer
            Dim objPaperSize As PaperSize
            Dim objPaperSource As PaperSource

            'Set printerdocument's printer name
            PrintDoc.PrinterSettings.PrinterName = printerName
            ' try restore the old settings
            Try
                ' FixPrinterSettings gets the new printer's settings first; any exception from it
                ' is ignored and those settings stay as they are.
                PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
            Catch exError As Exception
                ' probably a corrupted settings anyway
            End Try
            PrintDoc.PrintController = New StandardPrintController() ' prevent print controller dialog

            ' Job name the print system shows for this document.
            PrintDoc.DocumentName = "TalneRix"

            ' set installed printer defaults settings
            Try
                PrintDoc.DefaultPageSettings.Landscape = Properties.Landscape
                ' Margins come from Properties, which hold the values SetPrintSettings last copied
                ' from PrintDoc.
                PrintDoc.DefaultPageSettings.Margins.Left = Properties.MarginsLeft
                PrintDoc.DefaultPageSettings.Margins.Top = Properties.MarginsTop
                PrintDoc.DefaultPageSettings.Margins.Right = Properties.MarginsRight
                PrintDoc.DefaultPageSettings.Margins.Bottom = Properties.MarginsBottom
            Catch exError As Exception
                ' ignore as margins will be set by page setup dlg anyway
            End Try

            ' set paper
            ' set corresponding paper size
            Try

                For Each objPaperSize In PrintDoc.PrinterSettings.PaperSizes
                    ' The first paper in the printer's list whose raw kind or name matches the
                    ' saved one wins, so a name match works even when the raw kind differs. With
                    ' no match the current paper size stays.
                    If objPaperSize.RawKind = Properties.PaperSizeRawKind Or objPaperSize.PaperName = Properties.PaperName Then
                        PrintDoc.DefaultPageSettings.PaperSize = objPaperSize
                        Exit For
                    End If
                Next objPaperSize
            Catch exArgument As Printing.InvalidPrinterException
                ' keep old paper size
            Catch violation As AccessViolationException
                ' keep old paper size
            End Try
            ' set corresponding paper source
            Try
                For Each objPaperSource In PrintDoc.PrinterSettings.PaperSources
                    ' Paper source is matched by name only; with no match the current source
                    ' stays.
                    If objPaperSource.SourceName = Properties.PaperSource Then
                        PrintDoc.DefaultPageSettings.PaperSource = objPaperSource
                        Exit For
                    End If
                Next objPaperSource
            Catch exArgument As Printing.InvalidPrinterException
                ' keep old paper src
            Catch violation As AccessViolationException
                ' keep old paper src
            End Try
        End Sub
        ''' <summary>
        ''' Shows the page setup dialog on PrintDoc. When the user accepts a supported paper size,
        ''' it copies the chosen settings into PrintDoc and then into Properties through
        ''' SetPrintSettings. It does not rebuild the layout, so BuildView must be called afterwards
        ''' for the pages to use the new size and margins.
        ''' </summary>
        Public Sub PageSetup()
            'set up the page settings: Size, Paperlayout , Margins
            Dim objPageSetupDialog1 As PageSetupDialog

            ' prevent default margins bug
            Try
                PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
            Catch exError As Exception
                ' return to old one, it is probably corrupted;
            End Try
            ' Setting the dialog's Document to PrintDoc makes the dialog work on PrintDoc's
            ' default page settings. So in metric regions the margin conversion to hundredths of a
            ' millimetre also changes PrintDoc, which is why the cancel branch converts back.
            objPageSetupDialog1 = New PageSetupDialog
            ' Set PrinterDocument object to Pagesetup.

            objPageSetupDialog1.Document = PrintDoc

            ' Check margins for region
            If System.Globalization.RegionInfo.CurrentRegion.IsMetric Then
                'convert margins
                objPageSetupDialog1.PageSettings.Margins = Printing.PrinterUnitConvert.Convert(objPageSetupDialog1.PageSettings.Margins, Printing.PrinterUnit.ThousandthsOfAnInch, Printing.PrinterUnit.HundredthsOfAMillimeter)
            End If
            ' set dialog
            ' get user input
            Try
                ' On OK the paper size is checked before anything is copied.
                If objPageSetupDialog1.ShowDialog() = DialogResult.OK Then
                    ' don't accept undefined papersizes
                    Dim strPaperName As String
                    ' Raw kinds 256 and 223 and the paper names "Custom" and "Custom..." are
                    ' refused with a message, and the method returns before SetPrintSettings.
                    Dim intRawKind As Integer = objPageSetupDialog1.PrinterSettings.DefaultPageSettings.PaperSize.RawKind
                    strPaperName = objPageSetupDialog1.PrinterSettings.DefaultPageSettings.PaperSize.PaperName
                    If intRawKind = 256 Or intRawKind = 223 Or strPaperName = "Custom" Or strPaperName = "Custom..." Then
                        MessageBox.Show(My.Resources.stringSelectedPaperSizeNotSupported, My.Resources.stringPageSetup, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                        Exit Sub
                    End If
                    ' accept settings
                    PrintDoc.DefaultPageSettings = objPageSetupDialog1.PageSettings
                    ' PrintDoc takes the dialog's page settings first, then SetPrintSettings
                    ' copies them into Properties.
                    SetPrintSettings()
                Else
                    ' set margins display back to Imperial
                    If System.Globalization.RegionInfo.CurrentRegion.IsMetric Then
                        'convert margins back
                        objPageSetupDialog1.PageSettings.Margins = Printing.PrinterUnitConvert.Convert(objPageSetupDialog1.PageSettings.Margins, Printing.PrinterUnit.HundredthsOfAMillimeter, Printing.PrinterUnit.ThousandthsOfAnInch)
                    End If
                End If
            Catch exArgument As Printing.InvalidPrinterException
                ' An invalid or missing printer while the dialog runs is reported, and no settings
                ' are copied.
                Utilities.ShowWarningMessage("Printer is invalid or not installed. At least one valid printer must be installed to access the page setup.")
            End Try
            objPageSetupDialog1.Dispose()

        End Sub


        ''' <summary>
        ''' Copies the current printer, paper, source, orientation, margins and page bounds from
        ''' PrintDoc into Properties, and copies the printer name into the application settings.
        ''' BuildView computes the item area from the bounds and margins copied here, so the layout
        ''' follows them only after it runs again.
        ''' </summary>
        Private Sub SetPrintSettings()
            ' set relevant print settings here
            ' print setup
            Properties.PaperSizeRawKind = PrintDoc.PrinterSettings.DefaultPageSettings.PaperSize.RawKind
            Properties.PaperName = PrintDoc.PrinterSettings.DefaultPageSettings.PaperSize.PaperName
            Properties.PaperSource = PrintDoc.PrinterSettings.DefaultPageSettings.PaperSource.SourceName
            Properties.PaperWidth = PrintDoc.DefaultPageSettings.PaperSize.Width
            Properties.PaperHeight = PrintDoc.DefaultPageSettings.PaperSize.Height
            Properties.PrinterName = PrintDoc.PrinterSettings.PrinterName
            My.Forms.FWorkspace.ApplicationSettings.PrinterSettings.PrinterName = PrintDoc.PrinterSettings.PrinterName
            Properties.Landscape = PrintDoc.DefaultPageSettings.Landscape
            Properties.MarginsBottom = PrintDoc.DefaultPageSettings.Margins.Bottom
            Properties.MarginsTop = PrintDoc.DefaultPageSettings.Margins.Top
            Properties.MarginsLeft = PrintDoc.DefaultPageSettings.Margins.Left
            Properties.MarginsRight = PrintDoc.DefaultPageSettings.Margins.Right
            ' Bounds is the full page rectangle for the current orientation, so in landscape the
            ' width and height come out swapped relative to portrait.
            Properties.BoundsWidth = PrintDoc.DefaultPageSettings.Bounds.Width
            Properties.BoundsHeight = PrintDoc.DefaultPageSettings.Bounds.Height

        End Sub

        ''' <summary>
        ''' Runs when the print dialog reports a new printer. PrintDoc takes that printer's
        ''' settings, the margins are restored from Properties, Properties is updated from PrintDoc,
        ''' and BuildView lays the pages out again for the new paper.
        ''' </summary>
        Private Sub OnPrinterChanged(sender As Object, e As PrinterChangeEventArgs)
            ' set printdoc.printer settings
            PrintDoc.PrinterSettings = e.PrinterSettings
            ' defaultpagesettings margins are unknown
            ' (so set according to document properties)
            PrintDoc.DefaultPageSettings.Margins.Left = Properties.MarginsLeft
            PrintDoc.DefaultPageSettings.Margins.Top = Properties.MarginsTop
            PrintDoc.DefaultPageSettings.Margins.Right = Properties.MarginsRight
            PrintDoc.DefaultPageSettings.Margins.Bottom = Properties.MarginsBottom
            ' The order matters: SetPrintSettings must fill Properties with the new bounds before
            ' BuildView reads them.
            SetPrintSettings()
            BuildView()
        End Sub

        ''' <summary>
        ''' Shows the print dialog with a page range of 1 to Pages.Count, then sends up to two jobs:
        ''' one for test copies and one for key copies, each skipped when its count is 0. The
        ''' dialog's printer-change event is wired to OnPrinterChanged, so a printer change rebuilds
        ''' the layout while the dialog is open.
        ''' </summary>
        Public Sub Print()
            Dim objPrinterSettingsDialog As FPrint

            ' prevent default margins bug
            Try
                PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
            Catch exError As Exception
                ' return to old one, it is probably corrupted;
            End Try
            objPrinterSettingsDialog = New FPrint
            PrintDoc.PrintController = New StandardPrintController()
            ' Pages must already be laid out, because the page range comes from its count.
            PrintDoc.PrinterSettings.MinimumPage = 1
            PrintDoc.PrinterSettings.MaximumPage = Pages.Count
            PrintDoc.PrinterSettings.FromPage = 1
            PrintDoc.PrinterSettings.ToPage = Pages.Count
            objPrinterSettingsDialog.MyPrintDocument = PrintDoc
            objPrinterSettingsDialog.Text = My.Resources.stringPrintDocument
            objPrinterSettingsDialog.PagesCount = Pages.Count
            AddHandler objPrinterSettingsDialog.OnPrinterChanged, AddressOf OnPrinterChanged

            If objPrinterSettingsDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Hidden before printing, so the dialog is gone from the screen while the jobs
                ' run.
                objPrinterSettingsDialog.Hide()
                ' allow event queue to clear and finish then pause for print to clear
                Utilities.PauseForEvents(100)
                ' copy the print settings to properties so backend can get saved value
                Properties.PrinterName = PrintDoc.PrinterSettings.PrinterName
                ' Odd/even selection only matters with more than one page; a one-page document
                ' always steps by one.
                If Pages.Count > 1 Then
                    If objPrinterSettingsDialog.OddPages _
                        Or objPrinterSettingsDialog.EvenPages Then
                        m_blnEvenOrOddPages = True
                    Else
                        m_blnEvenOrOddPages = False
                    End If
                Else
                    m_blnEvenOrOddPages = False
                End If
                ' OriginAtMargins places the graphics origin at the margin corner of each printed
                ' page.
                PrintDoc.OriginAtMargins = True
                Try
                    ' The test job draws the test view; the key flag turns on only for the key job
                    ' below.
                    m_blnKeyPrint = False
                    If objPrinterSettingsDialog.TestCopies > 0 Then
                        ' Copies is a Short, so the dialog count is converted with CType. A count
                        ' above 32767 throws OverflowException and lands in the Catch.
                        PrintDoc.PrinterSettings.Copies = CType(objPrinterSettingsDialog.TestCopies, Short)
                        ' adjust the print page counter so pages are not reset to first page
                        m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1

                        ' Print raises PrintPage once per page of the job, and each call reads
                        ' m_PrintPageCount and m_blnKeyPrint. FromPage is one-based and the index
                        ' zero-based, so FromPage 3 starts at Pages index 2.
                        PrintDoc.Print()
                    End If
                    If objPrinterSettingsDialog.KeyCopies > 0 Then
                        ' Key copies repeat the same page range with the key flag set and the
                        ' index set again from FromPage.
                        m_blnKeyPrint = True
                        PrintDoc.PrinterSettings.Copies = CType(objPrinterSettingsDialog.KeyCopies, Short)
                        ' adjust the print page counter so pages are not reset to first page
                        m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1

                        ' Any exception from either job shows one message; if the test job fails,
                        ' the key job does not run.
                        PrintDoc.Print()
                    End If
                Catch ex As Exception
                    ' print failed, show message
                    MessageBox.Show(My.Resources.stringSelectedPrinterNotAvailable, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                End Try
            End If
            objPrinterSettingsDialog.Dispose()

        End Sub

        ''' <summary>
        ''' Draws one page per call at scale 1 with the margin offsets, using the page index and key
        ''' flag that Print set, then decides whether the job has more pages. Printing continues
        ''' while the next index is below ToPage. For example, FromPage 1 and ToPage 3 print indexes
        ''' 0, 1 and 2, and after index 2 the next value, 3, ends the job.
        ''' </summary>
        Private Sub PrintDoc_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
            Dim intLeft, intTop As Integer

            ' we always come here by the page print event
            ' so print according to page counter

            intLeft = e.PageSettings.Margins.Left
            intTop = e.PageSettings.Margins.Top
            ' draw the page into the graphics
            Pages.Item(m_PrintPageCount).Draw(e.Graphics, 1, m_blnKeyPrint, intLeft, intTop, True) 'set key page depending upon if this is key print or not
            ' With odd or even pages the index skips one page each time. For example, FromPage 2
            ' and ToPage 5 print indexes 1 and 3 (pages 2 and 4), and the job stops when the index
            ' reaches 5.
            If m_blnEvenOrOddPages Then
                m_PrintPageCount += 2
            Else
                m_PrintPageCount += 1
            End If
            ' continue printing ?
            If m_PrintPageCount < PrintDoc.PrinterSettings.ToPage Then
                e.HasMorePages = True
            Else
                ' At the end the index goes back to 0, so a later job starts from the first page
                ' unless Print sets it again.
                e.HasMorePages = False
                ' reset pager counter (IMPORTANT!)
                m_PrintPageCount = 0
            End If
        End Sub

    End Class

End Namespace
