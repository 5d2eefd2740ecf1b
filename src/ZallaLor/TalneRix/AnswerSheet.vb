Imports System.Drawing.Printing
Imports System.Xml
Imports System.Reflection
Imports System.Globalization

Namespace ZallaLor.TalneRix
''' <summary>
''' Holds an answer sheet's items, pages and layout settings. It lays the items out into columns and
''' pages and prints test and key copies through PrintDoc.
''' </summary>
Public Class AnswerSheet
  Public Pages As New AnswerSheetPageCollection
  Public Properties As New AnswerSheetProperties
  Public Items As New AnswerSheetItemCollection
  Public DataItems As CDataItemCollection
  Public WithEvents PrintDoc As New PrintDocument
  Private m_PrintPageCount As Integer
  Private m_blnEvenOrOddPages As Boolean
  Private MyGraphics As Graphics
  Public PageZoom As Single = 0.7 'for screen display
  Public PageCurrent As Integer
  Public KeyView As Boolean
  Private m_blnKeyPrint As Boolean

#Region "Layout - Build the View Based on Properties and All Items"
  ''' <summary>
  ''' Rebuilds Items from the active DataItems and flows them in order down each column, then across
  ''' columns and pages. Pages and item positions change only here, so call it again after
  ''' Properties or DataItems change.
  ''' </summary>
  Public Sub BuildView()
    Dim intTotalItem As Integer = 0
    Dim intCurrentItem As Integer
    Dim intCurrentPage As Integer
    'items
    Dim intItemWidth As Integer 'width of the items within a section
    Dim intItemCount As Integer
    'sections
    Dim intTotalSections As Integer
    Dim intCurrentSection As Integer
    Dim intSectionWidth As Integer
    Dim intCurrentSectionLeft As Integer
    'page
    Dim intCurrentPageHeight As Integer
    'margin rectangle
    'page left margin
    'page top margin
    'page bottom margin
    Dim intMargin As Integer
    Dim intPageLeftMargin As Integer
    Dim intPageTopMargin As Integer
    Dim intPageBottomMargin As Integer

    Dim intTotalWidth As Integer
    Dim intPageHeight As Integer
    'section bottom
    Dim intSectionVerticalOffset As Integer

#Region "Establish page dimensions and margin rectangle"
    ' These are the printable width and height. For example, a BoundsWidth of 850 with left and
    ' right margins of 50 gives 750.
    intTotalWidth = Properties.BoundsWidth - Properties.MarginsLeft - Properties.MarginsRight
    intPageHeight = Properties.BoundsHeight - Properties.MarginsTop - Properties.MarginsBottom
    intPageLeftMargin = Properties.MarginsLeft
    intPageTopMargin = Properties.MarginsTop
    ' This is the absolute y of the bottom of the printable area, not the size of the bottom
    ' margin.
    intPageBottomMargin = Properties.BoundsHeight - Properties.MarginsBottom
    intSectionVerticalOffset = intPageBottomMargin
#End Region

#Region "Local variable declarations with dims and states"
    'Item spacing variables
    Dim intSectionSpacing As Integer
    'Item Number Display Variables
    Dim intNumberDisplayWidth As Integer
    Dim strNumbering As String
    Dim strNumberingSecondary As String
    'Divider variables
    Dim intDividerWidth As Integer
    Dim colorDivider As Color
    'Fonts and Colors
    Dim fontItem As Font = Utilities.GetFontFromShortString(Properties.TextFont)
    Dim colorItem As Color = Utilities.GetColorFromString(Properties.TextColor)
    Dim colorKey As Color = Utilities.GetColorFromString(Properties.KeyColor)
    Dim fontSectionTitle As Font = Utilities.GetFontFromShortString(Properties.SectionTitleFont)
    Dim colorSectionTitle As Color = Utilities.GetColorFromString(Properties.SectionTitleColor)
    'Item States
    Dim intElementSpacing As Integer
    Dim intItemSpacing As Integer
    'Multiple Choice Variables
    Dim intMultipleChoiceItems As Integer
    Dim intMultipleChoiceCount As Integer
#End Region

    With Me

      'local items
      Dim objAnswerSheetItem As AnswerSheetItem
      Dim objItemMultipleChoice As ItemMultipleChoice
      Dim objPage As AnswerSheetPage
      Dim objMCAlternateLettering As MCAlternateLettering
      Dim intCurrentPageHeightLocal As Integer
      Dim intTotalPageHeightLocal As Integer
      Dim intMultipleChoiceCountLocal As Integer
      Dim intCircuitBreaker As Integer

      'reset these variables
      intCurrentPageHeight = 0
      objAnswerSheetItem = Nothing
      intCurrentPage = 0
      intTotalPageHeightLocal = 0
      intCurrentItem = 0
      intCurrentPageHeightLocal = 0
      intCircuitBreaker = 0
      intCurrentSection = 0

#Region "Local Variable Assignments with Setting values"
      ' Columns is stored as text. Integer.Parse throws on anything non-numeric, and 0 columns
      ' makes the integer divisions below throw DivideByZeroException.
      intTotalSections = Integer.Parse(.Properties.Columns)
      intCurrentSectionLeft = 0
      intMargin = 4
      'item numbering
      strNumbering = .Properties.ElementNumbering
      strNumberingSecondary = .Properties.ElementNumberingSecondary
      'divider variables
      intDividerWidth = Integer.Parse(.Properties.DividerWidth)
      colorDivider = Utilities.GetColorFromString(.Properties.DividerColor)
      'Element spacing
      intElementSpacing = Integer.Parse(.Properties.ElementSpacing)
      'item spacing
      intItemSpacing = Integer.Parse(.Properties.ItemSpacing)

      'Spacing between sections
      intSectionSpacing = (intTotalSections - 1) * 5
      'width of the items and of the sections
      intItemWidth = intTotalWidth \ intTotalSections - intSectionSpacing - intMargin
      intSectionWidth = intTotalWidth \ intTotalSections
      intItemCount = 0
#End Region

#Region "Determine maximum number of Element Numbers"
      ' The number column is sized for the widest item number, which has as many digits as the
      ' item count: "120" for 120 items, plus 5. DataItems must be set before BuildView, or this
      ' line throws.
      intNumberDisplayWidth = Utilities.GetStringWidth(DataItems.Count.ToString(), fontItem) + 5
#End Region

#Region "Determine width of TF or MC answer circle"
      'Get the maximum number of buttons for the MCs
      intMultipleChoiceCount = 0
      intMultipleChoiceItems = 0
      For Each objDataItem As DataItem In DataItems
        If objDataItem.Type = "Multiple Choice" AndAlso objDataItem.IsActive = True Then
          objItemMultipleChoice = CType(objDataItem, ItemMultipleChoice)
          intMultipleChoiceCountLocal = 0
          For intMultipleChoiceCount = 0 To objItemMultipleChoice.Choices.Count - 1
            If Not objItemMultipleChoice.Choices.Item(intMultipleChoiceCount).Text = String.Empty Then
              intMultipleChoiceCountLocal += 1
            End If
          Next
          If intMultipleChoiceItems < intMultipleChoiceCountLocal Then intMultipleChoiceItems = intMultipleChoiceCountLocal
        End If
      Next
#End Region

      'rebuild the items
      .Items.Clear()

      For Each objDataItem As DataItem In DataItems
        ' Instructions, Picture and inactive items are left off the answer sheet.
        If Not objDataItem.Type = "Instructions" And Not objDataItem.Type = "Picture" AndAlso objDataItem.IsActive = True Then
          Select Case objDataItem.Type
            Case "Fill-in-the-Blanks"
              objAnswerSheetItem = New AnswerSheetFillBlank(objDataItem, intItemWidth, fontItem, colorItem, colorKey, intNumberDisplayWidth, intElementSpacing)
            Case "Multiple Choice"
              ' intItemCount counts only multiple-choice items, so the even/odd flag alternates
              ' between consecutive multiple-choice items whatever other types lie between them.
              intItemCount += 1
              objMCAlternateLettering = New MCAlternateLettering(FWorkspace.ApplicationSettings.MultipleChoiceLettering, intMultipleChoiceItems, Utilities.IsEvenNumber(intItemCount))
              objAnswerSheetItem = New AnswerSheetMultipleChoice(objDataItem, fontItem, colorItem, colorKey, intNumberDisplayWidth, strNumbering, objMCAlternateLettering)
            Case "True False"
              objAnswerSheetItem = New AnswerSheetTrueFalse(objDataItem, fontItem, colorItem, colorKey, intNumberDisplayWidth, strNumbering)
            Case "Short Answer"
              'there is a label in the short answer item
              objAnswerSheetItem = New AnswerSheetShortAnswer(objDataItem, intItemWidth, fontItem, colorItem, colorKey, intNumberDisplayWidth, intElementSpacing)
            Case "Long Answer"
              objAnswerSheetItem = New AnswerSheetLongAnswer(objDataItem, intItemWidth, fontItem, colorItem, colorKey, intNumberDisplayWidth, intElementSpacing, intPageHeight)
            Case "List"
              objAnswerSheetItem = New AnswerSheetList(objDataItem, intItemWidth, fontItem, colorItem, colorKey, intNumberDisplayWidth, intElementSpacing, strNumbering)
            Case "Order"
              objAnswerSheetItem = New AnswerSheetOrder(objDataItem, intItemWidth, fontItem, colorItem, colorKey, intNumberDisplayWidth, intElementSpacing, strNumbering)
            Case "Matching"
              objAnswerSheetItem = New AnswerSheetMatching(objDataItem, intItemWidth, fontItem, colorItem, colorKey, intNumberDisplayWidth, intElementSpacing, strNumbering, strNumberingSecondary)
            Case "Divider"
              objAnswerSheetItem = New AnswerSheetDivider(objDataItem, intItemWidth, intDividerWidth, colorDivider)
            Case "Section Title"
              objAnswerSheetItem = New AnswerSheetSectionTitle(objDataItem, intItemWidth, fontSectionTitle, colorSectionTitle)
            Case Else
              MessageBox.Show(My.Resources.stringNoSuchType, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
          End Select
          .Items.Add(objAnswerSheetItem)
        End If
      Next

#Region "Build the Pages and Place the Items on the pages"
      intTotalItem = .Items.Count
      .Pages.Clear()
      'add the first page
      objPage = New AnswerSheetPage(intPageLeftMargin, intPageTopMargin, intPageBottomMargin, intTotalWidth, intPageHeight, .Properties, intCurrentPage + 1)
      .Pages.Add(objPage)
      Do While intCurrentItem < intTotalItem
        'add additional pages
        If intCurrentPage > 0 Then
          objPage = New AnswerSheetPage(intPageLeftMargin, intPageTopMargin, intPageBottomMargin, intTotalWidth, intPageHeight, .Properties, intCurrentPage + 1)
          .Pages.Add(objPage)
        End If

        intCurrentPage += 1

        'set the static item height variables
        intCurrentPageHeight = intPageTopMargin + objPage.Header.Height
        intCurrentPageHeightLocal = intPageHeight - objPage.Header.Height - objPage.Footer.Height
        intTotalPageHeightLocal = intPageHeight - objPage.Header.Height - objPage.Footer.Height

        'set the loop variables
        intCurrentSection = 1
        intCurrentSectionLeft = intPageLeftMargin + intMargin
        ' This is the absolute y of the footer's top edge, and it is passed to every item placed
        ' on this page.
        intSectionVerticalOffset = intPageBottomMargin - objPage.Footer.Height

#Region "Divide items into sections"
        While True
          'if no more items exit the page loop
          If intCurrentItem = intTotalItem Then Exit Do
          objAnswerSheetItem = .Items.Item(intCurrentItem)

          'if the item is under the current section height, add it
          If objAnswerSheetItem.Height < intCurrentPageHeightLocal Then
            objAnswerSheetItem.SetLocation(intCurrentSectionLeft, intCurrentPageHeight, intElementSpacing, intSectionVerticalOffset)

            'add the item
            objPage.Items.Add(objAnswerSheetItem)

            'increment the starting rectangle top
            ' and decrement the remaining column height
            intCurrentPageHeight = intCurrentPageHeight + (objAnswerSheetItem.Height + intItemSpacing)
            intCurrentPageHeightLocal = intCurrentPageHeightLocal - (objAnswerSheetItem.Height + intItemSpacing)

            'increment to the next item
            intCurrentItem = intCurrentItem + 1
          Else
            'the item is too long for the current column
            'if it is at the top of the column and could never fit in a column, place it anyway
            If objAnswerSheetItem.Height >= intTotalPageHeightLocal And intCurrentPageHeight = intPageTopMargin + objPage.Header.Height Then
              objAnswerSheetItem.SetLocation(intCurrentSectionLeft, intCurrentPageHeight, intElementSpacing, intSectionVerticalOffset)

              'add the item
              objPage.Items.Add(objAnswerSheetItem)

              'increment the starting rectangle top
              ' and decrement the remaining column height
              intCurrentPageHeight = intCurrentPageHeight + (objAnswerSheetItem.Height + intItemSpacing)
              intCurrentPageHeightLocal = intCurrentPageHeightLocal - (objAnswerSheetItem.Height + intItemSpacing)

              'increment to the next item
              intCurrentItem = intCurrentItem + 1
            Else
              'the item does not fit in the rest of this section
              'increment to the next section
              intCurrentSection = intCurrentSection + 1
              ' When the last column is full, leaving the inner loop makes the outer loop start a
              ' new page with the same item.
              If intCurrentSection > intTotalSections Then Exit While
              ' Columns step by the full section width. With a left margin of 50, columns start at
              ' 54, 304 and 554 for a section width of 250.
              intCurrentSectionLeft = intCurrentSectionLeft + intSectionWidth
              intCurrentPageHeight = intPageTopMargin + objPage.Header.Height
              intCurrentPageHeightLocal = intPageHeight - objPage.Header.Height - objPage.Footer.Height
            End If
          End If
        End While
#End Region

        'increment the counter variable
        intCircuitBreaker += 1
        'break out if we exceed the number
        'of items we have - if all items don't fit
        If intCircuitBreaker = 5000 Then Exit Do
      Loop
#End Region

      'keep our current page within bounds
      If .PageCurrent > .Pages.Count - 1 Then
        .PageCurrent = .Pages.Count - 1
      End If

    End With

  End Sub
#End Region

  Public Sub DrawPage(ByVal objGraphics As Graphics)
    If Pages.Count > 0 Then
      ' PageCurrent must lie between 0 and Pages.Count - 1, and BuildView enforces only the upper
      ' bound.
      Pages.Item(PageCurrent).Draw(objGraphics, PageZoom, KeyView, 0, 0, False)
    End If
  End Sub

#Region "Properties"
  Public Sub WriteProperties(ByRef objXmlTextWriter As XmlTextWriter)
    Dim objProperties() As Reflection.PropertyInfo = Properties.GetType.GetProperties
    Dim objProperty As PropertyInfo

    'write properties - general
    objXmlTextWriter.WriteStartElement("AnswerSheetProperties")
    For Each objProperty In objProperties
      ' Header and Footer are written as their own elements below, and properties typed Font or
      ' Color are skipped. A property whose value is Nothing makes ToString throw.
      If Not objProperty.Name.ToString = "Header" And _
        Not objProperty.Name.ToString = "Footer" And _
        Not objProperty.PropertyType.Name.ToString = "Font" And _
        Not objProperty.PropertyType.Name.ToString = "Color" Then
        objXmlTextWriter.WriteStartElement("Property")
        ' The three readers below take these attributes by position, so Name, Type and Value must
        ' stay in this order.
        objXmlTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
        objXmlTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
        objXmlTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties, Nothing).ToString)
        objXmlTextWriter.WriteEndElement()
      End If
    Next
    objXmlTextWriter.WriteEndElement()

    'write properties - header
    objProperties = Properties.Header.GetType.GetProperties
    objXmlTextWriter.WriteStartElement("AnswerSheetHeaderProperties")
    For Each objProperty In objProperties
      If Not objProperty.PropertyType.Name.ToString = "Font" And _
      Not objProperty.PropertyType.Name.ToString = "Color" Then
        objXmlTextWriter.WriteStartElement("Property")
        objXmlTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
        objXmlTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
        objXmlTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties.Header, Nothing).ToString)
        objXmlTextWriter.WriteEndElement()
      End If
    Next
    objXmlTextWriter.WriteEndElement()

    'write properties - footer
    objProperties = Properties.Footer.GetType.GetProperties
    objXmlTextWriter.WriteStartElement("AnswerSheetFooterProperties")
    For Each objProperty In objProperties
      If Not objProperty.PropertyType.Name.ToString = "Font" And _
      Not objProperty.PropertyType.Name.ToString = "Color" Then
        objXmlTextWriter.WriteStartElement("Property")
        objXmlTextWriter.WriteAttributeString("Name", objProperty.Name.ToString)
        objXmlTextWriter.WriteAttributeString("Type", objProperty.PropertyType.Name.ToString)
        objXmlTextWriter.WriteAttributeString("Value", objProperty.GetValue(Properties.Footer, Nothing).ToString)
        objXmlTextWriter.WriteEndElement()
      End If
    Next
    objXmlTextWriter.WriteEndElement()
  End Sub

  Public Sub ReadProperties(ByVal iteratorProperties As XPath.XPathNodeIterator)
    Dim strProperty As String = String.Empty
    Dim strType As String = String.Empty
    Dim strValue As String = String.Empty
    Dim objIteratorProperties As XPath.XPathNodeIterator
    Dim objPropertyInfo As PropertyInfo
    Dim strFont As String
    Dim strColor As String

    'move to the properties
    iteratorProperties.MoveNext()
    'go to the children
    objIteratorProperties = iteratorProperties.Current.SelectChildren(XPath.XPathNodeType.Element)
    'we are loading properties
    Properties.LoadingProperties = True

    'loop through the answer sheet properties
    While objIteratorProperties.MoveNext
      'get the property name and type
      objIteratorProperties.Current.MoveToFirstAttribute()
      ' Attributes are read by position, not by name, so WriteProperties must keep writing Name,
      ' Type and Value in that order. A reordered or extra leading attribute shifts every value.
      strProperty = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToNextAttribute()
      strType = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToNextAttribute()
      strValue = objIteratorProperties.Current.Value
      ' Moves the navigator back from the attribute to the Property element, so the child
      ' iterator's next MoveNext reaches the following sibling.
      objIteratorProperties.Current.MoveToParent()

      'see if the property matches
      objPropertyInfo = Properties.GetType.GetProperty(strProperty)
      ' Names with no matching property are skipped without error.
      If Not objPropertyInfo Is Nothing Then
        'set the property value
        Select Case strType
          Case "Font"
            strFont = Utilities.GetShortFontString(strValue)
            objPropertyInfo.SetValue(Properties, strFont, Nothing)
          Case "Color"
            strColor = Utilities.GetShortColorString(strValue)
            objPropertyInfo.SetValue(Properties, strColor, Nothing)
          Case "Int32"
            ' Integer.Parse and Boolean.Parse throw on bad text, and the exception leaves
            ' LoadingProperties set to True. Booleans were written with ToString, for example
            ' "True", which Boolean.Parse reads back.
            objPropertyInfo.SetValue(Properties, Integer.Parse(strValue), Nothing)
          Case "Boolean"
            objPropertyInfo.SetValue(Properties, Boolean.Parse(strValue), Nothing)
          Case Else
            objPropertyInfo.SetValue(Properties, strValue, Nothing)
        End Select
      End If
    End While
    Properties.LoadingProperties = False
  End Sub

  ''' <summary>
  ''' This reads the same Name, Type and Value format as ReadProperties, applied to
  ''' Properties.Header.
  ''' </summary>
  Public Sub ReadHeaderProperties(ByVal iteratorProperties As XPath.XPathNodeIterator)
    Dim strProperty As String = String.Empty
    Dim strType As String = String.Empty
    Dim strValue As String = String.Empty
    Dim objIteratorProperties As XPath.XPathNodeIterator
    Dim objPropertyInfo As PropertyInfo
    Dim strFont As String
    Dim strColor As String

    'move to the properties
    iteratorProperties.MoveNext()
    'go to the children
    objIteratorProperties = iteratorProperties.Current.SelectChildren(XPath.XPathNodeType.Element)
    Properties.Header.LoadingProperties = True

    'loop through the answer sheet properties
    While objIteratorProperties.MoveNext
      'get the property name and type
      objIteratorProperties.Current.MoveToFirstAttribute()
      strProperty = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToNextAttribute()
      strType = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToNextAttribute()
      strValue = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToParent()

      'see if the property matches
      objPropertyInfo = Properties.Header.GetType.GetProperty(strProperty)
      If Not objPropertyInfo Is Nothing Then
        'set the property value
        Select Case strType
          Case "Font"
            strFont = Utilities.GetShortFontString(strValue)
            objPropertyInfo.SetValue(Properties.Header, strFont, Nothing)
          Case "Color"
            strColor = Utilities.GetShortColorString(strValue)
            objPropertyInfo.SetValue(Properties.Header, strColor, Nothing)
          Case "Int32"
            objPropertyInfo.SetValue(Properties.Header, Integer.Parse(strValue), Nothing)
          Case "Boolean"
            objPropertyInfo.SetValue(Properties.Header, Boolean.Parse(strValue), Nothing)
          Case Else
            objPropertyInfo.SetValue(Properties.Header, strValue, Nothing)
        End Select
      End If
    End While
    Properties.Header.LoadingProperties = False
  End Sub

  ''' <summary>
  ''' This reads the same Name, Type and Value format as ReadProperties, applied to
  ''' Properties.Footer.
  ''' </summary>
  Public Sub ReadFooterProperties(ByVal iteratorProperties As XPath.XPathNodeIterator)
    Dim strProperty As String = String.Empty
    Dim strType As String = String.Empty
    Dim strValue As String = String.Empty
    Dim objIteratorProperties As XPath.XPathNodeIterator
    Dim objPropertyInfo As PropertyInfo
    Dim strFont As String
    Dim strColor As String

    'move to the properties
    iteratorProperties.MoveNext()
    'go to the children
    objIteratorProperties = iteratorProperties.Current.SelectChildren(XPath.XPathNodeType.Element)
    Properties.Footer.LoadingProperties = True

    'loop through the answer sheet properties
    While objIteratorProperties.MoveNext
      'get the property name and type
      objIteratorProperties.Current.MoveToFirstAttribute()
      strProperty = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToNextAttribute()
      strType = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToNextAttribute()
      strValue = objIteratorProperties.Current.Value
      objIteratorProperties.Current.MoveToParent()

      'see if the property matches
      objPropertyInfo = Properties.Footer.GetType.GetProperty(strProperty)
      If Not objPropertyInfo Is Nothing Then
        'set the property value
        Select Case strType
          Case "Font"
            strFont = Utilities.GetShortFontString(strValue)
            objPropertyInfo.SetValue(Properties.Footer, strFont, Nothing)
          Case "Color"
            strColor = Utilities.GetShortColorString(strValue)
            objPropertyInfo.SetValue(Properties.Footer, strColor, Nothing)
          Case "Int32"
            objPropertyInfo.SetValue(Properties.Footer, Integer.Parse(strValue), Nothing)
          Case "Boolean"
            objPropertyInfo.SetValue(Properties.Footer, Boolean.Parse(strValue), Nothing)
          Case Else
            objPropertyInfo.SetValue(Properties.Footer, strValue, Nothing)
        End Select
      End If
    End While
    Properties.Footer.LoadingProperties = False
  End Sub

#End Region

#Region "Printer Routines"
  ''' <summary>
  ''' must get printer settings so we get the default font
  ''' which is used in Me.Properties.TextFont
  ''' </summary>
  ''' <remarks>
  ''' this is called when the form is loaded so this object is fully translated into the default printer's settings
  ''' </remarks>
  Public Sub GetPrintSettings()
    'if no printer set it to the default printer
    Dim strPrinter As String = Utilities.GetPrinter()
    ' An empty name leaves PrintDoc on its current printer.
    If strPrinter <> String.Empty Then
      GetInstalledPrinterSettings(strPrinter)
    End If
  End Sub

  Public Sub GetInstalledPrinterSettings(ByVal printerName As String)
    Dim objPaperSize As PaperSize
    Dim objPaperSource As PaperSource

    'set the printer in PrintDoc
    'the pagesize and source can be set by
    'FPrint.ShowDialog
    PrintDoc.PrinterSettings.PrinterName = printerName

    ' Failures here are ignored, and any printer problem surfaces in the page setup or print
    ' dialog.
    Try
      PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
    Catch exError As Exception
      'if there is an error- the user will know when they call the base
      'printer dialog
    End Try

    'use the base preview controller object
    PrintDoc.PrintController = New StandardPrintController()
    PrintDoc.DocumentName = "TalneRix"

    'to select the printer set by the previous method
    'we must use a foreach to compare raw kind numbers
    'see MSDN documentation for PrinterSettings.PaperSizes
    Try
      ' PrintDocument margins are in hundredths of an inch, and SetPrintSettings stores them in
      ' Properties in that same unit.
      PrintDoc.DefaultPageSettings.Landscape = Properties.Landscape
      PrintDoc.DefaultPageSettings.Margins.Left = Properties.MarginsLeft
      PrintDoc.DefaultPageSettings.Margins.Top = Properties.MarginsTop
      PrintDoc.DefaultPageSettings.Margins.Right = Properties.MarginsRight
      PrintDoc.DefaultPageSettings.Margins.Bottom = Properties.MarginsBottom
    Catch exMargin As Exception
    End Try

    Try
      ' The first size matching either the stored RawKind or the stored paper name wins. With no
      ' match, the printer's current size stays.
      For Each objPaperSize In PrintDoc.PrinterSettings.PaperSizes
        'Postscript and laser printers raw 256 custom do not have an associated kind
        'This kind of hack with an unsupported number has caused lots
        'of problems when trying to communicate with the printer
        If objPaperSize.RawKind = Properties.PaperSizeRawKind Or _
        objPaperSize.PaperName = Properties.PaperName Then
          PrintDoc.DefaultPageSettings.PaperSize = objPaperSize
          Exit For
        End If
      Next
    Catch exPrinterInvalid As InvalidPrinterException
      'note: this can occur if the paperkind cannot change like a laser printer
    Catch exAccessViolation As AccessViolationException
      'normally the custom paper size issue above causes this exception
      'to prevent it make sure to select your printer in the base print dialog
      'before printing otherwise unpredictable results are produced
    End Try

    'set the paper source bin
    Try
      For Each objPaperSource In PrintDoc.PrinterSettings.PaperSources
        ' Sources are matched by name. With no match, the printer's current source stays.
        If objPaperSource.SourceName = Properties.PaperSource Then
          PrintDoc.DefaultPageSettings.PaperSource = objPaperSource
          Exit For
        End If
      Next
    Catch exPrinterSource As InvalidPrinterException
      'note: this can occur if the paper source cannot change like a laser printer
    Catch exAccessViolation As AccessViolationException
      'normally the custom paper size issue above causes this exception
      'to prevent it make sure to select your printer in the base print dialog
      'before printing otherwise unpredictable results are produced
    End Try
  End Sub

  Public Sub PageSetup()

