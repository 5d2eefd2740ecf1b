' Lays out a document's active data items onto pages and columns, draws the current page on
' screen, prints pages, and saves or loads the layout properties as XML. BuildView turns a
' CDataItemCollection into CDocumentItems sized to the column width, then flows them top to
' bottom, column by column, onto CDocPage objects. DrawPage and the PrintPage handler only draw
' those pages, so BuildView has to run again after the data or Properties change. Properties is
' shared by every step: layout reads bounds, margins, fonts and colors from it, while
' GetInstalledPrinterSettings and PageSetup write paper size and bounds back into it for the next
' build. Print runs PrintDoc up to twice and shares m_PrintPageCount, m_blnKeyPrint and
' m_blnEvenOrOddPages with the handler, which reads them on each page.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.Xml.XPath
Imports System.Drawing.Printing


Namespace Jalbebex.TalneRix
Public Class CDocument

    ''' <summary>
    ''' Passed to HandleException by every catch block so that errors are tagged with this class.
    ''' </summary>
    Dim m_strModuleName As String = "CDocument"
    ''' <summary>
    ''' Rebuilt from scratch by each BuildView call; DrawPage indexes it with PageCurrent and the
    ''' print handler indexes it with m_PrintPageCount, both zero-based.
    ''' </summary>
    Public Pages As New CDocPageCollection
    ''' <summary>
    ''' Flat list of every laid-out item in data order, cleared on each build; the same objects are
    ''' also added to the Items of the page they land on.
    ''' </summary>
    Public Items As New CDocumentItemCollection
    Public Properties As New CDocProperties
    ''' <summary>
    ''' Declared WithEvents so that PrintDoc_PrintPage receives each PrintPage event; its printer,
    ''' paper and margins are set by GetInstalledPrinterSettings, PageSetup and Print.
    ''' </summary>
    Public WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Kept for the life of the document, so the margins it holds (scaled and unscaled in
    ''' PageSetup) persist from one call to the next.
    ''' </summary>
    Dim PageSetupDialog As New System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' Zero-based index of the next page to print. Print sets it to FromPage - 1 before each pass,
    ''' the handler moves it on by 1 or 2, and the handler sets it back to 0 after the last page.
    ''' </summary>
    Dim m_PrintPageCount As Integer = 0
    ''' <summary>
    ''' When True, the handler moves two pages at a time; Print sets it only when odd or even pages
    ''' were chosen and there is more than one page.
    ''' </summary>
    Dim m_blnEvenOrOddPages As Boolean = False
    Dim TestFont As Font
    Dim MyGraphics As Graphics
    ''' <summary>
    ''' Scale handed to CDocPage.Draw for the screen view; printing always passes 1.
    ''' </summary>
    Public PageZoom As Single = 0.7
    ''' <summary>
    ''' Zero-based index of the page DrawPage shows; BuildView pulls it back to the last page when a
    ''' rebuild yields fewer pages.
    ''' </summary>
    Public PageCurrent As Integer = 0
    ''' <summary>
    ''' Passed to Draw as the key flag for the screen view; printing uses m_blnKeyPrint instead.
    ''' </summary>
    Public KeyView As Boolean = False
    ''' <summary>
    ''' Key flag for the pass Print is running: False for the test copies, True for the key copies.
    ''' </summary>
    Dim m_blnKeyPrint As Boolean = False

    ''' <summary>
    ''' Works in two phases. First it creates one CDocumentItem per active data item, each given the
    ''' column width and the fonts and colors for its type. It then places those items, in order,
    ''' into columns and pages, starting a new column or page when the next item does not fit. Any
    ''' exception goes to HandleException and leaves the build unfinished.
    ''' </summary>
    Public Sub BuildView(ByVal objDataItems As CDataItemCollection)
        Try
            ' Printable width between the side margins, e.g. bounds 850 with margins of 100 and
            ' 100 gives 650.
            Dim intAllowedWidth As Integer = Properties.BoundsWidth - Properties.MarginsLeft - Properties.MarginsRight
            Dim intPageLeft As Integer = Properties.MarginsLeft
            Dim intAllowedHeight As Integer = Properties.BoundsHeight - Properties.MarginsTop - Properties.MarginsBottom
            Dim intPageTop As Integer = Properties.MarginsTop
            ' Absolute y of the bottom margin edge. The footer height is subtracted from it later
            ' to get the lowest y that content may use.
            Dim intPageBottom As Integer = Properties.BoundsHeight - Properties.MarginsBottom
            Dim intUsableHeight As Integer = 0
            Dim intRemainingHeight As Integer = 0

            ' Fonts and colors are parsed once from their short string forms and the same objects
            ' are handed to every item built below.
            Dim tfntQuestion As Font = MUtilities.GetFontFromShortString(Properties.QuestionFont)
            Dim tclrQuestion As Color = MUtilities.GetColorFromString(Properties.QuestionColor)
            Dim tfntInstructions As Font = MUtilities.GetFontFromShortString(Properties.InstructionsFont)
            Dim tclrInstructions As Color = MUtilities.GetColorFromString(Properties.InstructionsColor)
            Dim tfntCaption As Font = MUtilities.GetFontFromShortString(Properties.CaptionFont)
            Dim tclrCaption As Color = MUtilities.GetColorFromString(Properties.CaptionColor)
            Dim tfntSectionTitle As Font = MUtilities.GetFontFromShortString(Properties.SectionTitleFont)
            Dim tclrSectionTitle As Color = MUtilities.GetColorFromString(Properties.SectionTitleColor)
            Dim tclrKeyColor As Color = MUtilities.GetColorFromString(Properties.KeyColor)
            Dim tclrQuestionColor As Color = MUtilities.GetColorFromString(Properties.QuestionColor)
            Dim tblnShowCircles As Boolean = MUtilities.GetBooleanFromYesNo(Properties.ShowAnswerCircles)
            Dim tblnMarksVisible As Boolean = MUtilities.GetBooleanFromYesNo(Properties.Marks.MarksVisible)
            Dim tfntMarks As Font = MUtilities.GetFontFromShortString(Properties.Marks.MarksFont)
            Dim tclrMarks As Color = MUtilities.GetColorFromString(Properties.Marks.MarksColor)
            Dim tstrElementNumbering As String = Properties.ElementNumbering
            ' Integer.Parse throws on a non-numeric setting, and the catch then ends the build
            ' before Items or Pages are cleared, so the previous layout stays in place.
            Dim tintDividerWidth As Integer = Integer.Parse(Properties.DividerWidth)
            Dim tclrDividerColor As Color = MUtilities.GetColorFromString(Properties.DividerColor)
            Dim tintMCLayout As Integer = 0
            Dim tintTFLayout As Integer = 0

            ' Only the exact string "2 Columns" selects layout 1; any other value, including an
            ' empty one, gives the single-column layout 0.
            Select Case Properties.MultipleChoiceLayout
                Case "2 Columns"
                    tintMCLayout = 1
                Case Else
                    tintMCLayout = 0
            End Select
            Select Case Properties.TrueFalseLayout
                Case "2 Columns"
                    tintTFLayout = 1
                Case Else
                    tintTFLayout = 0
            End Select

            Dim intElementLeft As Integer = 0
            Dim intUsedHeight As Integer = 0
            Dim intRemainder As Integer = 0
            Dim intCounter As Integer = 0
            Dim intOutsideCounter As Integer = 0

            ' With Columns set to 0, the division that computes intColTotal throws, and the build
            ' stops before Items is cleared.
            Dim intColumns As Integer = Integer.Parse(Properties.Columns)
            Dim intColumnWidth As Integer = 0

            Dim intColTotal As Integer = 0
            ' With several columns, each loses 20 as a gutter. For example, a width of 650 with 2
            ' columns gives columns 305 wide, and intColTotal of 325 becomes the step between
            ' column starts.
            If (intColumns > 1) Then
                intColumnWidth = (intAllowedWidth \ intColumns) - 20
            Else
                intColumnWidth = intAllowedWidth
            End If

            ' Column pitch without the gutter deduction. The column switch below adds 10 more, so
            ' the second column of the example above starts at left + 335.
            intColTotal = (intAllowedWidth \ intColumns)

            Dim intElementSpacing As Integer = Integer.Parse(Properties.ElementSpacing)
            Dim intItemSpacing As Integer = Integer.Parse(Properties.ItemSpacing)

            Dim objItem As CDocumentItem = Nothing
            Dim intMCCount = 0

            ' Width of the total item count drawn in the question font, inactive items included.
            ' For example, 120 items reserves the width of "120", so the number column is the same
            ' width for every question.
            Dim intCountWidth As Integer = MUtilities.GetStringWidth(objDataItems.Count.ToString, tfntQuestion)
            ' Room for a three-digit mark plus 3 units of padding.
            Dim intMarksWidth As Integer = MUtilities.GetStringWidth("999", tfntMarks) + 3
            Dim intTextWidth As Integer = intPageLeft + intColumnWidth - intMarksWidth
            Dim intMarksSide As Integer = 0

            ' Any alignment other than exactly "Left" puts the marks on side 1.
            If Properties.Marks.MarksAlignment = "Left" Then
                intMarksSide = 0
            Else
                intMarksSide = 1
            End If

            ' A single CMarksZone is shared by every question item built below.
            Dim objMarksZone As New CMarksZone(intMarksWidth, 0, tfntMarks, tclrMarks, tblnMarksVisible, intMarksSide)

            Dim intCurrentTextLine As Integer = 0

            ' First pass: finds the largest number of non-empty choices over active multiple
            ' choice items. For example, choices "a", "b", "" and "d" count as 3. The result goes
            ' to every CMCAlternateLettering so that all items are lettered from the same maximum.
            Dim intMaxUsedMCChoices As Integer = 0
            Dim intThisMCUsedNow As Integer = 0

            For Each objDataItem As CDataItem In objDataItems
                If objDataItem.Type = "Multiple Choice" Then
                    If objDataItem.IsActive Then
                        Dim objMultipleChoice As CItemMultipleChoice = CType(objDataItem, CItemMultipleChoice)
                        intThisMCUsedNow = 0
                        For intCurrentTextLine = 0 To objMultipleChoice.Choices.Count - 1
                            If objMultipleChoice.Choices.Item(intCurrentTextLine).Text <> String.Empty Then intThisMCUsedNow += 1
                        Next
                        If intMaxUsedMCChoices < intThisMCUsedNow Then
                            intMaxUsedMCChoices = intThisMCUsedNow
                        End If
                    End If
                End If
            Next

            ' Cleared only after the settings and the first pass have succeeded; an earlier
            ' exception leaves the old items in place.
            Items.Clear()

            For Each objDataItem As CDataItem In objDataItems
                If objDataItem.IsActive Then


                    ' The type string must match exactly. Each case passes only the fonts, colors
                    ' and options its item type uses, and every case gets the same column width.
                    Select Case objDataItem.Type
                        Case "Fill-in-the-Blanks"
                            objItem = New CDocFillBlank(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrQuestionColor, tclrKeyColor, intCountWidth, intElementSpacing, objMarksZone)
                        Case "Multiple Choice"
                            ' Counts active multiple choice items only, starting at 1. Whether the
                            ' count is even (the second, fourth, and so on) is passed to that
                            ' item's lettering.
                            intMCCount += 1
                            Dim objAlternateLettering As New CMCAlternateLettering(MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering, intMaxUsedMCChoices, MUtilities.IsEvenNumber(intMCCount))
                            objItem = New CDocMultipleChoice(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrKeyColor, tblnShowCircles, intCountWidth, intElementSpacing, tstrElementNumbering, tintMCLayout, objMarksZone, objAlternateLettering)
                        Case "True False"
                            objItem = New CDocTrueFalse(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrKeyColor, tblnShowCircles, intCountWidth, intElementSpacing, tstrElementNumbering, tintTFLayout, objMarksZone)
                        Case "Instructions"
                            objItem = New CDocInstructions(objDataItem, intColumnWidth, tfntInstructions, tclrInstructions)
                        Case "Short Answer"
                            objItem = New CDocShortAnswer(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrQuestionColor, tclrKeyColor, intCountWidth, intElementSpacing, objMarksZone)
                        Case "Long Answer"
                            ' Only long answer items also receive the full allowed page height.
                            objItem = New CDocLongAnswer(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrQuestionColor, tclrKeyColor, intCountWidth, intElementSpacing, intAllowedHeight, objMarksZone)
                        Case "List"
                            objItem = New CDocList(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrQuestionColor, tclrKeyColor, intCountWidth, intElementSpacing, tstrElementNumbering, objMarksZone)
                        Case "Order"
                            objItem = New CDocOrder(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrQuestionColor, tclrKeyColor, intCountWidth, intElementSpacing, tstrElementNumbering, objMarksZone)
                        Case "Matching"
                            objItem = New CDocMatching(objDataItem, intColumnWidth, tfntQuestion, tclrQuestion, tclrQuestionColor, tclrKeyColor, intCountWidth, intElementSpacing, tstrElementNumbering, objMarksZone)
                        Case "Picture"
                            objItem = New CDocPicture(objDataItem, intColumnWidth, tfntCaption, tclrCaption, intElementSpacing)
                        Case "Divider"
                            objItem = New CDocDivider(objDataItem, intColumnWidth, tintDividerWidth, tclrDividerColor)
                        Case "Section Title"
                            objItem = New CDocSectionTitle(objDataItem, intColumnWidth, tfntSectionTitle, tclrSectionTitle)
                        Case Else
                            MessageBox.Show("No such type.")
                    End Select

                    ' The layout loop below reaches items by position, so the order added here is
                    ' the order they appear in the document.
                    Items.Add(objItem)
                End If
            Next

            ' Second phase: intCount is the index of the next item to place, and it only advances
            ' when an item is placed.
            Dim intItemCount As Integer = Items.Count
            Dim intCount As Integer = 0
            Pages.Clear()
            ' The first page is created here, and the loop below adds a page only when
            ' intOutsideCounter is above 0, so its first pass fills this page. The last argument
            ' numbers pages from 1.
            Dim objPage As New CDocPage(intPageLeft, intPageTop, intPageBottom, intAllowedWidth, intAllowedHeight, Properties, intOutsideCounter + 1)
            Pages.Add(objPage)
            Dim intColumnCounter As Integer = 0
            Dim intElementTop As Integer = 0
            intRemainingHeight = 0
            ' Counts passes of the page loop; the build stops after 5000 of them whether or not
            ' every item has been placed.
            Dim intLoopCount As Integer = 0

            ' One pass per page, repeated until every item has a place.
            Do While intCount < intItemCount
                If intOutsideCounter > 0 Then
                    objPage = New CDocPage(intPageLeft, intPageTop, intPageBottom, intAllowedWidth, intAllowedHeight, Properties, intOutsideCounter + 1)
                    Pages.Add(objPage)
                End If
                intOutsideCounter += 1

                ' Content on each page starts below that page's header, and the usable height
                ' leaves out both header and footer. For example, an allowed height of 900 with a
                ' 50 header and a 30 footer gives 820.
                intElementTop = intPageTop + objPage.Header.Height
                intUsedHeight = intAllowedHeight - objPage.Header.Height - objPage.Footer.Height
                intRemainingHeight = intUsedHeight
                intColumnCounter = 1
                intElementLeft = intPageLeft
                ' Absolute y where the footer begins, passed to each item's SetLocation.
                intRemainder = intPageBottom - objPage.Footer.Height

                ' Places items in the current column until they run out or no column on this page
                ' has room.
                Do While intCount < intItemCount
                    objItem = Items.Item(intCount)
                    ' The flag is cleared before jumping, so when this same item is examined again
                    ' at the top of the next page it is placed instead of breaking again. The
                    ' break always starts a new page, never just a new column, unless the page is
                    ' still empty, in which case the item is placed where it is.
                    If objItem.StartNewPage Then
                        ' The flag is cleared even when the item is placed right here on an empty
                        ' page, so a later rebuild over the same item objects does not break
                        ' again.
                        objItem.StartNewPage = False
                        If intColumnCounter > 1 Or intElementTop <> intPageTop + objPage.Header.Height Then GoTo NextPage
                    End If

                    ' Strict less-than, so an item exactly as tall as the space left goes to the
                    ' next column. For example, with 820 left, spacing 10 and items of 300, two
                    ' items leave 200, and a third of 250 moves on.
                    If objItem.Height < intRemainingHeight Then
                        objItem.SetLocation(intElementLeft, intElementTop, intElementSpacing, intRemainder)
                        objPage.Items.Add(objItem)

                        intElementTop += (objItem.Height + intItemSpacing)
                        intRemainingHeight = intRemainingHeight - (objItem.Height + intItemSpacing)
                        intCount += 1

                    ElseIf (objItem.Height >= intUsedHeight) And (intElementTop = intPageTop + objPage.Header.Height) Then
                        objItem.SetLocation(intElementLeft, intElementTop, intElementSpacing, intRemainder)
                        objPage.Items.Add(objItem)

                        intElementTop += (objItem.Height + intItemSpacing)
                        intRemainingHeight = intRemainingHeight - (objItem.Height + intItemSpacing)
                        intCount += 1

                    Else
                        ' intCount is not advanced, so the same item is tried again in the next
                        ' column or, after the last column, on a fresh page.
                        intColumnCounter += 1
                        If intColumnCounter > intColumns Then
                            GoTo NextPage
                        Else
                            ' Moves right by the column pitch plus 10 and resets the top and the
                            ' remaining height for an empty column.
                            intElementLeft += (intColTotal + 10)
                            intElementTop = intPageTop + objPage.Header.Height
                            intRemainingHeight = intAllowedHeight - objPage.Header.Height - objPage.Footer.Height
                        End If

                    End If
                Loop

