' Builds the laid-out content of one printed page and draws it with GDI+. Each CDocPage picks a
' header at construction: the document header on page 1, or the page header with page numbering on
' later pages. It also builds a footer and, for two-column layouts, a vertical divider between the
' header's bottom and the footer's top. The header and footer constructors compute their label
' positions and Height in absolute page coordinates once, so the page can place the column line,
' and Draw only adds zoom and offsets. Draw paints the header, column line, items and footer in
' that order on a white background. CDocPageCollection keeps each page's Index equal to its list
' position so that key lookups and removals stay consistent.
Option Strict On
Option Explicit On

Namespace Jalbebex.TalneRix
    ''' <summary>
    ''' Footer band whose labels and optional rule are laid out upward from a bottom edge. Height
    ''' holds the tallest field plus 20 once construction succeeds, and stays 0 if the footer is
    ''' hidden.
    ''' </summary>
    Public Class CDocumentFooter
        Private m_strModuleName As String = "CDocumentFooter"
        ''' <summary>
        ''' Filled once by the constructor with the three field labels in order: left, centred,
        ''' right.
        ''' </summary>
        Public Labels As New CLabelCollection
        Public Lines As New CLineCollection
        Private _height As Integer = 0
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                _height = value
            End Set
        End Property
        ''' <summary>
        ''' intBottom is the lowest y the footer may reach, so every element is placed by
        ''' subtracting from it. If an exception occurs, it is passed to MExceptionHandler and the
        ''' footer keeps whatever labels and Height it had built up to that point.
        ''' </summary>
        Public Sub New(ByVal intLeft As Integer, ByVal intBottom As Integer, ByVal intWidth As Integer, ByVal properties As CFooterProperties, ByVal intPageNumber As Integer)
            Dim label As CLabel
            Dim intTop As Integer
            Dim line As CLine
            Dim strArray(3) As String
            Dim i As Integer
            Dim strEnd As String
            Dim intTemp As Integer
            Dim intMiddle As Integer
            Try
                If MUtilities.GetBooleanFromYesNo(properties.Visible) Then
                    ' The field clears and the page-number insertion are both wrapped in
                    ' LoadingProperties True/False around writes to the shared properties object.
                    ' Any change here should keep that bracketing.
                    properties.LoadingProperties = True
                    'Make sure the field doesn't already contain a page numbering option
                    If properties.Field1 = "Auto Page Numbering" Then
                        properties.Field1 = String.Empty
                    End If
                    If properties.Field2 = "Auto Page Numbering" Then
                        properties.Field2 = String.Empty
                    End If
                    If properties.Field3 = "Auto Page Numbering" Then
                        properties.Field3 = String.Empty
                    End If
                    properties.LoadingProperties = False

                    ' Index 0 of strArray is never used, so the three fields sit at indexes 1 to 3
                    ' to match their field numbers.
                    strArray(1) = properties.Field1
                    strArray(2) = properties.Field2
                    strArray(3) = properties.Field3
                    strEnd = String.Empty

                    'Check for auto page numbering
                    If properties.PageNumbering <> "None" Then
                        properties.LoadingProperties = True

                        ' GetFieldNumber's 0, 1 and 2 select Field1, Field2 and Field3. The field
                        ' is marked in the properties, while only the local copy gets the visible
                        ' text, for example "- 3 -" on page 3. Any other result leaves all fields
                        ' unchanged.
                        Select Case MUtilities.GetFieldNumber(properties.PageNumbering)
                            Case 0
                                properties.Field1 = "Auto Page Numbering"
                                strArray(1) = "- " & intPageNumber.ToString & " -"
                            Case 1
                                properties.Field2 = "Auto Page Numbering"
                                strArray(2) = "- " & intPageNumber.ToString & " -"
                            Case 2
                                properties.Field3 = "Auto Page Numbering"
                                strArray(3) = "- " & intPageNumber.ToString & " -"
                        End Select

                        properties.LoadingProperties = False
                    End If

                    'Get the max height of the line
                    i = 0
                    ' Height starts at 0 on a new footer, so after this loop it equals the tallest
                    ' of the three field heights when wrapped to the full width.
                    intTemp = 0
                    For i = 1 To 3
                        intTemp = MUtilities.GetMultiLineStringHeight(strArray(i), properties.MyFieldFont, intWidth)
                        If intTemp > Height Then Height = intTemp
                    Next

                    'Get the y value of the line
                    intTop = intBottom - Height

                    'Field 1
                    label = New CLabel(strArray(1), intLeft, intTop, intWidth, properties.MyFieldFont, MUtilities.GetColorFromString(properties.FieldColor))
                    ' Field 1 is left-aligned at intLeft and sits on the shared top edge intTop =
                    ' intBottom - Height.
                    Labels.Add(label)

                    'Field 2
                    intTemp = MUtilities.GetStringWidth(strArray(2), properties.MyFieldFont)
                    ' Centres field 2 using its measured width. With intLeft 50, intWidth 700 and
                    ' a text width of 40, the result is 50 + 350 - 20 = 380.
                    intMiddle = intLeft + (intWidth \ 2) - (intTemp \ 2)
                    label = New CLabel(strArray(2), intMiddle, intTop, intWidth, properties.MyFieldFont, MUtilities.GetColorFromString(properties.FieldColor))
                    Labels.Add(label)

                    'Field 3
                    intTemp = MUtilities.GetStringWidth(strArray(3), properties.MyFieldFont)
                    ' Right-aligns field 3 so its text ends at the right edge. With the same
                    ' numbers, 50 + 700 - 40 = 710.
                    intMiddle = intLeft + intWidth - intTemp
                    label = New CLabel(strArray(3), intMiddle, intTop, intWidth, properties.MyFieldFont, MUtilities.GetColorFromString(properties.FieldColor))
                    Labels.Add(label)

                    'Adjust the intTop value so the line doesn't print over the field text
                    'End the field a little higher than the start point for the field so the line will appear visually between the fields and the footer
                    intTop = intTop - Integer.Parse(properties.LineWidth)

                    'Line
                    If properties.LineVisible = "Yes" Then
                        ' The rule is drawn at intTop after LineWidth has been subtracted, so it
                        ' sits just above the field text. A LineWidth that is not numeric makes
                        ' Integer.Parse throw, which is caught below after the labels were already
                        ' added.
                        line = New CLine(intLeft, intWidth + intLeft, intTop, intTop, (Integer.Parse(properties.LineWidth)), MUtilities.GetColorFromString(properties.LineColor))
                        Lines.Add(line)
                    End If

                    ' The extra 20 pixels of spacing are counted in Height, so CDocPage ends the
                    ' column divider at intBottom minus this value.
                    Height = Height + 20
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
            Dim objLabel As CLabel
            Dim objLine As CLine
            Try
                For Each objLabel In Labels
                    objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                Next
                For Each objLine In Lines
                    objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                Next
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Header band with two rows of paired fields and a title, each optionally underlined. Height
    ''' is the total stacked height plus 20.
    ''' </summary>
    Public Class CDocumentHeader
        Private m_strModuleName As String = "CDocumentHeader"
        Public Labels As New CLabelCollection
        Public Lines As New CLineCollection
        Private _height As Integer = 0
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                _height = value
            End Set
        End Property
        ''' <summary>
        ''' First-page header constructor. Layout runs top-down from intTop, and intHeight keeps a
        ''' running total of everything stacked so far.
        ''' </summary>
        Public Sub New(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer, ByVal properties As CDocumentHeaderProperties)
            Dim intMiddle As Integer
            Dim label As CLabel
            Dim line As CLine
            Dim intHeight As Integer
            Dim intResult As Integer

            Try
                If GetBooleanFromYesNo(properties.Visible) Then

                    ' Fields 2 and 4 start at the horizontal midpoint rather than being centred.
                    ' With intLeft 50 and intWidth 700 they start at x = 400.
                    intMiddle = intLeft + intWidth \ 2
                    intResult = intTop
                    intHeight = 0

                    'Label for Fields 1 and 2
                    'Make sure the field doesn't already contain the total marks field
                    properties.LoadingProperties = True
                    ' The total-marks text is the TotalMarksText, a space, then TotalMarks. Any
                    ' field that still holds exactly that text from an earlier build is cleared
                    ' before the text is written into the selected field.
                    If properties.Field1 = properties.TotalMarksText & " " & properties.TotalMarks Then
                        properties.Field1 = String.Empty
                    End If
                    If properties.Field2 = properties.TotalMarksText & " " & properties.TotalMarks Then
                        properties.Field2 = String.Empty
                    End If
                    If properties.Field3 = properties.TotalMarksText & " " & properties.TotalMarks Then
                        properties.Field3 = String.Empty
                    End If
                    If properties.Field4 = properties.TotalMarksText & " " & properties.TotalMarks Then
                        properties.Field4 = String.Empty
                    End If
                    properties.LoadingProperties = False

                    'Check for total marks
                    If properties.TotalMarksField <> "None" Then
                        ' Only the exact values "Field 1" to "Field 4" place the total-marks text.
                        ' Any other value except "None" leaves every field as it was after the
                        ' clearing above.
                        properties.LoadingProperties = True
                        'Put the total marks into the selected field
                        Select Case properties.TotalMarksField
                            Case "Field 1"
                                properties.Field1 = properties.TotalMarksText & " " & properties.TotalMarks
                            Case "Field 2"
                                properties.Field2 = properties.TotalMarksText & " " & properties.TotalMarks
                            Case "Field 3"
                                properties.Field3 = properties.TotalMarksText & " " & properties.TotalMarks
                            Case "Field 4"
                                properties.Field4 = properties.TotalMarksText & " " & properties.TotalMarks
                        End Select
                        properties.LoadingProperties = False
                    End If

                    'Field 1
                    label = New CLabel(properties.Field1, intLeft, intTop, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    ' Labels(0) to Labels(4) are used by position below, so the add order (field
                    ' 1, 2, 3, 4, then title) must not change.
                    Labels.Add(label)

                    'Field 2
                    label = New CLabel(properties.Field2, intMiddle, intTop, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    Labels.Add(label)

                    ' The first row is as tall as its taller label. For label heights of 15 and
                    ' 30, intHeight becomes 30.
                    If Labels(0).Height >= Labels(1).Height Then
                        intHeight = Labels(0).Height
                    Else
                        intHeight = Labels(1).Height
                    End If
                    intResult = intTop + intHeight

                    'Line
                    If properties.LinesVisible = "Yes" AndAlso ((properties.Field1 <> String.Empty) Or (properties.Field2 <> String.Empty)) Then
                        ' The rule under row one is drawn only when one of its fields has text,
                        ' and its width is added to the height. With width 2, row two then starts
                        ' at intTop + 32.
                        line = New CLine(intLeft, intWidth + intLeft, intResult, intResult, (Integer.Parse(properties.LineWidth)), properties.MyLineColor)
                        intHeight = intHeight + line.Width
                        Lines.Add(line)
                    End If

                    'Label for Fields 3, 4
                    intResult = intTop + intHeight

                    'Field 3
                    label = New CLabel(properties.Field3, intLeft, intResult, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    Labels.Add(label)

                    'Field 4
                    label = New CLabel(properties.Field4, intMiddle, intResult, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    Labels.Add(label)

                    ' Row two's taller label height is added to the running total rather than
                    ' replacing it, so intHeight stays measured from intTop.
                    If Labels(2).Height >= Labels(3).Height Then
                        intHeight = intHeight + Labels(2).Height
                    Else
                        intHeight = intHeight + Labels(3).Height
                    End If
                    intResult = intTop + intHeight

                    'Line
                    If properties.LinesVisible = "Yes" AndAlso ((properties.Field3 <> String.Empty) Or (properties.Field4 <> String.Empty)) Then
                        ' Same rule as row one, but tested against fields 3 and 4.
                        line = New CLine(intLeft, intWidth + intLeft, intResult, intResult, (Integer.Parse(properties.LineWidth)), properties.MyLineColor)
                        intHeight = intHeight + line.Width
                        Lines.Add(line)
                    End If
                    'Title
                    intResult = intTop + intHeight
                    ' The title gets its own font and colour and always takes a label slot, even
                    ' when empty. Its label height still counts toward the total.
                    label = New CLabel(properties.Title, intLeft, intResult, intWidth, properties.MyTitleFont, properties.MyTitleColor)
                    Labels.Add(label)
                    intHeight = intHeight + Labels(4).Height
                    intResult = intTop + intHeight

                    'Line
                    If properties.LinesVisible = "Yes" AndAlso properties.Title <> String.Empty Then
                        ' The title rule follows only a non-empty title. After this, Height is set
                        ' to the stacked total plus 20, for example 32 + 20 + 25 + 2 + 20 = 99 for
                        ' a title 25 high.
                        line = New CLine(intLeft, intWidth + intLeft, intResult, intResult, (Integer.Parse(properties.LineWidth)), properties.MyLineColor)
                        intHeight = intHeight + line.Width
                        Lines.Add(line)
                    End If

                    'Set the height of the header
                    Height = intHeight + 20
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        ''' <summary>
        ''' Header constructor for pages after the first. It lays out one row of three fields like
        ''' the footer, but downward from intTop, and takes page numbering from the page header
        ''' properties.
        ''' </summary>
        Public Sub New(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer, ByVal properties As CPageHeaderProperties, ByVal intPageNumber As Integer)
            Dim intTemp As Integer
            Dim intMiddle As Integer
            Dim label As CLabel
            Dim line As CLine
            Dim strArray(3) As String
            Dim strEnd As String
            Try
                ' If the header is hidden, it has no labels or lines and Height stays 0, so
                ' content and the column divider begin right at intTop.
                If MUtilities.GetBooleanFromYesNo(properties.Visible) Then
                    'Make sure the field doesn't already contain a page numbering option
                    properties.LoadingProperties = True
                    If properties.Field1 = "Auto Page Numbering" Then
                        properties.Field1 = String.Empty
                    End If
                    If properties.Field2 = "Auto Page Numbering" Then
                        properties.Field2 = String.Empty
                    End If
                    If properties.Field3 = "Auto Page Numbering" Then
                        properties.Field3 = String.Empty
                    End If
                    properties.LoadingProperties = False

                    ' Local copies hold the text to draw, so the page number can replace a field's
                    ' text without storing it in the properties.
                    strArray(1) = properties.Field1
                    strArray(2) = properties.Field2
                    strArray(3) = properties.Field3
                    strEnd = String.Empty

                    'Check for auto page numbering
                    If intPageNumber > 1 Then
                        ' Page numbering is skipped on page 1 or below even when selected. The
                        ' stored marker is then left cleared for that build.
                        If properties.PageNumbering <> "None" Then
                            properties.LoadingProperties = True
                            Select Case MUtilities.GetFieldNumber(properties.PageNumbering)
                                Case 0
                                    properties.Field1 = "Auto Page Numbering"
                                    strArray(1) = "- " & intPageNumber.ToString & " -"
                                Case 1
                                    properties.Field2 = "Auto Page Numbering"
                                    strArray(2) = "- " & intPageNumber.ToString & " -"
                                Case 2
                                    properties.Field3 = "Auto Page Numbering"
                                    strArray(3) = "- " & intPageNumber.ToString & " -"
                            End Select
                            properties.LoadingProperties = False
                        End If
                    End If

                    'Get the height of the line
                    'Field 1
                    label = New CLabel(strArray(1), intLeft, intTop, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    ' Field 1 is left-aligned, field 2 is centred on its measured width and field
                    ' 3 is right-aligned. This is the same arithmetic as the footer.
                    Labels.Add(label)

                    'Field 2
                    intTemp = MUtilities.GetStringWidth(strArray(2), properties.MyFieldFont)
                    intMiddle = intLeft + (intWidth \ 2) - (intTemp \ 2)
                    label = New CLabel(strArray(2), intMiddle, intTop, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    Labels.Add(label)

                    'Field 3
                    intTemp = MUtilities.GetStringWidth(strArray(3), properties.MyFieldFont)
                    intMiddle = intLeft + intWidth - intTemp
                    label = New CLabel(strArray(3), intMiddle, intTop, intWidth, properties.MyFieldFont, properties.MyFieldColor)
                    Labels.Add(label)

                    ' Height becomes the tallest of the three labels, which is the baseline for
                    ' the rule below.
                    For Each label In Labels
                        If label.Height > Height Then Height = label.Height
                    Next

                    If properties.LineVisible = "Yes" Then
                        ' The rule sits directly under the field row at intTop + Height, before
                        ' the 20-pixel spacing is added.
                        line = New CLine(intLeft, intWidth + intLeft, intTop + Height, intTop + Height, (Integer.Parse(properties.LineWidth)), properties.MyLineColor)
                        Lines.Add(line)
                    End If

                    Height = Height + 20
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        ''' <summary>
        ''' Labels are drawn before lines, so a rule that overlaps text is painted on top of it. The
        ''' offsets and zoom are passed through unchanged.
        ''' </summary>
        Public Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
            Dim objLabel As CLabel
            Dim objLine As CLine

            Try
                For Each objLabel In Labels
                    objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                Next
                For Each objLine In Lines
                    objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                Next
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' One page of content, bounded by Left, Top, Width and Height, holding its header, footer,
    ''' divider and placed items.
    ''' </summary>
    Public Class CDocPage
        Private m_strModuleName As String = "CDocPage"
        Public Header As CDocumentHeader
        Public Footer As CDocumentFooter
        Public Items As New CDocumentItemCollection
        ''' <summary>
        ''' The divider between two columns. It is created hidden and only turned visible for
        ''' two-column layouts.
        ''' </summary>
        Private ColumnLine As New CLine
        ''' <summary>
        ''' The page's position in its CDocPageCollection, which is kept up to date by the
        ''' collection.
        ''' </summary>
        Private _intIndex As Integer = 0
        Private _strKey As String = String.Empty
        Private _left As Integer = 0
        Private _top As Integer = 0
        Private _width As Integer = 0
        Private _height As Integer = 0
        Public Property Index() As Integer
            Get
                Return _intIndex
            End Get
            Set(ByVal value As Integer)
                _intIndex = value
            End Set
        End Property
        Public Property Key() As String
            Get
                Return _strKey
            End Get
            Set(ByVal value As String)
                _strKey = value
            End Set
        End Property
        Public Property Top() As Integer
            Get
                Return _top
            End Get
            Set(ByVal value As Integer)
                _top = value
            End Set
        End Property
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal value As Integer)
                _height = value
            End Set
        End Property
        Public Property Width() As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
            End Set
        End Property
        Public Property Left() As Integer
            Get
                Return _left
            End Get
            Set(ByVal value As Integer)
                _left = value
            End Set
        End Property
        ''' <summary>
        ''' Builds the header first, because the column divider needs Header.Height, which is known
        ''' only after the header is built. intBottom, not intTop + intHeight, is the footer's
        ''' bottom edge.
        ''' </summary>
        Public Sub New(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intBottom As Integer, ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal properties As CDocProperties, ByVal intPageNumber As Integer)
            Try
                Left = intLeft
                Top = intTop
                Width = intWidth
                Height = intHeight

                'Now that we have the coordinates of the content block,
                'we must populate the CDocPage object
                'Header
                If intPageNumber = 1 Then
                    ' Page 1 uses the document header (fields, total marks, title). Every later
                    ' page uses the page header overload, which takes the page number.
                    Header = New CDocumentHeader(intLeft, intTop, intWidth, properties.DocumentHeader)
                Else
                    Header = New CDocumentHeader(intLeft, intTop, intWidth, properties.PageHeader, intPageNumber)
                End If

                'Footer
                Footer = New CDocumentFooter(intLeft, intBottom, intWidth, properties.Footer, intPageNumber)

                'Column Divider
                ColumnLine.Visible = False
                ' Columns is compared as the string "2". Any other value keeps the divider hidden.
                If properties.Columns = "2" Then
                    ' Both ends share one x at the horizontal midpoint. For an odd width such as
                    ' 701, CInt(350.5) rounds to even and gives 350.
                    ColumnLine.X1 = intLeft + CInt(intWidth * 0.5)
                    ColumnLine.X2 = intLeft + CInt(intWidth * 0.5)
                    ' The divider runs from the bottom of the header to the top of the footer.
                    ' Both heights include their 20-pixel spacing.
                    ColumnLine.Y1 = intTop + Header.Height
                    ColumnLine.Y2 = intBottom - Footer.Height
                    ColumnLine.Color = properties.MyColumnLineColor
                    ColumnLine.Visible = True
                End If

            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        ''' <summary>
        ''' Renders the whole page onto objGraphics. blnDrawToPrinter picks typographic text
        ''' settings for printing or anti-aliased settings for the screen.
        ''' </summary>
        Public Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal blnDrawToPrinter As Boolean)
            'Draws the document page
            Dim objItem As CDocumentItem
            Dim strFormat As StringFormat = Nothing
            Try
                ' Clearing to white first means nothing from an earlier frame shows through when
                ' the same surface is redrawn.
                objGraphics.Clear(Color.White)
                ' NoClip is set in both branches so text is not cut off at its layout rectangle.
                ' Only the screen branch changes the smoothing mode and the text contrast.
                If blnDrawToPrinter = True Then
                    'The next line fixed the problems with drawing the text in hifi document
                    strFormat = StringFormat.GenericTypographic
                    strFormat.FormatFlags = StringFormatFlags.NoClip
                    objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
                Else
                    strFormat = StringFormat.GenericDefault
                    strFormat.FormatFlags = StringFormatFlags.NoClip
                    objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    objGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    objGraphics.TextContrast = 3
                End If

                ' Near alignment on both axes makes each label's x and y its top-left corner,
                ' which the layout arithmetic assumes.
                strFormat.Alignment = StringAlignment.Near
                strFormat.LineAlignment = StringAlignment.Near

                'This is necessary to catch a font error if the user is trying to print but
                'has taken out a font that is used in the pages properties being passed to the
                'print routine by MController
                MUtilities.CatchFontError()

                'Draw the document header
                Header.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, strFormat)

                ' The divider is drawn after the header and before the items, so item content
                ' paints over it where they overlap.
                ColumnLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

                'Print all of the CDocumentItems within the page
                For Each objItem In Items
                    ' Every item receives the same StringFormat, so all text on the page uses the
                    ' settings chosen above.
                    objItem.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, strFormat)
                Next

                'Draw the footer for the page
                Footer.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, strFormat)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            Finally
                ' The StringFormat is disposed even when drawing fails, but only after every part
                ' of the page has been drawn.
                If strFormat IsNot Nothing Then strFormat.Dispose()
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Ordered page list based on CollectionBase, with lookup by position or by key.
    ''' </summary>
    Public Class CDocPageCollection
        Inherits CollectionBase

        Private m_strModuleName As String = "CDocPageCollection"

        ''' <summary>
        ''' Runs after any removal, including RemoveAt from CollectionBase. Pages after the removed
        ''' slot shift down by one, so their Index values are renumbered from index onward. Removing
        ''' page 2 of 5 makes the old pages 3 to 5 into 2 to 4.
        ''' </summary>
        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            MyBase.OnRemoveComplete(index, value)
            'Keep each page's Index equal to its position in the collection
            For i As Integer = index To Count - 1
                CType(List.Item(i), CDocPage).Index = i
            Next
        End Sub

        Public Sub Add(ByVal Page As CDocPage)

            Try
                List.Add(Page)
                ' Count already includes the new page, so Count - 1 is its zero-based position.
                Page.Index = Count - 1  'Get the index for the collection
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try

        End Sub

        Public Sub Add(ByVal Page As CDocPage, ByVal strKey As String)

            Try
                List.Add(Page)
                Page.Key = strKey
                ' Sets the key before the Index. Duplicate keys are not checked, and key lookups
                ' return the first match.
                Page.Index = Count - 1  'Get the index for the collection
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try

        End Sub

        ''' <summary>
        ''' Out-of-range indexes show a message box and return without removing anything or raising
        ''' an error.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)

            Try
                'Check to see if there is an item
                'to punch out at the passed index
                If index > Count - 1 Or index < 0 Then
                    MessageBox.Show("Index not valid!")
                    Exit Sub
                End If
                List.RemoveAt(index)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try

        End Sub

        ''' <summary>
        ''' Removes only the first page whose key matches. Because VB compares strings with Nothing
        ''' as empty, both a Nothing key and an empty key remove nothing.
        ''' </summary>
        Public Sub Remove(ByVal strKey As String)

            Dim objPage As CDocPage
            Dim intIndex As Integer

            Try
                If strKey <> Nothing Then
                    'Look for strKey in the collection
                    For Each objPage In Me
                        If objPage.Key = strKey Then
                            ' Uses the page's stored Index as its position. This works only
                            ' because Add and OnRemoveComplete keep Index equal to the list
                            ' position.
                            intIndex = objPage.Index
                            'Check to see if there is an item
                            'to punch out at the passed index
                            If intIndex > Count - 1 Or intIndex < 0 Then
                                MessageBox.Show("Index not valid!")
                                Exit Sub
                            End If
                            ' Exit For after the removal keeps the For Each from going on over a
                            ' list that has just changed.
                            List.RemoveAt(intIndex)
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try

        End Sub

        ''' <summary>
        ''' An out-of-range index raises inside List.Item. The error is reported, and Nothing is
        ''' returned instead of being thrown.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CDocPage
            Get
                'Returns a CDocPage object from the collection at the passed in index
                Try
                    Return CType(List.Item(index), CDocPage)
                Catch ex As Exception
                    MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Linear search that returns the first page with an equal key, or Nothing when there is no
        ''' match or the key is Nothing or empty.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal strKey As String) As CDocPage
            Get
                'Returns a CDocPage object from the collection with the passed in key
                Dim objPage As CDocPage

                Try
                    If strKey <> Nothing Then
                        For Each objPage In Me
                            If objPage.Key = strKey Then
                                Return objPage
                            End If
                        Next
                    End If
                    Return Nothing
                Catch ex As Exception
                    MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Document item that draws a horizontal rule of a fixed length, with 2 pixels of padding above
    ''' and below.
    ''' </summary>
    Public Class CDocDivider
        Inherits CDocumentItem
        Private m_strModuleName As String = "CDocDivider"
        Private Line As New CLine
        Private Length As Integer = 0
        ''' <summary>
        ''' The data item is converted with CType to CItemDivider, so passing any other type throws
        ''' and is reported by the handler.
        ''' </summary>
        Public Sub New(ByVal objDataItem As CDataItem, ByVal intLength As Integer, ByVal intLineWidth As Integer, ByVal objColor As Color)

            Dim objDivider As CItemDivider
            Try
                Type = "Divider"
                Length = intLength
                objDivider = CType(objDataItem, CItemDivider)
                ' Height grows by 2 + line width + 2. A 3-pixel line adds 7 to whatever Height the
                ' base item started with.
                Height = Height + 2
                Line.Width = intLineWidth
                Line.Color = objColor
                Height = Height + Line.Width
                Height = Height + 2
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try

        End Sub
        Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
            Try
                intTop = intTop + 2
                Line.X1 = intLeft
                Line.X2 = intLeft + Length
                Line.Y1 = intTop
                Line.Y2 = intTop
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        ''' <summary>
        ''' Draws only the rule. The string format and blnKey have no effect on a divider.
        ''' </summary>
        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
            Try
                Line.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
End Namespace
