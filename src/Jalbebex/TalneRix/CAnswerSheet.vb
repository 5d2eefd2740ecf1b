Option Strict On
Option Explicit On 

Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Globalization

Namespace Jalbebex.TalneRix
    ''' <summary>
    ''' This class builds answer sheet pages from the active data items, draws the preview page,
    ''' saves and loads layout properties, and prints student and key copies.
    ''' </summary>
    Public Class CAnswerSheet

        Private m_strModuleName As String = "CAnswerSheet"
        Public Pages As CAnsShtPageCollection = New CAnsShtPageCollection
        Public Properties As CAnsShtProperties = New CAnsShtProperties
        Public Items As CAnsShtItemCollection = New CAnsShtItemCollection
        ''' <summary>
        ''' WithEvents lets PrintDoc_PrintPage stay attached through Handles.
        ''' </summary>
        Public WithEvents PrintDoc As New Printing.PrintDocument
        Private PageSetupDialog As New System.Windows.Forms.PageSetupDialog
        ''' <summary>
        ''' This is the zero-based index of the next page to print.
        ''' </summary>
        Private m_PrintPageCount As Integer = 0
        Private m_blnEvenOrOddPages As Boolean = False
        Dim MyGraphics As Graphics
        ''' <summary>
        ''' This scale applies to the screen preview only. Printing always uses 1.
        ''' </summary>
        Public PageZoom As Single = 0.7
        ''' <summary>
        ''' This is the zero-based index into Pages of the page shown on screen.
        ''' </summary>
        Public PageCurrent As Integer = 0
        Public KeyView As Boolean = False
        Private m_blnKeyPrint As Boolean = False

        'Constructor
        Public Sub New()
        End Sub
        'Function: BuildView
        'Arguments: -the current active list of Items objects (as collection)
        'Purpose: Build an Answer Sheet (a collection of pages and items) based on the current data items and specified
        '           page settings for Letter paper as well as fonts and indenting for items.
        Public Sub BuildView(ByVal objDataItems As CDataItemCollection)
            ' Items and Pages are cleared part way through. A failure after that point leaves them
            ' partly rebuilt.
            Try
                'Set up variables for building Answer Sheet.
                Dim intColumnsSpacing As Integer
                Dim intPageIndex As Integer
                Dim intHeaderBottom As Integer
                Dim intTableLeft As Integer
                Dim intColumnTop As Integer
                Dim intColumnLeft As Integer
                Dim intColumnBottom As Integer
                Dim objPage As CAnsShtPage
                Dim objItemDef As CAnsShtItem
                Dim intColumnWidth As Integer
                Dim intColumnTopOrig As Integer
                Dim intColumnHeightLeft As Integer
                Dim intPageHeight As Integer
                Dim intItemAnsTextWidth As Integer
                Dim objDataItem As CDataItem
                Dim intItemSpacing As Integer
                Dim intPageWidth As Integer
                Dim intColumnsNo As Integer
                Dim intElementSpacing As Integer
                Dim intResultsTextSpacing As Integer
                Dim strItemNumbering As String
                Dim intDividerHeight As Integer
                Dim colorDivider As Color
                Dim intColumnHeightOrig As Integer
                Dim intColumnActual As Integer
                Dim intColumnTotalSpacing As Integer
                Dim intAnsTextWidth As Integer
                Dim objDataItemMultipleChoice As CItemMultipleChoice
                Dim intCounter As Integer
                Dim intMultipleChoiceIndex As Integer
                Dim intAnsShtMultipleChoiceNumber As Integer
                Dim intMaxNumberOfChoicesOfMCItems As Integer
                Dim objMCLettering As CMCAlternateLettering
                Dim colorItemText As Color
                Dim fontItemText As Font
                Dim colorAnsKey As Color
                Dim fontSectionTitle As Font
                Dim colorSectionTitle As Color
                Dim intItemsPerPage As Integer
                Dim intInfiniteLoopCheck As Integer
                Dim intIndex As Integer

                'Initialize the variables.
                intItemsPerPage = 0
                ' The printable area lies inside the margins. For example, Letter portrait is 850
                ' - 100 - 100 = 650 wide.
                intPageWidth = Properties.BoundsWidth - Properties.MarginsLeft - Properties.MarginsRight
                intPageHeight = Properties.BoundsHeight - Properties.MarginsTop - Properties.MarginsBottom
                intTableLeft = Properties.MarginsLeft
                intColumnTopOrig = Properties.MarginsTop
                ' This is the bottom edge of the printable area. For example, 1100 - 100 = 1000.
                intHeaderBottom = Properties.BoundsHeight - Properties.MarginsBottom
                intColumnBottom = intHeaderBottom
                fontItemText = MUtilities.GetFontFromShortString(Properties.TextFont)
                colorItemText = MUtilities.GetColorFromString(Properties.TextColor)
                colorAnsKey = MUtilities.GetColorFromString(Properties.KeyColor)
                fontSectionTitle = MUtilities.GetFontFromShortString(Properties.SectionTitleFont)
                colorSectionTitle = MUtilities.GetColorFromString(Properties.SectionTitleColor)
                intColumnTop = 0
                objItemDef = Nothing
                intPageIndex = 0
                intColumnHeightOrig = 0
                ' This is the index of the next Items entry to place. It must restart at zero on
                ' every rebuild, or earlier items would be skipped.
                intIndex = 0
                intColumnHeightLeft = 0
                intInfiniteLoopCheck = 0
                intColumnActual = 0
                ' The numeric settings are parsed before Items and Pages are cleared. A
                ' non-numeric value therefore throws early and leaves the previous sheet
                ' untouched.
                intColumnsNo = Integer.Parse(Properties.Columns)
                intColumnLeft = 0
                intResultsTextSpacing = 4
                strItemNumbering = Properties.ElementNumbering
                intDividerHeight = Integer.Parse(Properties.DividerWidth)
                colorDivider = MUtilities.GetColorFromString(Properties.DividerColor)
                intElementSpacing = Integer.Parse(Properties.ElementSpacing)
                intItemSpacing = Integer.Parse(Properties.ItemSpacing)

                'Determine width of answer blanks or boxes, etc. based on the number of columns.
                intColumnsSpacing = (intColumnsNo - 1) * 5          'Total spacing between columns.
                intColumnTotalSpacing = intColumnsNo * 5             'Total spacing between columns and Answer line(s).
                ' The answer width is one column's width minus all the spacing between columns and
                ' the 4-unit left offset. Integer division is used. For example, a width of 650
                ' with 2 columns gives 325 - 5 - 4 = 316. A Columns value of 0 throws here, before
                ' Items is cleared.
                intAnsTextWidth = CInt((intPageWidth \ intColumnsNo) - intColumnsSpacing - intResultsTextSpacing) 'Spacing of columns.
                intColumnWidth = CInt(intPageWidth \ intColumnsNo)               'The width of each column.
                intAnsShtMultipleChoiceNumber = 0
                'Determine the text width (left space) of all questions.
                Dim intQuestionsText As Integer = objDataItems.Count
                ' The numbering gutter is sized from the digit count of the total number of data
                ' items, counting inactive ones too. For example, 120 items reserve the width of
                ' "120" plus 5.
                intItemAnsTextWidth = MUtilities.GetStringWidth(intQuestionsText.ToString, fontItemText) + 5
                intMultipleChoiceIndex = 0
                intMaxNumberOfChoicesOfMCItems = 0

                'Determine the maximum number of choices of all multiple choice items and
                'put that into variable. That variable will be used by Alphabet Class.
                For Each objDataItem In objDataItems
                    If objDataItem.Type = "Multiple Choice" Then
                        If objDataItem.IsActive = True Then
                            objDataItemMultipleChoice = CType(objDataItem, CItemMultipleChoice)
                            intCounter = 0
                            For intMultipleChoiceIndex = 0 To objDataItemMultipleChoice.Choices.Count - 1
                                If objDataItemMultipleChoice.Choices.Item(intMultipleChoiceIndex).Text <> String.Empty Then
                                    intCounter = intCounter + 1
                                End If
                            Next
                            If intMaxNumberOfChoicesOfMCItems < intCounter Then
                                intMaxNumberOfChoicesOfMCItems = intCounter
                            End If
                        End If    'data item is active.
                    End If        'data item is multiple choice.
                Next              'Loop through for each data item object.

                'Create the items on the Answer Sheet (assign data item to an answer sheet item.
                'and add to the Items collection) that should contain properties for the answer sheet item.
                Items.Clear()
                For Each objDataItem In objDataItems
                    ' Instructions and Picture items never get an entry on the answer sheet.
                    If objDataItem.Type <> "Instructions" And objDataItem.Type <> "Picture" Then
                        If objDataItem.IsActive = True Then
                            Select Case objDataItem.Type
                                Case "Fill-in-the-Blanks"
                                    objItemDef = New CAnsShtFillBlank(objDataItem, intAnsTextWidth, _
                                                            fontItemText, colorItemText, colorAnsKey, intItemAnsTextWidth, _
                                                            intElementSpacing, strItemNumbering)
                                Case "Multiple Choice"
                                    ' This counts only active multiple-choice items. Its parity is
                                    ' passed to the lettering object, so consecutive
                                    ' multiple-choice items alternate between the even and odd
                                    ' cases.
                                    intAnsShtMultipleChoiceNumber = intAnsShtMultipleChoiceNumber + 1
                                    'Build a multiple choice object.
                                    objMCLettering = _
                                        New CMCAlternateLettering(MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering, _
                                                                  intMaxNumberOfChoicesOfMCItems, _
                                                                  MUtilities.IsEvenNumber(intAnsShtMultipleChoiceNumber))
                                    'Create the multiple choice object.
                                    objItemDef = _
                                        New CAnsShtMultipleChoice(objDataItem, intAnsTextWidth, fontItemText, _
                                                            colorItemText, colorAnsKey, intItemAnsTextWidth, _
                                                            strItemNumbering, objMCLettering)
                                Case "True False"
                                    objItemDef = New CAnsShtTrueFalse(objDataItem, intAnsTextWidth, fontItemText, _
                                                            colorItemText, colorAnsKey, intItemAnsTextWidth, strItemNumbering)
                                Case "Short Answer"
                                    objItemDef = New CAnsShtShortAnswer(objDataItem, intAnsTextWidth, fontItemText, _
                                                            colorItemText, colorAnsKey, intItemAnsTextWidth, intElementSpacing)
                                Case "Long Answer"
                                    objItemDef = New CAnsShtLongAnswer(objDataItem, intAnsTextWidth, fontItemText, _
                                                            colorItemText, colorAnsKey, intItemAnsTextWidth, intElementSpacing, _
                                                            intPageHeight)
                                Case "List"
                                    objItemDef = New CAnsShtList(objDataItem, intAnsTextWidth, fontItemText, _
                                                            colorItemText, colorAnsKey, intItemAnsTextWidth, intElementSpacing, _
                                                            strItemNumbering)
                                Case "Order"
                                    objItemDef = New CAnsShtOrder(objDataItem, intAnsTextWidth, fontItemText, _
                                                            colorItemText, colorAnsKey, intItemAnsTextWidth, intElementSpacing, _
                                                            strItemNumbering)
                                Case "Matching"
                                    objItemDef = New CAnsShtMatching(objDataItem, intAnsTextWidth, fontItemText, colorItemText, _
                                                            colorAnsKey, intItemAnsTextWidth, intElementSpacing, strItemNumbering)
                                Case "Divider"
                                    objItemDef = New CAnsShtDivider(objDataItem, intAnsTextWidth, intDividerHeight, _
                                                            colorDivider)
                                Case "Section Title"
                                    objItemDef = New CAnsShtSectionTitle(objDataItem, intAnsTextWidth, fontSectionTitle, _
                                                            colorSectionTitle)
                                Case Else
                                    MessageBox.Show("No such type.")
                            End Select
                            Items.Add(objItemDef)    'Add new object to Items collection!
                        End If
                    End If
                Next

                'Re-build the answer sheet pages.
                intItemsPerPage = Items.Count()

                'Clear the pages out of the page collection.
                Pages.Clear()

                'Create the needed pages objects and add to pages collection.
                objPage = New CAnsShtPage(intTableLeft, intColumnTopOrig, intHeaderBottom, intPageWidth, _
                                            intPageHeight, Properties, intPageIndex + 1)
                Pages.Add(objPage)

                ' Each pass of this loop fills one page, column by column.
                Do While intIndex < intItemsPerPage   'Continue building answer sheet pages until all
                    'items have been given a location on a page.

                    'Create new page if the current page is not the first page.
                    If intPageIndex > 0 Then
                        objPage = New CAnsShtPage(intTableLeft, intColumnTopOrig, intHeaderBottom, intPageWidth, _
                                                            intPageHeight, Properties, intPageIndex + 1)
                        Pages.Add(objPage)
                    End If

                    intPageIndex = intPageIndex + 1
                    ' Columns start below the header. Their usable height excludes both the header
                    ' and the footer.
                    intColumnTop = CInt(intColumnTopOrig + objPage.Header.Height)
                    intColumnHeightLeft = CInt(intPageHeight - objPage.Header.Height - objPage.Footer.Height)
                    intColumnHeightOrig = CInt(intPageHeight - objPage.Header.Height - objPage.Footer.Height)
                    intColumnActual = 1
                    ' Columns are offset 4 units from the left margin, the same spacing subtracted
                    ' from the answer width.
                    intColumnLeft = CInt(intTableLeft + intResultsTextSpacing)
                    intColumnBottom = CInt(intHeaderBottom - objPage.Footer.Height)

                    Do
                        ' This also stops the page loop once every item has been placed, so no
                        ' trailing empty page is added.
                        If intIndex = intItemsPerPage Then Exit Do
                        objItemDef = Items(intIndex)

                        ' The test is strictly less than. An item exactly as tall as the remaining
                        ' space goes to the next column.
                        If objItemDef.Height < intColumnHeightLeft Then
                            'The Item will fit in the current column.  Set it's location, add it to the page, and get the
                            'next Item.
                            objItemDef.SetLocation(intColumnLeft, intColumnTop, intElementSpacing, intColumnBottom)
                            objPage.Items.Add(objItemDef)
                            intColumnTop = CInt(intColumnTop + objItemDef.Height + intItemSpacing)
                            ' Item spacing is charged after every item, even the last one in a
                            ' column. The remaining height can therefore go negative, which simply
                            ' makes the next item move on.
                            intColumnHeightLeft = CInt(intColumnHeightLeft - (objItemDef.Height + intItemSpacing))
                            intIndex = intIndex + 1
                        Else
                            'If the Item is taller than a whole column and is being placed at the top of a column,
                            'place it anyway; otherwise start the next column and try again.
                            If objItemDef.Height >= intColumnHeightOrig And intColumnTop = CInt(intColumnTopOrig + objPage.Header.Height) Then
                                objItemDef.SetLocation(intColumnLeft, intColumnTop, intElementSpacing, intColumnBottom)
                                objPage.Items.Add(objItemDef)
                                intColumnTop = CInt(intColumnTop + objItemDef.Height + intItemSpacing)
                                intColumnHeightLeft = CInt(intColumnHeightLeft - (objItemDef.Height + intItemSpacing))
                                intIndex = intIndex + 1
                            Else
                                ' When the last column is full, the inner loop ends and the outer
                                ' loop starts a new page for the same item.
                                intColumnActual = intColumnActual + 1
                                If intColumnActual > intColumnsNo Then
                                    Exit Do
                                Else
                                    ' Each column starts a full column width to the right. The
                                    ' answer width was already reduced by the spacing, so
                                    ' neighbouring columns leave a gap.
                                    intColumnLeft = CInt(intColumnLeft + intColumnWidth)
                                    intColumnTop = CInt(intColumnTopOrig + objPage.Header.Height)
                                    intColumnHeightLeft = CInt(intPageHeight - objPage.Header.Height - objPage.Footer.Height)
                                End If
                            End If
                        End If
                    Loop
                    intInfiniteLoopCheck = intInfiniteLoopCheck + 1
                    ' This caps a build at 5000 pages. Any items still unplaced at that point are
                    ' left off every page.
                    If intInfiniteLoopCheck = 5000 Then
                        Exit Do
                    End If
                Loop
                'If the page zoomed is greater than total page count, set it equal to the total page count.
                If PageCurrent > Pages.Count - 1 Then
                    PageCurrent = Pages.Count - 1
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Function: DrawPage
        'Arguments: graphics space is passed from toolbox
        'Purpose: Call the method on the Page object to Draw itself.
        Public Sub DrawPage(ByVal objGraphics As Graphics)
            Try
                If Pages.Count > 0 Then
                    ' PageCurrent must be a valid zero-based index. BuildView clamps it only from
                    ' above.
                    Pages.Item(PageCurrent).Draw(objGraphics, PageZoom, KeyView, 0, 0, False)
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Function: WriteProperties
        'Purpose: This code writes the answer sheet's properties to the basic tests xml file.
        Public Sub WriteProperties(ByRef objXMLTextWriter As XmlTextWriter)
            Try
                Dim objInfos As PropertyInfo() = Me.Properties.GetType().GetProperties()
                Dim objProperty As PropertyInfo
                objXMLTextWriter.WriteStartElement("AnswerSheetProperties")
                For Each objProperty In objInfos
                    ' Header and Footer are written as their own elements below. Font- and
                    ' Color-typed properties are not written at all.
                    If objProperty.Name.ToString <> "Header" And _
                        objProperty.Name.ToString <> "Footer" And _
                        objProperty.PropertyType.Name.ToString <> "Font" And _
                        objProperty.PropertyType.Name.ToString <> "Color" Then
                        objXMLTextWriter.WriteStartElement("Property")
                        ' Name, Type and Value must stay in this order, because the readers take
                        ' the attributes by position.
                        objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                        objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                        ' Every written property needs a value other than Nothing. ToString on
                        ' Nothing throws and ends the write at this point.
                        objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Me.Properties, Nothing).ToString)
                        objXMLTextWriter.WriteEndElement()
                    End If
                Next
                objXMLTextWriter.WriteEndElement()        'close element AnswerSheetProperties

                objInfos = Me.Properties.Header.GetType().GetProperties()
                objXMLTextWriter.WriteStartElement("AnswerSheetHeaderProperties")
                For Each objProperty In objInfos
                    If objProperty.PropertyType.Name.ToString <> "Font" And _
                        objProperty.PropertyType.Name.ToString <> "Color" Then
                        objXMLTextWriter.WriteStartElement("Property")
                        objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                        objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                        objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Me.Properties.Header, Nothing).ToString)
                        objXMLTextWriter.WriteEndElement()
                    End If
                Next
                objXMLTextWriter.WriteEndElement()        'Close element AnswerSheetHeaderProperties

                objInfos = Me.Properties.Footer.GetType().GetProperties()
                objXMLTextWriter.WriteStartElement("AnswerSheetFooterProperties")
                For Each objProperty In objInfos
                    If objProperty.PropertyType.Name.ToString <> "Font" And _
                        objProperty.PropertyType.Name.ToString <> "Color" Then
                        objXMLTextWriter.WriteStartElement("Property")
                        objXMLTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
                        objXMLTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
                        objXMLTextWriter.WriteAttributeString("Value", objProperty.GetValue(Me.Properties.Footer, Nothing).ToString)
                        objXMLTextWriter.WriteEndElement()
                    End If
                Next
                objXMLTextWriter.WriteEndElement()        'Close Element AnswerSheetFooterProperties
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: ReadProperties
        'Purpose: Read properties from xml file, and set the answer sheet object properties.
        Public Sub ReadProperties(ByVal iteratorProperties As XPathNodeIterator)
            Try
                Dim strName As String = String.Empty
                Dim strType As String = String.Empty
                Dim strValue As String = String.Empty
                ' This moves onto the matched properties element. The caller passes an iterator
                ' that is not yet positioned.
                iteratorProperties.MoveNext()
                Dim iterChild As XPathNodeIterator
                iterChild = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)        'Iterator should now be over the properties.
                Me.Properties.LoadingProperties = True
                Dim prop As PropertyInfo
                Dim strFont, strColor As String
                Do While iterChild.MoveNext
                    ' Attributes are read by position, not by name: first Name, then Type, then
                    ' Value. The writer must keep emitting them in that order.
                    iterChild.Current.MoveToFirstAttribute()
                    strName = iterChild.Current.Value
                    iterChild.Current.MoveToNextAttribute()
                    strType = iterChild.Current.Value
                    iterChild.Current.MoveToNextAttribute()
                    strValue = iterChild.Current.Value
                    ' This returns to the Property element so the child iterator continues with
                    ' its next sibling.
                    iterChild.Current.MoveToParent()
                    ' Names with no matching property are skipped. A file written with extra or
                    ' renamed properties still loads the rest.
                    prop = Me.Properties.GetType().GetProperty(strName)
                    If Not prop Is Nothing Then
                        Select Case strType
                            Case "Font"
                                ' Font and Color entries are stored in their short string forms.
                                strFont = MUtilities.GetShortFontString(strValue)
                                prop.SetValue(Me.Properties, strFont, Nothing)
                            Case "Color"
                                strColor = MUtilities.GetShortColorString(strValue)
                                prop.SetValue(Me.Properties, strColor, Nothing)
                            Case "Int32"
                                ' A value that does not parse throws and stops the load.
                                ' Properties read before it keep their new values.
                                prop.SetValue(Me.Properties, Int32.Parse(strValue), Nothing)
                            Case "Boolean"
                                prop.SetValue(Me.Properties, Boolean.Parse(strValue), Nothing)
                            Case Else
                                ' Any other type name is assigned as the raw string.
                                prop.SetValue(Me.Properties, strValue, Nothing)
                        End Select
                    End If
                Loop
                Me.Properties.LoadingProperties = False
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: ReadHeaderProperties
        'Purpose: Read properties from xml file, and set the answer sheet header object properties.
        Public Sub ReadHeaderProperties(ByVal iteratorProperties As XPathNodeIterator)
            Try
                Dim strName As String = String.Empty
                Dim strType As String = String.Empty
                Dim strValue As String = String.Empty
                iteratorProperties.MoveNext()
                Dim iterChild As XPathNodeIterator
                iterChild = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)        'Iterator should now be over the properties.
                Me.Properties.Header.LoadingProperties = True
                Dim prop As PropertyInfo
                Dim strFont, strColor As String
                Do While iterChild.MoveNext
                    iterChild.Current.MoveToFirstAttribute()
                    strName = iterChild.Current.Value
                    iterChild.Current.MoveToNextAttribute()
                    strType = iterChild.Current.Value
                    iterChild.Current.MoveToNextAttribute()
                    strValue = iterChild.Current.Value
                    iterChild.Current.MoveToParent()
                    prop = Me.Properties.Header.GetType().GetProperty(strName)
                    If Not prop Is Nothing Then
                        Select Case strType
                            Case "Font"
                                strFont = MUtilities.GetShortFontString(strValue)
                                prop.SetValue(Me.Properties.Header, strFont, Nothing)
                            Case "Color"
                                strColor = MUtilities.GetShortColorString(strValue)
                                prop.SetValue(Me.Properties.Header, strColor, Nothing)
                            Case "Int32"
                                prop.SetValue(Me.Properties.Header, Int32.Parse(strValue), Nothing)
                            Case "Boolean"
                                prop.SetValue(Me.Properties.Header, Boolean.Parse(strValue), Nothing)
                            Case Else
                                prop.SetValue(Me.Properties.Header, strValue, Nothing)
                        End Select
                    End If
                Loop
                Me.Properties.Header.LoadingProperties = False
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: ReadFooterProperties
        'Purpose: Read properties from xml file, and set the answer sheet footer object properties.
        Public Sub ReadFooterProperties(ByVal iteratorProperties As XPathNodeIterator)
            Try
                Dim strName As String = String.Empty
                Dim strType As String = String.Empty
                Dim strValue As String = String.Empty
                iteratorProperties.MoveNext()      'Iterator current is now over the element AnswerSheetPRoperties
                Dim iterChild As XPathNodeIterator
                iterChild = iteratorProperties.Current.SelectChildren(XPathNodeType.Element)        'Iterator should now be over the properties.
                Me.Properties.Footer.LoadingProperties = True
                Dim prop As PropertyInfo
                Dim strFont, strColor As String
                Do While iterChild.MoveNext
                    iterChild.Current.MoveToFirstAttribute()
                    strName = iterChild.Current.Value
                    iterChild.Current.MoveToNextAttribute()
                    strType = iterChild.Current.Value
                    iterChild.Current.MoveToNextAttribute()
                    strValue = iterChild.Current.Value
                    iterChild.Current.MoveToParent()
                    prop = Me.Properties.Footer.GetType().GetProperty(strName)
                    If Not prop Is Nothing Then
                        Select Case strType
                            Case "Font"
                                strFont = MUtilities.GetShortFontString(strValue)
                                prop.SetValue(Me.Properties.Footer, strFont, Nothing)
                            Case "Color"
                                strColor = MUtilities.GetShortColorString(strValue)
                                prop.SetValue(Me.Properties.Footer, strColor, Nothing)
                            Case "Int32"
                                prop.SetValue(Me.Properties.Footer, Int32.Parse(strValue), Nothing)
                            Case "Boolean"
                                prop.SetValue(Me.Properties.Footer, Boolean.Parse(strValue), Nothing)
                            Case Else
                                prop.SetValue(Me.Properties.Footer, strValue, Nothing)
                        End Select
                    End If
                Loop
                Me.Properties.Footer.LoadingProperties = False
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: GetPrintSettings
        'Purpose: Get the print settings from the registry.
        Public Sub GetPrintSettings()
            Try
                Dim strPrinterName As String = MUtilities.GetPrinter
                ' With no stored printer name, nothing is applied and PrintDoc keeps its current
                ' printer.
                If strPrinterName <> String.Empty Then
                    GetInstalledPrinterSettings(strPrinterName)
                    MUtilities.FixFPUa()
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: GetInstalledPrinterSettings
        'Purpose: Get installed printer settings from printer and set values of report object
        Public Sub GetInstalledPrinterSettings(ByVal printerName As String)
            Try
                ' The printer name is set first, so the PaperSizes and PaperSources searched below
                ' belong to this printer.
                PrintDoc.PrinterSettings.PrinterName = printerName
                'Use the printadjust class to pre-adjust the printer settings
                Try
                    ' Any failure while adjusting is ignored, and printing continues with the
                    ' unadjusted settings.
                    ZallaLor.PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
                Catch exc As Exception
                    'Don't let any exception in here crash the program
                End Try

                'Modify print doc to make the print controller standardprintcontroller.  Need to get rid of
                'the print statusdialog.
                PrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
                'This should effect the be title of the page in the job
                PrintDoc.DocumentName = "TalneRix"

                PrintDoc.DefaultPageSettings.Landscape = Properties.Landscape
                ' Margins are in hundredths of an inch, the unit PageSettings uses.
                PrintDoc.DefaultPageSettings.Margins.Left = Properties.MarginsLeft
                PrintDoc.DefaultPageSettings.Margins.Top = Properties.MarginsTop
                PrintDoc.DefaultPageSettings.Margins.Right = Properties.MarginsRight
                PrintDoc.DefaultPageSettings.Margins.Bottom = Properties.MarginsBottom

                Dim blnFound As Boolean = False
                Dim objPaperSize As System.Drawing.Printing.PaperSize

                For Each objPaperSize In PrintDoc.PrinterSettings.PaperSizes
                    ' Paper is matched by exact name. With no match, the paper size and the stored
                    ' dimensions stay unchanged.
                    If objPaperSize.PaperName = Properties.PaperName Then
                        PrintDoc.DefaultPageSettings.PaperSize = objPaperSize
                        Properties.PaperWidth = PrintDoc.DefaultPageSettings.PaperSize.Width
                        Properties.PaperHeight = PrintDoc.DefaultPageSettings.PaperSize.Height
                        ' In landscape the bounds swap the paper's sides. For example, 850 x 1100
                        ' paper gives bounds 1100 wide and 850 high.
                        If Properties.Landscape = True Then
                            Properties.BoundsWidth = Properties.PaperHeight
                            Properties.BoundsHeight = Properties.PaperWidth
                        Else
                            Properties.BoundsWidth = Properties.PaperWidth
                            Properties.BoundsHeight = Properties.PaperHeight
                        End If
                        Exit For
                    End If
                Next

                Dim blnSource As Boolean = False
                Dim objPaperSource As PaperSource

                For Each objPaperSource In PrintDoc.PrinterSettings.PaperSources
                    ' Paper source is matched by exact name. With no match, the printer's default
                    ' source is kept.
                    If objPaperSource.SourceName = Properties.PaperSource Then
                        PrintDoc.DefaultPageSettings.PaperSource = objPaperSource
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: PageSetup
        'Purpose: Call print page setup dialog.
        Public Sub PageSetup()
            Try
                'Use the printadjust class to pre-adjust the printer settings
                Try
                    ZallaLor.PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
                Catch exc As Exception
                    'Don't let any exception in here crash the program
                End Try

                PageSetupDialog.Document = PrintDoc
                Dim objPrevious As PageSettings = CType(PrintDoc.DefaultPageSettings.Clone(), PageSettings)
                'If necessary, convert values from inches to centimeters (Mono's dialog converts
                'them itself).
                If RegionInfo.CurrentRegion.IsMetric = True AndAlso Type.GetType("Mono.Runtime") Is Nothing Then
                    PageSetupDialog.PageSettings.Margins.Top = CInt(PageSetupDialog.PageSettings.Margins.Top * 2.54)
                    PageSetupDialog.PageSettings.Margins.Bottom = _
                        CInt(PageSetupDialog.PageSettings.Margins.Bottom * 2.54)
                    PageSetupDialog.PageSettings.Margins.Left = CInt(PageSetupDialog.PageSettings.Margins.Left * 2.54)
                    PageSetupDialog.PageSettings.Margins.Right = CInt(PageSetupDialog.PageSettings.Margins.Right * 2.54)
                End If

                If PageSetupDialog.ShowDialog = DialogResult.OK Then
                    ' A custom paper size is rejected, and PrintDoc (which the dialog has changed)
                    ' and Properties are left as they were.
                    If PageSetupDialog.PageSettings.PaperSize.Kind = Printing.PaperKind.Custom Then
                        PrintDoc.DefaultPageSettings = objPrevious
                        MessageBox.Show("The selected paper size is not supported.", _
                                         "Page Setup", _
                                         MessageBoxButtons.OK, _
                                         MessageBoxIcon.Information)
                    Else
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
                        ' Bounds are the paper in the chosen orientation (Mono's PageSettings.Bounds
                        ' leaves out the margins, so they are taken from the paper).
                        Properties.BoundsWidth = If(Properties.Landscape, Properties.PaperHeight, Properties.PaperWidth)
                        Properties.BoundsHeight = If(Properties.Landscape, Properties.PaperWidth, Properties.PaperHeight)

                    End If
                Else
                    'The "Cancel" button was clicked. Convert values back to inches.
                    If RegionInfo.CurrentRegion.IsMetric = True AndAlso Type.GetType("Mono.Runtime") Is Nothing Then
                        PageSetupDialog.PageSettings.Margins.Top = CInt(PageSetupDialog.PageSettings.Margins.Top / 2.54)
                        PageSetupDialog.PageSettings.Margins.Bottom = _
                            CInt(PageSetupDialog.PageSettings.Margins.Bottom / 2.54)
                        PageSetupDialog.PageSettings.Margins.Left = CInt(PageSetupDialog.PageSettings.Margins.Left / 2.54)
                        PageSetupDialog.PageSettings.Margins.Right = CInt(PageSetupDialog.PageSettings.Margins.Right / 2.54)
                    End If
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try

        End Sub
        Public Sub Print()
            Try
                Dim dlg As FPrint

                'Use the printadjust class to pre-adjust the printer settings
                Try
                    ZallaLor.PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
                Catch exc As Exception
                    'Don't let any exception in here crash the program
                End Try
                dlg = New FPrint
                'Modify print doc to make the print controller standardprintcontroller.  Need to get rid of
                'the print statusdialog.
                PrintDoc.PrintController = New System.Drawing.Printing.StandardPrintController
                PrintDoc.PrinterSettings.MinimumPage = 1
                ' The page range is one-based and covers every built page.
                PrintDoc.PrinterSettings.MaximumPage = Pages.Count()
                PrintDoc.PrinterSettings.FromPage = 1
                PrintDoc.PrinterSettings.ToPage = Pages.Count()

                dlg.Text = "Print Answer Sheet"
                dlg.lblNumberOfDocs.Text = "Number of Answer Sheets:"
                dlg.Document = PrintDoc
                dlg.PagesCount = Pages.Count()

                If dlg.ShowDialog() = DialogResult.OK Then

                    'NOTE: It appears that the name set above is also set in the Document's printsettings.
                    Properties.PrinterName = PrintDoc.PrinterSettings.PrinterName

                    'Check to see if the print document should print even or odd pages only, so that the range
                    'of pages will cycle through the correct intervals when printing.
                    If Pages.Count > 1 Then
                        If dlg.OddPages = True Or dlg.EvenPages = True Then
                            m_blnEvenOrOddPages = True
                        Else
                            m_blnEvenOrOddPages = False
                        End If
                    Else
                        m_blnEvenOrOddPages = False
                    End If

                    'Print the answer sheets.
                    PrintDoc.OriginAtMargins = True
                    Try
                        ' This is reset so a key run from an earlier print does not carry into the
                        ' student copies.
                        m_blnKeyPrint = False
                        'keep the print of test or key clear separate so that the print doc is as small
                        'as possible for randomized items
                        If dlg.TestCopies > 0 Then
                            ' Student and key copies are sent as separate jobs, each with its own
                            ' copy count.
                            PrintDoc.PrinterSettings.Copies = dlg.TestCopies
                            ' FromPage is one-based and Pages is zero-based, so FromPage 3 starts
                            ' at index 2. The counter is set again before each run because
                            ' PrintPage only resets it when a job finishes normally.
                            m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1
                            PrintDoc.Print()
                        End If
                        If dlg.KeyCopies > 0 Then
                            m_blnKeyPrint = True
                            PrintDoc.PrinterSettings.Copies = dlg.KeyCopies
                            m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1
                            PrintDoc.Print()
                        End If
                    Catch exPrinterCommunication As Exception
                        MessageBox.Show("The selected printer is not available.", _
                                     MStartUp.Workspace.ApplicationName, _
                                     MessageBoxButtons.OK, _
                                     MessageBoxIcon.Exclamation)
                    End Try
                End If
                dlg.Dispose()
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        'Procedure: PrintDoc_PrintPage
        'Purpose: Print the answer sheet pages.
        Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
            Try
                'Print the current page of the print run.
                Dim intLeftMargin As Integer
                Dim intTopMargin As Integer
                intLeftMargin = e.PageSettings.Margins.Left
                intTopMargin = e.PageSettings.Margins.Top
                ' Mono's printer Graphics ignores OriginAtMargins and places text in points whatever
                ' the PageUnit, so there it draws in points scaled to hundredths of an inch from the margins.
                If Type.GetType("Mono.Runtime") IsNot Nothing Then e.Graphics.PageUnit = GraphicsUnit.Point : e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0.72F * intLeftMargin, 0.72F * intTopMargin)
                ' Printing draws at scale 1. The screen preview uses PageZoom instead.
                Pages.Item(m_PrintPageCount).Draw(e.Graphics, 1, m_blnKeyPrint, intLeftMargin, intTopMargin, True)

                'Check to see if the even/odd boolean is set or if printing all pages.
                If m_blnEvenOrOddPages = True Then
                    m_PrintPageCount = m_PrintPageCount + 2
                Else
                    m_PrintPageCount = m_PrintPageCount + 1
                End If

                'If the current page being printed is less than the last page to be printed,
                'continue looping; otherwise, exit.
                If m_PrintPageCount < PrintDoc.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False
                    ' The counter is reset for the next job. Print also sets it before each run.
                    m_PrintPageCount = 0
                End If
            Catch ex As Exception
                ' If drawing fails, HasMorePages stays false, so the job ends after this page.
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class

End Namespace