' Reached by GoTo when a page is full or a page break is due, and also by falling through once the
' inner loop has placed the last item, after which the outer condition ends the loop.
NextPage:

                intLoopCount += 1
                If intLoopCount = 5000 Then GoTo StopItAlready

            Loop


StopItAlready:

            ' Keeps the displayed page valid after a rebuild; for example, viewing index 6 and
            ' rebuilding to 4 pages moves the view to index 3. Pages always holds at least the
            ' first page here, so the index stays at 0 or above.
            If PageCurrent > Pages.Count - 1 Then
                PageCurrent = Pages.Count - 1
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws only the page at PageCurrent, at PageZoom, from origin 0,0 and with the print flag
    ''' False; nothing is drawn until BuildView has created pages.
    ''' </summary>
    Public Sub DrawPage(ByVal objGraphics As Graphics)
        Try
            If Pages.Count > 0 Then
                Pages.Item(PageCurrent).Draw(objGraphics, PageZoom, KeyView, 0, 0, False)
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes five sibling elements in this order: DocumentProperties, MarksProperties,
    ''' DocumentHeaderProperties, PageHeaderProperties and FooterProperties. Each holds one Property
    ''' element per public property, with Name, Type and Value attributes written in that order, and
    ''' the Read methods rely on that order. A property whose value is Nothing throws on ToString,
    ''' and the catch stops the writing there.
    ''' </summary>
    Public Sub WriteProperties(ByRef objXMLTextWriter As XmlTextWriter)

        Try
            '-- Write the properties of the document

            Dim objProperties() As System.Reflection.PropertyInfo
            objProperties = Properties.GetType.GetProperties
            Dim objProperty As System.Reflection.PropertyInfo

            objXMLTextWriter.WriteStartElement("DocumentProperties")

            For Each objProperty In objProperties
                ' The four nested objects are written in their own sections below. Properties
                ' typed Font or Color are left out of every section.
                If objProperty.Name.ToString <> "DocumentHeader" And _
                    objProperty.Name.ToString <> "PageHeader" And _
                    objProperty.Name.ToString <> "Footer" And _
                    objProperty.Name.ToString <> "Marks" And _
                    objProperty.PropertyType.Name.ToString <> "Font" And _
                    objProperty.PropertyType.Name.ToString <> "Color" Then
                    objXMLTextWriter.WriteStartElement("Property")
                    objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                    ' The short CLR type name, such as Int32, Boolean or String, is the key that
                    ' the Read methods switch on to convert the value back.
                    objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties, Nothing).ToString)
                    objXMLTextWriter.WriteEndElement()
                End If
            Next

            objXMLTextWriter.WriteEndElement()

            '-- Write the document Marks properties

            objProperties = Properties.Marks.GetType.GetProperties

            objXMLTextWriter.WriteStartElement("MarksProperties")

            For Each objProperty In objProperties
                If objProperty.PropertyType.Name.ToString <> "Font" And _
                    objProperty.PropertyType.Name.ToString <> "Color" Then
                    objXMLTextWriter.WriteStartElement("Property")
                    objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties.Marks, Nothing).ToString)
                    objXMLTextWriter.WriteEndElement()
                End If
            Next

            objXMLTextWriter.WriteEndElement()

            '-- Write the Document Header properties

            objProperties = Properties.DocumentHeader.GetType.GetProperties

            objXMLTextWriter.WriteStartElement("DocumentHeaderProperties")

            For Each objProperty In objProperties
                If objProperty.PropertyType.Name.ToString <> "Font" And _
                    objProperty.PropertyType.Name.ToString <> "Color" Then
                    objXMLTextWriter.WriteStartElement("Property")
                    objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties.DocumentHeader, Nothing).ToString)
                    objXMLTextWriter.WriteEndElement()
                End If
            Next

            objXMLTextWriter.WriteEndElement()

            '-- Write the Page Header properties

            objProperties = Properties.PageHeader.GetType.GetProperties

            objXMLTextWriter.WriteStartElement("PageHeaderProperties")

            For Each objProperty In objProperties
                If objProperty.PropertyType.Name.ToString <> "Font" And _
                    objProperty.PropertyType.Name.ToString <> "Color" Then
                    objXMLTextWriter.WriteStartElement("Property")
                    objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties.PageHeader, Nothing).ToString)
                    objXMLTextWriter.WriteEndElement()
                End If
            Next

            objXMLTextWriter.WriteEndElement()

            '-- Write the Page Footer properties

            objProperties = Properties.Footer.GetType.GetProperties

            objXMLTextWriter.WriteStartElement("FooterProperties")

            For Each objProperty In objProperties
                If objProperty.PropertyType.Name.ToString <> "Font" And _
                    objProperty.PropertyType.Name.ToString <> "Color" Then
                    objXMLTextWriter.WriteStartElement("Property")
                    objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                    objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties.Footer, Nothing).ToString)
                    objXMLTextWriter.WriteEndElement()
                End If
            Next

            objXMLTextWriter.WriteEndElement()

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the iterator onto the DocumentProperties element and reads each child. Attributes are
    ''' read by position (name, type, value), not by name, so the order WriteProperties uses must be
    ''' kept. LoadingProperties is True while the values are assigned and False afterwards.
    ''' </summary>
    Public Sub ReadProperties(ByVal iteratorProperties As XPathNodeIterator)
        '****************************************************************************
        'Purpose: Process an XML file containing a single document properties
        '****************************************************************************

        Dim objProperties As Xml.XPath.XPathNodeIterator
        Dim objProperty As System.Reflection.PropertyInfo
        Dim strName As String = String.Empty
        Dim strType As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strFontString As String
        Dim strColorString As String
        Dim intValue As Int32

        Try

            iteratorProperties.MoveNext()
            objProperties = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
            Properties.LoadingProperties = True

            While objProperties.MoveNext
                objProperties.Current.MoveToFirstAttribute()
                strName = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strType = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strValue = objProperties.Current.Value
                objProperties.Current.MoveToParent()
                ' A name with no matching public property is skipped, so stored entries for
                ' properties that do not exist on the type are ignored.
                objProperty = Properties.GetType.GetProperty(strName)
                If Not objProperty Is Nothing Then
                    ' Int32 and Boolean values are parsed back from the text that ToString wrote,
                    ' such as "True"; Font and Color values pass through the short string
                    ' converters; any other type is assigned as the raw string. A value that fails
                    ' to parse throws, and the remaining entries are not read.
                    Select Case strType
                        Case "Font"
                            strFontString = MUtilities.GetShortFontString(strValue)
                            objProperty.SetValue(Properties, strFontString, Nothing)
                        Case "Color"
                            strColorString = MUtilities.GetShortColorString(strValue)
                            objProperty.SetValue(Properties, strColorString, Nothing)
                        Case "Int32"
                            intValue = Int32.Parse(strValue)
                            objProperty.SetValue(Properties, intValue, Nothing)
                        Case "Boolean"
                            Dim blnValue As Boolean
                            blnValue = Boolean.Parse(strValue)
                            objProperty.SetValue(Properties, blnValue, Nothing)
                        Case Else
                            objProperty.SetValue(Properties, strValue, Nothing)
                    End Select

                End If
            End While

            Properties.LoadingProperties = False

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the DocumentHeaderProperties element in the same way as ReadProperties, but looks up
    ''' and sets properties on Properties.DocumentHeader and sets that object's loading flag.
    ''' </summary>
    Public Sub ReadHeaderProperties(ByVal iteratorProperties As XPathNodeIterator)
        '****************************************************************************
        'Purpose: Process an XML file containing a single document header properties
        '****************************************************************************

        Dim objProperties As Xml.XPath.XPathNodeIterator
        Dim objProperty As System.Reflection.PropertyInfo
        Dim strName As String = String.Empty
        Dim strType As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strFontString As String
        Dim strColorString As String
        Dim intValue As Int32

        Try

            iteratorProperties.MoveNext()
            objProperties = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
            Properties.DocumentHeader.LoadingProperties = True

            While objProperties.MoveNext
                objProperties.Current.MoveToFirstAttribute()
                strName = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strType = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strValue = objProperties.Current.Value
                objProperties.Current.MoveToParent()
                objProperty = Properties.DocumentHeader.GetType.GetProperty(strName)
                If Not objProperty Is Nothing Then
                    Select Case strType
                        Case "Font"
                            strFontString = MUtilities.GetShortFontString(strValue)
                            objProperty.SetValue(Properties.DocumentHeader, strFontString, Nothing)
                        Case "Color"
                            strColorString = MUtilities.GetShortColorString(strValue)
                            objProperty.SetValue(Properties.DocumentHeader, strColorString, Nothing)
                        Case "Int32"
                            intValue = Int32.Parse(strValue)
                            objProperty.SetValue(Properties.DocumentHeader, intValue, Nothing)
                        Case "Boolean"
                            Dim blnValue As Boolean
                            blnValue = Boolean.Parse(strValue)
                            objProperty.SetValue(Properties.DocumentHeader, blnValue, Nothing)
                        Case Else
                            objProperty.SetValue(Properties.DocumentHeader, strValue, Nothing)
                    End Select

                End If
            End While

            Properties.DocumentHeader.LoadingProperties = False

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the PageHeaderProperties element in the same way as ReadProperties, with
    ''' Properties.PageHeader as the target.
    ''' </summary>
    Public Sub ReadPageHeaderProperties(ByVal iteratorProperties As XPathNodeIterator)
        '****************************************************************************
        'Purpose: Process an XML file containing a single document page header properties
        '****************************************************************************

        Dim objProperties As Xml.XPath.XPathNodeIterator
        Dim objProperty As System.Reflection.PropertyInfo
        Dim strName As String = String.Empty
        Dim strType As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strFontString As String
        Dim strColorString As String
        Dim intValue As Int32

        Try

            iteratorProperties.MoveNext()
            objProperties = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
            Properties.PageHeader.LoadingProperties = True

            While objProperties.MoveNext
                objProperties.Current.MoveToFirstAttribute()
                strName = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strType = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strValue = objProperties.Current.Value
                objProperties.Current.MoveToParent()
                objProperty = Properties.PageHeader.GetType.GetProperty(strName)
                If Not objProperty Is Nothing Then
                    Select Case strType
                        Case "Font"
                            strFontString = MUtilities.GetShortFontString(strValue)
                            objProperty.SetValue(Properties.PageHeader, strFontString, Nothing)
                        Case "Color"
                            strColorString = MUtilities.GetShortColorString(strValue)
                            objProperty.SetValue(Properties.PageHeader, strColorString, Nothing)
                        Case "Int32"
                            intValue = Int32.Parse(strValue)
                            objProperty.SetValue(Properties.PageHeader, intValue, Nothing)
                        Case "Boolean"
                            Dim blnValue As Boolean
                            blnValue = Boolean.Parse(strValue)
                            objProperty.SetValue(Properties.PageHeader, blnValue, Nothing)
                        Case Else
                            objProperty.SetValue(Properties.PageHeader, strValue, Nothing)
                    End Select

                End If
            End While

            Properties.PageHeader.LoadingProperties = False

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the FooterProperties element in the same way as ReadProperties, with Properties.Footer
    ''' as the target.
    ''' </summary>
    Public Sub ReadFooterProperties(ByVal iteratorProperties As XPathNodeIterator)
        '****************************************************************************
        'Purpose: Process an XML file containing a single document footer properties
        '****************************************************************************

        Dim objProperties As Xml.XPath.XPathNodeIterator
        Dim objProperty As System.Reflection.PropertyInfo
        Dim strName As String = String.Empty
        Dim strType As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strFontString As String
        Dim strColorString As String
        Dim intValue As Int32

        Try

            iteratorProperties.MoveNext()
            objProperties = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
            Properties.Footer.LoadingProperties = True

            While objProperties.MoveNext
                objProperties.Current.MoveToFirstAttribute()
                strName = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strType = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strValue = objProperties.Current.Value
                objProperties.Current.MoveToParent()
                objProperty = Properties.Footer.GetType.GetProperty(strName)
                If Not objProperty Is Nothing Then
                    Select Case strType
                        Case "Font"
                            strFontString = MUtilities.GetShortFontString(strValue)
                            objProperty.SetValue(Properties.Footer, strFontString, Nothing)
                        Case "Color"
                            strColorString = MUtilities.GetShortColorString(strValue)
                            objProperty.SetValue(Properties.Footer, strColorString, Nothing)
                        Case "Int32"
                            intValue = Int32.Parse(strValue)
                            objProperty.SetValue(Properties.Footer, intValue, Nothing)
                        Case "Boolean"
                            Dim blnValue As Boolean
                            blnValue = Boolean.Parse(strValue)
                            objProperty.SetValue(Properties.Footer, blnValue, Nothing)
                        Case Else
                            objProperty.SetValue(Properties.Footer, strValue, Nothing)
                    End Select

                End If
            End While

            Properties.Footer.LoadingProperties = False

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the MarksProperties element in the same way as ReadProperties, with Properties.Marks
    ''' as the target.
    ''' </summary>
    Public Sub ReadMarksProperties(ByVal iteratorProperties As XPathNodeIterator)
        '****************************************************************************
        'Purpose: Process an XML file containing a single document Marks properties
        '****************************************************************************

        Dim objProperties As Xml.XPath.XPathNodeIterator
        Dim objProperty As System.Reflection.PropertyInfo
        Dim strName As String = String.Empty
        Dim strType As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strFontString As String
        Dim strColorString As String
        Dim intValue As Int32

        Try

            iteratorProperties.MoveNext()
            objProperties = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)
            Properties.Marks.LoadingProperties = True

            While objProperties.MoveNext
                objProperties.Current.MoveToFirstAttribute()
                strName = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strType = objProperties.Current.Value
                objProperties.Current.MoveToNextAttribute()
                strValue = objProperties.Current.Value
                objProperties.Current.MoveToParent()
                objProperty = Properties.Marks.GetType.GetProperty(strName)
                If Not objProperty Is Nothing Then
                    Select Case strType
                        Case "Font"
                            strFontString = MUtilities.GetShortFontString(strValue)
                            objProperty.SetValue(Properties.Marks, strFontString, Nothing)
                        Case "Color"
                            strColorString = MUtilities.GetShortColorString(strValue)
                            objProperty.SetValue(Properties.Marks, strColorString, Nothing)
                        Case "Int32"
                            intValue = Int32.Parse(strValue)
                            objProperty.SetValue(Properties.Marks, intValue, Nothing)
                        Case "Boolean"
                            Dim blnValue As Boolean
                            blnValue = Boolean.Parse(strValue)
                            objProperty.SetValue(Properties.Marks, blnValue, Nothing)
                        Case Else
                            objProperty.SetValue(Properties.Marks, strValue, Nothing)
                    End Select

                End If
            End While

            Properties.Marks.LoadingProperties = False

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' An empty name from MUtilities.GetPrinter leaves PrintDoc and Properties as they were.
    ''' Otherwise the saved printer's settings are applied first, and MUtilities.FixFPUa is called
    ''' afterwards.
    ''' </summary>
    Public Sub GetPrintSettings()
        Try
            Dim strPrinterName As String
            strPrinterName = MUtilities.GetPrinter
            If strPrinterName <> String.Empty Then
                GetInstalledPrinterSettings(strPrinterName)
                MUtilities.FixFPUa()
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies orientation and margins from Properties onto PrintDoc, then looks for the paper whose
    ''' name matches exactly. On a match, the paper size is written back into Properties and the
    ''' bounds are set for the orientation. For example, 850 by 1100 paper in landscape gives bounds
    ''' of 1100 by 850. With no match, the paper size and bounds in Properties stay unchanged.
    ''' </summary>
    Public Sub GetInstalledPrinterSettings(ByVal printerName As String)

        Try
            '-- Fix 09/08/2004
            PrintDoc.PrinterSettings.PrinterName = printerName
            '----------------------------------------------------

            Try
                ' Any exception from FixPrinterSettings is discarded so that the rest of the setup
                ' still runs.
                ZallaLor.PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
            Catch ex As Exception
            End Try

            PrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
            PrintDoc.DocumentName = "TalneRix"
            PrintDoc.DefaultPageSettings.Landscape = Properties.Landscape
            PrintDoc.DefaultPageSettings.Margins.Left = Properties.MarginsLeft
            PrintDoc.DefaultPageSettings.Margins.Top = Properties.MarginsTop
            PrintDoc.DefaultPageSettings.Margins.Right = Properties.MarginsRight
            PrintDoc.DefaultPageSettings.Margins.Bottom = Properties.MarginsBottom
            Dim blnFound As Boolean = False

            For Each objSize As PaperSize In PrintDoc.PrinterSettings.PaperSizes
                If objSize.PaperName = Properties.PaperName Then
                    PrintDoc.DefaultPageSettings.PaperSize = objSize
                    Properties.PaperWidth = PrintDoc.DefaultPageSettings.PaperSize.Width
                    Properties.PaperHeight = PrintDoc.DefaultPageSettings.PaperSize.Height
                    If Properties.Landscape Then
                        Properties.BoundsWidth = Properties.PaperHeight
                        Properties.BoundsHeight = Properties.PaperWidth
                    Else
                        Properties.BoundsWidth = Properties.PaperWidth
                        Properties.BoundsHeight = Properties.PaperHeight
                    End If
                    Exit For
                End If
            Next

            Dim blnSourceFound As Boolean = False

            ' The paper source is also matched by exact name; without a match PrintDoc keeps the
            ' source it already had.
            For Each objSource As PaperSource In PrintDoc.PrinterSettings.PaperSources
                If objSource.SourceName = Properties.PaperSource Then
                    PrintDoc.DefaultPageSettings.PaperSource = objSource
                    Exit For
                End If
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the page setup dialog on PrintDoc. On OK with a standard paper size, it copies paper,
    ''' source, printer, orientation and margins into Properties and sets the bounds from the paper.
    ''' The next BuildView is what applies them to the layout.
    ''' </summary>
    Public Sub PageSetup()
        Try

            Try
                ZallaLor.PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
            Catch ex As Exception
            End Try

            PageSetupDialog.Document = PrintDoc
            ' A copy of the settings before the dialog opens, so a refused paper size can put them
            ' back.
            Dim objPrevious As PageSettings = CType(PrintDoc.DefaultPageSettings.Clone(), PageSettings)
            ' In metric regions the margins are scaled by 2.54 before the dialog opens and scaled
            ' back only on Cancel. A 100 margin becomes 254 and returns as 100; because the
            ' rounding error shrinks by 2.54 on the way back, the round trip restores the same
            ' integer. Mono's dialog converts the margins itself, so there they are left as they are.
            If System.Globalization.RegionInfo.CurrentRegion.IsMetric AndAlso Type.GetType("Mono.Runtime") Is Nothing Then
                PageSetupDialog.PageSettings.Margins.Top *= 2.54
                PageSetupDialog.PageSettings.Margins.Bottom *= 2.54
                PageSetupDialog.PageSettings.Margins.Left *= 2.54
                PageSetupDialog.PageSettings.Margins.Right *= 2.54
            End If
            ' The margins stored in Properties after OK are the ones the dialog returns; in metric
            ' regions they are not divided back by 2.54 on this path.
            If PageSetupDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Custom paper sizes are refused before anything is stored, so PrintDoc (which the
                ' dialog has changed) gets its previous settings back and Properties keep theirs.
                If PageSetupDialog.PageSettings.PaperSize.Kind = Printing.PaperKind.Custom Then
                    PrintDoc.DefaultPageSettings = objPrevious
                    MessageBox.Show("The selected paper size is not supported.", "Page Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                PrintDoc.DefaultPageSettings = PageSetupDialog.PageSettings
                Properties.PaperName = PageSetupDialog.PageSettings.PaperSize.PaperName
                Properties.PaperSource = PageSetupDialog.PageSettings.PaperSource.SourceName
                Properties.PaperWidth = PageSetupDialog.PageSettings.PaperSize.Width
                Properties.PaperHeight = PageSetupDialog.PageSettings.PaperSize.Height
                Properties.PrinterName = PageSetupDialog.PrinterSettings.PrinterName
                Properties.Landscape = PageSetupDialog.PageSettings.Landscape
                Properties.MarginsBottom = PageSetupDialog.PageSettings.Margins.Bottom
                Properties.MarginsTop = PageSetupDialog.PageSettings.Margins.Top
                Properties.MarginsLeft = PageSetupDialog.PageSettings.Margins.Left
                Properties.MarginsRight = PageSetupDialog.PageSettings.Margins.Right
                ' Bounds are the paper in the chosen orientation (Mono's PageSettings.Bounds leaves
                ' out the margins, so they are taken from the paper).
                Properties.BoundsWidth = If(Properties.Landscape, Properties.PaperHeight, Properties.PaperWidth)
                Properties.BoundsHeight = If(Properties.Landscape, Properties.PaperWidth, Properties.PaperHeight)
            Else
                If System.Globalization.RegionInfo.CurrentRegion.IsMetric AndAlso Type.GetType("Mono.Runtime") Is Nothing Then
                    PageSetupDialog.PageSettings.Margins.Top = PageSetupDialog.PageSettings.Margins.Top / 2.54
                    PageSetupDialog.PageSettings.Margins.Bottom = PageSetupDialog.PageSettings.Margins.Bottom / 2.54
                    PageSetupDialog.PageSettings.Margins.Left = PageSetupDialog.PageSettings.Margins.Left / 2.54
                    PageSetupDialog.PageSettings.Margins.Right = PageSetupDialog.PageSettings.Margins.Right / 2.54
                End If
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the FPrint dialog with the page range set to 1 through the page count, then prints up
    ''' to two passes: the test copies with the key flag off, then the key copies with it on. Each
    ''' pass restarts at FromPage - 1, so FromPage 3 begins at index 2.
    ''' </summary>
    Public Sub Print()
        Try

            Try
                ' Errors from FixPrinterSettings are discarded so that printing can still go
                ' ahead.
                ZallaLor.PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
            Catch
            End Try

            Dim PrintSetup As New FPrint

            PrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
            PrintDoc.PrinterSettings.MinimumPage = 1
            PrintDoc.PrinterSettings.MaximumPage = Pages.Count
            PrintDoc.PrinterSettings.FromPage = 1
            PrintDoc.PrinterSettings.ToPage = Pages.Count
            PrintSetup.Document = PrintDoc
            PrintSetup.Text = "Print Document"
            PrintSetup.PagesCount = Pages.Count()

            If PrintSetup.ShowDialog() = DialogResult.OK Then

                Properties.PrinterName = PrintDoc.PrinterSettings.PrinterName
                ' With a single page, odd or even choices are ignored and the handler steps one
                ' page at a time.
                If Pages.Count > 1 Then
                    If PrintSetup.OddPages Or PrintSetup.EvenPages Then
                        m_blnEvenOrOddPages = True
                    Else
                        m_blnEvenOrOddPages = False
                    End If
                Else
                    m_blnEvenOrOddPages = False
                End If
                PrintDoc.OriginAtMargins = True

                Try
                    m_blnKeyPrint = False
                    ' A count of 0 skips that pass entirely; the copy count is set on
                    ' PrinterSettings before each Print call.
                    If PrintSetup.TestCopies > 0 Then
                        PrintDoc.PrinterSettings.Copies = PrintSetup.TestCopies()
                        m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1
                        PrintDoc.Print()
                    End If
                    If PrintSetup.KeyCopies > 0 Then
                        m_blnKeyPrint = True
                        PrintDoc.PrinterSettings.Copies = PrintSetup.KeyCopies()
                        m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1
                        PrintDoc.Print()
                    End If

                Catch ex As Exception
                    MessageBox.Show("The selected printer is not available.", MStartUp.Workspace.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
            ' The dialog is disposed whether or not the user confirmed.
            PrintSetup.Dispose()

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Called by PrintDoc once per printed page. It draws the page at m_PrintPageCount at scale 1
    ''' with the pass's key flag and the margin offsets, then advances the index. It asks for
    ''' another page while the zero-based index is below the one-based ToPage. For example, From 1
    ''' To 3 prints indices 0, 1 and 2; stepping by 2 with From 2 To 6 prints indices 1, 3 and 5.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Try

            Dim intMargin As Integer = e.PageSettings.Margins.Left
            Dim intTop As Integer = e.PageSettings.Margins.Top
            ' Mono's printer Graphics ignores OriginAtMargins and places text in points whatever the
            ' PageUnit, so there it draws in points scaled to hundredths of an inch from the margins.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then e.Graphics.PageUnit = GraphicsUnit.Point : e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0.72F * intMargin, 0.72F * intTop)
            Pages.Item(m_PrintPageCount).Draw(e.Graphics, 1, m_blnKeyPrint, intMargin, intTop, True)
            If m_blnEvenOrOddPages Then
                m_PrintPageCount += 2
            Else
                m_PrintPageCount += 1
            End If
            ' Once the index passes ToPage, it goes back to 0 so that the next pass or print job
            ' does not start past the end.
            If m_PrintPageCount < PrintDoc.PrinterSettings.ToPage Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                m_PrintPageCount = 0
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub
End Class   'cDocument
End Namespace