#Region "Use Page Setup Dialog to select the Printer and Paper Size"
    Dim frmPrintDialog As PageSetupDialog

    Try
      PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
    Catch exHotFix As Exception
      'we'll take our chances
    End Try

    frmPrintDialog = New PageSetupDialog
    frmPrintDialog.Document = PrintDoc

    'displays the dialog in the current regional setting
    If RegionInfo.CurrentRegion.IsMetric Then
      frmPrintDialog.PageSettings.Margins = PrinterUnitConvert.Convert(frmPrintDialog.PageSettings.Margins, PrinterUnit.ThousandthsOfAnInch, PrinterUnit.HundredthsOfAMillimeter)
    End If

    'opens the base print dialog and check the result
    Try
      If frmPrintDialog.ShowDialog = DialogResult.OK Then
        Dim intPaperSizeRawKind As Integer
        Dim strPaperName As String

        'make sure custom sizes are not selected when setting the document settings
        'will screw things for rawkind 256 which has no value for postscript drivers
        intPaperSizeRawKind = frmPrintDialog.PrinterSettings.DefaultPageSettings.PaperSize.RawKind
        strPaperName = frmPrintDialog.PrinterSettings.DefaultPageSettings.PaperSize.PaperName
        'determine whether to invoke the paper dialog
        'this solved the silent exception
        If intPaperSizeRawKind = 256 Or _
        intPaperSizeRawKind = 223 Or _
        strPaperName = "Custom" Or _
        strPaperName = "Custom..." Then
          MessageBox.Show(My.Resources.stringSelectedPaperSizeNotSupported, My.Resources.stringPageSetup, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
          frmPrintDialog.Dispose()
          Exit Sub
        Else
          'stores the selections in My Save Settings
          PrintDoc.DefaultPageSettings = frmPrintDialog.PageSettings
          SetPrintSettings()
        End If
      Else
        If RegionInfo.CurrentRegion.IsMetric Then
          frmPrintDialog.PageSettings.Margins = PrinterUnitConvert.Convert(frmPrintDialog.PageSettings.Margins, PrinterUnit.HundredthsOfAMillimeter, PrinterUnit.ThousandthsOfAnInch)
        End If
      End If
    Catch exInvalid As InvalidPrinterException
      'this can hit when a new laserjet printer is installed
      Utilities.ShowWarningMessage("Printer is invalid or not installed. At least one valid printer must be installed to access the page setup.")
    End Try

    frmPrintDialog.Dispose()
#End Region

  End Sub

  Private Sub SetPrintSettings()
    With Me

#Region "set the printer settings"

#Region "Printer Settings"
      'most of the time this property is read only and cannot
      'set so it gives an error
      .Properties.PaperSizeRawKind = PrintDoc.PrinterSettings.DefaultPageSettings.PaperSize.RawKind
      'the custom paper name is always "custom" 
      'so getting the paper name does not mean a lot
      'but it can be included for distinguishing 
      'custom paper sizes
      .Properties.PaperName = PrintDoc.PrinterSettings.DefaultPageSettings.PaperSize.PaperName
      'the paper source can change depending on the type of printer
      'not all printers have expandable paper trays
      .Properties.PaperSource = PrintDoc.PrinterSettings.DefaultPageSettings.PaperSource.SourceName

      .Properties.PaperWidth = PrintDoc.DefaultPageSettings.PaperSize.Width
      .Properties.PaperHeight = PrintDoc.DefaultPageSettings.PaperSize.Height
      .Properties.PrinterName = PrintDoc.PrinterSettings.PrinterName

      ' The printer name is also recorded in the application settings.
      FWorkspace.ApplicationSettings.PrinterSettings.PrinterName = PrintDoc.PrinterSettings.PrinterName
#End Region

#Region "Page Settings"
      .Properties.Landscape = PrintDoc.DefaultPageSettings.Landscape
      .Properties.MarginsBottom = PrintDoc.DefaultPageSettings.Margins.Bottom
      .Properties.MarginsTop = PrintDoc.DefaultPageSettings.Margins.Top
      .Properties.MarginsLeft = PrintDoc.DefaultPageSettings.Margins.Left
      .Properties.MarginsRight = PrintDoc.DefaultPageSettings.Margins.Right
      'set the bounds
      .Properties.BoundsWidth = PrintDoc.DefaultPageSettings.Bounds.Width
      .Properties.BoundsHeight = PrintDoc.DefaultPageSettings.Bounds.Height
#End Region

#End Region
    End With

  End Sub

  Private Sub OnPrinterChanged(ByVal sender As Object, ByVal e As MyEventArgs.PrinterChangeEventArgs)
    PrintDoc.PrinterSettings = e.PrinterSettings
    ' Margins are reapplied from Properties before SetPrintSettings reads them back, so a printer
    ' change keeps the sheet's margins instead of taking the new printer's defaults.
    PrintDoc.DefaultPageSettings.Margins.Left = Properties.MarginsLeft
    PrintDoc.DefaultPageSettings.Margins.Top = Properties.MarginsTop
    PrintDoc.DefaultPageSettings.Margins.Right = Properties.MarginsRight
    PrintDoc.DefaultPageSettings.Margins.Bottom = Properties.MarginsBottom
    SetPrintSettings()
    'and therefore page dimensions have changed
    'rebuild the view
    BuildView()
  End Sub

  Public Sub Print()
    Dim dlgPrint As FPrint

#Region "Print Dialog"

    Try
      PrintAdjust.FixPrinterSettings(PrintDoc.PrinterSettings)
    Catch exHotFix As Exception
      'we'll take our chances
    End Try

    dlgPrint = New FPrint
    PrintDoc.PrintController = New StandardPrintController() 'No dialog 
    ' The range is 1 to Pages.Count, and PrintPage turns FromPage into a zero-based index.
    PrintDoc.PrinterSettings.MinimumPage = 1
    PrintDoc.PrinterSettings.MaximumPage = Pages.Count
    PrintDoc.PrinterSettings.FromPage = 1
    PrintDoc.PrinterSettings.ToPage = Pages.Count

    dlgPrint.Text = My.Resources.stringPrintAnswerSheet
    dlgPrint.lblNumberOfDocs.Text = My.Resources.stringNumberOfAnswerSheets & ":"
    dlgPrint.MyPrintDocument = PrintDoc
    dlgPrint.PagesCount = Pages.Count
    AddHandler dlgPrint.OnPrinterChanged, AddressOf OnPrinterChanged
    If dlgPrint.ShowDialog = DialogResult.OK Then
      dlgPrint.Hide()
      Utilities.PauseForEvents(100)
      Properties.PrinterName = PrintDoc.PrinterSettings.PrinterName

#Region "Set Pages for Printing"
      '--- Establish Even or Odd Pages ---
      If Pages.Count > 1 Then
        ' Odd or even page printing applies only when there is more than one page.
        If dlgPrint.OddPages = True Or dlgPrint.EvenPages = True Then
          m_blnEvenOrOddPages = True
        Else
          m_blnEvenOrOddPages = False
        End If
      Else
        m_blnEvenOrOddPages = False
      End If
#End Region

      ' With OriginAtMargins set to True, the page graphics origin sits at the margin corner.
      PrintDoc.OriginAtMargins = True

      ' Both runs share one Try, so a failure while printing test copies also skips the key
      ' copies.
      Try
        'print test copies
        m_blnKeyPrint = False
        If dlgPrint.TestCopies > 0 Then
          PrintDoc.PrinterSettings.Copies = dlgPrint.TestCopies
          ' The index is reset before each run because FromPage may be above 1. A FromPage of 1
          ' gives index 0.
          m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1
          PrintDoc.Print()
        End If
        'print key copies
        If dlgPrint.KeyCopies > 0 Then
          m_blnKeyPrint = True
          PrintDoc.PrinterSettings.Copies = dlgPrint.KeyCopies
          m_PrintPageCount = PrintDoc.PrinterSettings.FromPage - 1
          PrintDoc.Print()
        End If
      Catch exPrint As Exception
        'no print object is set for the default printer 
        'generally this happens formatting is set for Post Script Printer
        'but user tries to print to HP Laser Printer
        MessageBox.Show(My.Resources.stringSelectedPrinterNotAvailable, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
      End Try

    End If
    RemoveHandler dlgPrint.OnPrinterChanged, AddressOf OnPrinterChanged
    dlgPrint.Dispose()
#End Region

  End Sub

  Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
    Dim intLeft As Integer
    Dim intTop As Integer

    'determine the graphics location of print
    intLeft = e.PageSettings.Margins.Left
    intTop = e.PageSettings.Margins.Top

#Region "Print Pages"
    '--- Print Pages ---
    Pages(m_PrintPageCount).Draw(e.Graphics, 1, m_blnKeyPrint, intLeft, intTop, True)
    'increment for even or odd page printing
    If m_blnEvenOrOddPages = True Then
      ' Odd or even mode skips every other page, so starting at index 1 prints indices 1, 3 and 5.
      m_PrintPageCount = m_PrintPageCount + 2
    Else
      m_PrintPageCount = m_PrintPageCount + 1
    End If
    ' ToPage is 1-based while the index is zero-based. With a ToPage of 3, indices 0, 1 and 2
    ' print, and printing stops when the index reaches 3. After the last page the index returns to
    ' 0.
    If m_PrintPageCount < PrintDoc.PrinterSettings.ToPage Then
      e.HasMorePages = True
    Else
      e.HasMorePages = False
      m_PrintPageCount = 0
    End If
#End Region

  End Sub
#End Region

End Class
End Namespace
