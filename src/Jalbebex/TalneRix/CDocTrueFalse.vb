Option Explicit On
Option Strict On


Namespace Jalbebex.TalneRix
    ''' <summary>
    ''' The CDocTrueFalse class represents a true or false question.
    ''' </summary>
    Public Class CDocTrueFalse
        Inherits CDocumentItem
        Private m_strModuleName As String = "CDocTrueFalse"

        Private Elements As New CDocElementsCollection 'The collection of renderable data elements.
        Private Labels As New CLabelCollection 'The collection of label objects.
        Private Pictures As New CPictureCollection 'The collection of picture objects.

        Private MarksWidth As Int32 = 0 'The width of the marks area.
        Private ShowMarks As Boolean = False 'A flag if the marks label should be rendered.

        Private MarksLine As New CLine 'Represents the marks line.
        ''' <summary>
        ''' 0 stacks the choices, and 1 places them side by side in two columns.
        ''' </summary>
        Private Layout As Int32 = 0 'Represents the layout used to render the choices.
        Private TextWidth As Int32 = 0 'Represents the horizontal width available for the question text.
        Private MarksZone As CMarksZone 'Represents the Marks zone object used to render the marks.
        Private ColumnWidth As Int32 = 0 'The max horizontal width in pixels available fro any item.

        Private _maxnumwidth As Int32

        Public Property MaxNumWidth() As Int32
            Get
                Return _maxnumwidth
            End Get
            Set(ByVal value As Int32)
                _maxnumwidth = value
            End Set
        End Property


        ''' <summary>
        ''' CDocTrueFalse class constructor
        ''' </summary>
        ''' <param name="objDataItem">The CDataItem object used to create the document data item.</param>
        ''' <param name="objFont">A Font object used as a base font for all data on the item.</param>
        ''' <param name="objColor">A Color object used as the color for non key data.</param>
        ''' <param name="objKeyColor">A Color object used as the color for key data.</param>
        ''' <remarks>The constructor is housed in a Try block so that errors inside the routine are audited, but do not pass back into the calling routine.</remarks>
        Public Sub New(ByVal objDataItem As CDataItem, ByVal intColumnWidth As Int32, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal blnShowAnswerCircles As Boolean, ByVal intMaxNumWidth As Int32, ByVal intElementSpacing As Int32, ByVal strElementNumberingStyle As String, ByVal intLayout As Int32, ByVal objMarksZone As CMarksZone)

            Try

                'Identify the data item type as a true or false question
                Me.Type = "True False"
                ' MaxNumWidth must be set before TextWidth is computed below.
                Me.MaxNumWidth = intMaxNumWidth

                Me.MarksZone = objMarksZone
                Me.ColumnWidth = intColumnWidth
                Me.Layout = intLayout

                'Create a local CItemTrueFalse object.
                Dim objTrueFalseData As CItemTrueFalse = CType(objDataItem, CItemTrueFalse)


                'Start by creating the marks label.
                Dim objLabel As New CLabel(objTrueFalseData.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
                Me.Labels.Add(objLabel, "marks")

                'Set the marks zone line colour and visible flag.
                Me.MarksLine.Color = Me.MarksZone.Color
                Me.MarksLine.Visible = Me.MarksZone.Visible

                ' The marks label and line show only when the zone is on and the marks text is
                ' non-empty.
                If Me.MarksZone.Visible = True And objLabel.Text <> String.Empty Then
                    Me.Labels.Item("marks").Visible = True
                    Me.MarksLine.Visible = True
                Else
                    Me.Labels.Item("marks").Visible = False
                    Me.MarksLine.Visible = False
                End If

                'Create the question number label.
                Dim strNumber As String
                strNumber = objTrueFalseData.QuestionNumber.ToString & "."
                objLabel = New CLabel(strNumber, objFont, objColor)
                Me.Labels.Add(objLabel, "number")

                'Create the question text label.
                If Me.MarksZone.Visible = True Then
                    ' Example: column 600, zone 50 and MaxNumWidth 30 give 517. The 3 pixels match
                    ' the gap after the number in SetLocation.
                    TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3 'The marks render width by deducting the marks zone width, the max number width, 3 pixels.
                Else
                    TextWidth = intColumnWidth - Me.MaxNumWidth - 3 'The marks render width by deducting the max number width, and 3 pixels.

                End If
                objLabel = New CLabel(objTrueFalseData.Text, objFont, objColor, TextWidth)
                Me.Labels.Add(objLabel, "question")

                'Now, determine the height of the first element. It is possible either or both the number or question text is the tallest element.
                Dim intTotalHeight As Int32 = 0
                If Me.Labels.Item("number").Height > Labels.Item("question").Height Then
                    intTotalHeight += Me.Labels.Item("number").Height
                Else
                    intTotalHeight += Me.Labels.Item("question").Height

                End If

                'Increase the total height to allow for spacing between the elements.
                intTotalHeight += intElementSpacing

                'Create the question image picture if it exists.
                If objTrueFalseData.QuestionImage Is Nothing = False Then

                    'Add an image object to the data item.
                    Dim objPicture As New CPicture(objTrueFalseData.QuestionImage)

                    'Reduce the overall image size so that it fits in the render width.
                    If objPicture.Image.Width > Me.TextWidth Then
                        objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, TextWidth)
                    End If

                    'Add the image to the data item.
                    Me.Pictures.Add(objPicture, "question")

                    'Increase the data items height to include the picture height, plus spacing.
                    intTotalHeight += Me.Pictures.Item("question").Image.Height + intElementSpacing
                End If

                'Create each of the possible element objects. If the choice is null, don't add an item since this class assumes there are only two items whilst determining which element is taller if the layout is side by side.
                Dim intElementTextWidth As Int32

                'If we are drawing the layout in 2 columns, set the element width to half the text width, else use the full text width.
                intElementTextWidth = TextWidth
                If intLayout = 1 Then
                    ' Example: a TextWidth of 517 gives CInt(237.82) = 238 per choice. The second
                    ' column starts at 517 \ 2 = 258, leaving a 20-pixel gap between the columns.
                    intElementTextWidth = CInt(TextWidth * 0.46)
                End If


                Dim intCount As Int32 = 0
                Dim objElement As CDocElement

                'Now add the 2 elements objects.
                For intCount = 0 To 1
                    ' Choices.Item(0) and Item(1) must exist. A choice that is blank or only
                    ' whitespace is skipped, so Elements may hold 0, 1 or 2 entries.
                    If objTrueFalseData.Choices.Item(intCount).Text.Trim <> String.Empty Then
                        Dim intElementCount As Int32
                        ' With no initialiser, intElementCount keeps its value between loop
                        ' passes. Numbering therefore counts only kept choices, so a blank first
                        ' choice leaves the second numbered 1.
                        intElementCount += 1
                        strNumber = MUtilities.GetElementNumbering(intElementCount.ToString, strElementNumberingStyle) & "."
                        ' Selected is passed as the choice's answer flag, which its bubble uses in
                        ' key mode.
                        objElement = New CChoiceElement(strNumber, objTrueFalseData.Choices.Item(intCount).Text, intElementTextWidth, objFont, objColor, objKeyColor, blnShowAnswerCircles, objTrueFalseData.Choices.Item(intCount).Selected)
                        Me.Elements.Add(objElement)
                    End If
                Next

                'Now, set the element heights depending on the chosen layout.

                'Vertical layout - add the hight of the tallest elemnt for every item.
                If intLayout = 0 Then
                    ' Vertical: each choice adds its own height plus spacing.
                    For Each objElement In Elements
                        intTotalHeight += CInt(objElement.Height + intElementSpacing)
                    Next

                Else

                    'horizontal layout - find the tallest element for each pair of objects, and expand the heights of all elements in the pair.
                    If Me.Elements.Count > 1 Then
                        ' Side by side: both choices take the taller height, so the row reserves
                        ' enough room and both report the same Height.
                        If Me.Elements.Item(0).Height > Me.Elements.Item(1).Height Then
                            Me.Elements.Item(1).Height = Me.Elements.Item(0).Height
                        Else
                            Me.Elements.Item(0).Height = Me.Elements.Item(1).Height
                        End If

                    End If

                    ' Stepping by 2 counts one row per pair. With a single choice, the row is that
                    ' choice's height.
                    For intCount = 0 To Elements.Count - 1 Step 2
                        intTotalHeight += CInt(Me.Elements.Item(intCount).Height + intElementSpacing)
                    Next

                End If
                'Now, set the total item height.
                Me.Height = intTotalHeight

            Catch ex As Exception

                MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try

        End Sub
        ''' <summary>
        ''' The SetLocation method is used to set the renderable data elements locations. The data positions can only be set when the document is laid out for rendering.
        ''' </summary>
        ''' <param name="intLeft">The left - most coordinate for the document item.</param>
        ''' <param name="intTop">The top coordinate for the document item.</param>
        ''' <param name="intElementSpacing">The CDocument.ElementSpacing value.</param>
        ''' <remarks>SetLocation method positions the choice renderable data.</remarks>
        Public Overrides Sub SetLocation(ByVal intLeft As Int32, ByVal intTop As Int32, ByVal intElementSpacing As Int32, ByVal intFooterTop As Int32)

            Try

                Dim intIndex As Int32
                Dim intTextTop As Int32 = intTop
                Dim intTextLeft As Int32 = 0

                'Begin by setting the marks zone and marks label location if required.
                If Me.MarksZone.Visible = True Then

                    If Me.MarksZone.Alignment = HorizontalAlignment.Left Then
                        Me.MarksZone.Left = intLeft
                        Me.MarksLine.X1 = Me.MarksZone.Left
                        Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels.Item("marks").Width
                        Me.Labels.Item("marks").Left = Me.MarksZone.Left + 2

                        intTextLeft = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                    Else
                        Me.MarksZone.Left = intLeft + Me.ColumnWidth - Me.MarksZone.Width
                        Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width
                        Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                        Me.Labels.Item("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width + 2

                        intTextLeft = intLeft + Me.MaxNumWidth
                    End If
                Else
                    intTextLeft = intLeft + Me.MaxNumWidth

                End If

                'Set the marks line and marks label location.
                Me.MarksLine.Y1 = intTop + Me.Labels.Item("number").Height - 4
                Me.MarksLine.Y2 = intTop + Me.Labels.Item("number").Height - 4
                Me.Labels.Item("marks").Top = intTop + Me.Labels.Item("number").Height - 3

                'Now, place the question number, taking the right side of the maximum question number width into account.
                'Position the number location.
                Me.Labels.Item("number").Left = intTextLeft - Me.Labels.Item("number").Width
                Me.Labels.Item("number").Top = intTop

                'Increment the question text left location to allow for 2 pixels and an additional 1 pixel for the right side of the maximum number width into account.
                intTextLeft += 3

                'Do we need to assign a picture?
                If Me.Pictures.Count > 0 Then
                    If Me.Pictures.Item("question").Image Is Nothing = False Then
                        'Position the picture location.
                        Me.Pictures.Item("question").Left = intTextLeft
                        Me.Pictures.Item("question").Top = intTextTop

                        'Increase the text top position.
                        intTextTop += Me.Pictures.Item("question").Image.Height + intElementSpacing
                    End If
                End If


                'Position the question text. 
                Me.Labels.Item("question").Left = intTextLeft
                Me.Labels.Item("question").Top = intTextTop

                'Increase the question text top by the height of the tallest element, and the spacing.
                intTextTop += Me.Labels.Item("question").Height + intElementSpacing


                'Now, set the elements.
                If Me.Layout = 0 Then

                    'Vertical layout
                    For intIndex = 0 To Elements.Count - 1
                        ' Each choice starts below the previous one, in the same order as the
                        ' constructor's height sum.
                        Me.Elements.Item(intIndex).SetLocation(intTextLeft, intTextTop)

                        'Following each element we add the height of the tallest element and the element spacing.
                        intTextTop += Me.Elements.Item(intIndex).Height + intElementSpacing
                    Next
                Else

                    'Horizontal layout
                    For intIndex = 0 To Elements.Count - 1
                        ' Only indices 0 and 1 are placed, and the constructor never adds more
                        ' than two.
                        Select Case intIndex
                            Case 0
                                'Set the location to current location.
                                Me.Elements.Item(intIndex).SetLocation(intTextLeft, intTextTop)

                            ' The second column starts at half of TextWidth, past the first
                            ' column's 46% text width.
                            Case 1
                                'set the location to the current text top plus half of the text width.
                                Me.Elements.Item(intIndex).SetLocation(intTextLeft + TextWidth \ 2, intTextTop)

                        End Select
                    Next

                End If

            Catch ex As Exception

                MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try

        End Sub
        ''' <summary>
        ''' The Draw routine draws the choice items on the page.
        ''' </summary>
        ''' <param name="objGraphics">The Graphics object used to draw the renderable data.</param>
        ''' <param name="sngZoom">The document zoom value.</param>
        ''' <param name="blnKey">A Boolean value used to determine whether elements in the data key color, or not key colour.</param>
        ''' <param name="intLeftOffset">The left margin value for the document.</param>
        ''' <param name="intTopOffset">The top margin value for the document.</param>
        ''' <param name="objStringFormat">The StringFormat object used for drawing strings.</param>
        Public Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)

            Try

                Dim objElement As CDocElement
                Dim objLabel As CLabel
                Dim objPicture As CPicture

                'Draw the marks line
                MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

                'Draw the labels.
                For Each objLabel In Labels
                    ' Every label is drawn here, including marks. Key mode changes only the choice
                    ' elements.
                    objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                Next


                'Draw the images.
                For Each objPicture In Pictures
                    objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                Next


                'Draw the elements
                For Each objElement In Elements
                    ' blnKey is passed to each choice so that the answer bubble differs on the key
                    ' page.
                    objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)
                Next


            Catch ex As Exception

                MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub


    End Class
End Namespace
