Option Explicit On
Option Strict On


Namespace Jalbebex.TalneRix
    ''' <summary>
    ''' The CDocShortAnswer class represents a Short answer question.
    ''' </summary>
    Public Class CDocShortAnswer
        Inherits CDocumentItem

        Private m_strModuleName As String = "CDocShortAnswer"

        Public NumberLabel As CLabel 'Represents the Question number ("1.") - only necessary when only one element in the document item, otherwise an element either is a choice element or has its own NumberLabel.
        Public QuestionLabel As CLabel 'Represents the question text. (the number element is optional.
        Public AnswerLabel As CLabel 'Represents the answer.
        Public Lines As New CLineCollection 'Represents the lines for answering the question.


        Private Labels As New CLabelCollection
        Private Pictures As New CPictureCollection
        Private Font As Font 'The base font used in the element.

        Private MaxNumWidth As Int32 = 0 'The maximum width required to render a question number.
        Private MaxWidth As Int32 = 0 'The maximum width of the question.
        Private MarksLine As New CLine 'Represents the marks line.
        Private TextWidth As Int32 = 0 'Represents the horizontal width available for the question text.
        Private MarksZone As CMarksZone 'Represents the Marks zone object used to render the marks.
        Private ColumnWidth As Int32 = 0 'The max horizontal width in pixels available fro any item.

        ''' <summary>
        ''' CDocShortAnswer class constructor
        ''' </summary>
        ''' <param name="objDataItem">The CDataItem object used to create the document data item.</param>
        ''' <param name="objFont">A Font object used as a base font for all data on the item.</param>
        ''' <param name="objColor">A Color object used as the color for non key data.</param>
        ''' <param name="objKeyColor">A Color object used as the color for key data.</param>
        ''' <remarks>The constructor is housed in a Try block so that errors inside the routine are audited, but do not pass back into the calling routine.</remarks>
        Public Sub New(ByVal objDataItem As CDataItem, ByVal intColumnWidth As Int32, ByVal objFont As Font, ByVal objColor As Color, ByVal objLineColor As Color, ByVal objKeyColor As Color, ByVal intMaxNumWidth As Int32, ByVal intElementSpacing As Int32, ByVal objMarksZone As CMarksZone)

            Try

                'Identify the data item type as a short answer.
                Me.Type = "Short Answer"

                Me.MaxNumWidth = intMaxNumWidth
                ' MaxWidth and ColumnWidth hold the same column width. MaxWidth sizes the answer
                ' lines, and ColumnWidth places a right-aligned marks zone.
                Me.MaxWidth = intColumnWidth
                Me.Font = objFont
                Me.MarksZone = objMarksZone
                Me.ColumnWidth = intColumnWidth

                'Create a local CItemShortAnswer object.
                Dim objShortAnswerData As CItemShortAnswer = CType(objDataItem, CItemShortAnswer)

                'Start by creating the marks label.
                Dim objLabel As New CLabel(objShortAnswerData.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
                ' The "marks", "number", "question" and "answer" keys are looked up by name later,
                ' so each must be added exactly once.
                Me.Labels.Add(objLabel, "marks")

                'Set the marks zone line colour and visible flag.
                Me.MarksLine.Color = Me.MarksZone.Color
                Me.MarksLine.Visible = Me.MarksZone.Visible

                ' The marks label and line show only when the zone is on and the marks text is
                ' non-empty. An empty marks string still leaves the zone's space, because
                ' TextWidth deducts the zone width either way.
                If Me.MarksZone.Visible = True And objLabel.Text <> String.Empty Then
                    Me.Labels.Item("marks").Visible = True
                    Me.MarksLine.Visible = True
                Else
                    Me.Labels.Item("marks").Visible = False
                    Me.MarksLine.Visible = False
                End If

                'Create the question number label.
                Dim strNumber As String
                ' The number label does not wrap; question 12 gives "12.". Numbers are
                ' right-aligned against MaxNumWidth, so that width must fit the widest number.
                strNumber = objShortAnswerData.QuestionNumber.ToString & "."
                objLabel = New CLabel(strNumber, objFont, objColor)
                Me.Labels.Add(objLabel, "number")

                'Create the question text label.
                If Me.MarksZone.Visible = True Then
                    ' Example: column 600, zone 50 and MaxNumWidth 30 give 600 - 50 - 30 - 3 =
                    ' 517. The 3 pixels match the gap added after the number in SetLocation, and
                    ' SetLocation repeats this sum for the answer lines.
                    TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3 'The marks render width by deducting the marks zone width, the max number width, 3 pixels.
                Else
                    TextWidth = intColumnWidth - Me.MaxNumWidth - 3 'The marks render width by deducting the max number width, and 3 pixels.

                End If
                objLabel = New CLabel(objShortAnswerData.Text, objFont, objColor, TextWidth)
                Me.Labels.Add(objLabel, "question")

                'Now, determine the height of the first element. It is possible either or both the number or question text is the tallest element.
                Dim intTotalHeight As Int32 = 0
                ' The first row takes the taller of number and question, so either a multi-line
                ' question or a large number font fits.
                If Me.Labels.Item("number").Height > Labels.Item("question").Height Then
                    intTotalHeight += Me.Labels.Item("number").Height
                Else
                    intTotalHeight += Me.Labels.Item("question").Height
                End If

                'Increase the total height to allow for spacing between the elements.
                intTotalHeight += intElementSpacing

                'Create the question image picture if it exists.
                If objShortAnswerData.QuestionImage Is Nothing = False Then

                    'Add an image object to the data item.
                    Dim objPicture As New CPicture(objShortAnswerData.QuestionImage)

                    'Reduce the overall image size so that it fits in the render width.
                    If objPicture.Image.Width > Me.TextWidth Then
                        ' Only wider images are shrunk; narrower ones keep their size. The picture
                        ' sits above the question text.
                        objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, TextWidth)
                    End If

                    'Add the image to the data item.
                    Me.Pictures.Add(objPicture, "question")

                    'Increase the data items height to include the picture height, plus spacing.
                    intTotalHeight += Me.Pictures.Item("question").Image.Height + intElementSpacing
                End If

                'Create the answers label.
                objLabel = New CLabel(objShortAnswerData.Answer, objFont, objKeyColor, TextWidth)
                ' The answer wraps to the same width as the question and uses the key colour. It
                ' is drawn only in key mode.
                Me.Labels.Add(objLabel, "answer")


                'Now set the lines.
                'First add the required number of line objects to the data item.
                Dim intIndex As Int32 = 0
                ' A NumberOfLines of 0 adds no lines, and the answer area then takes the answer
                ' label's height alone.
                For intIndex = 0 To objShortAnswerData.NumberOfLines - 1
                    Dim objLine As New CLine
                    objLine.Color = objColor
                    Lines.Add(objLine)
                Next

                'Next, calculate the line space height required.
                'Get the lines height as per the font height.
                Dim intLineHeight As Int32 = MUtilities.GetSingleLineStringHeight("Aj", Me.Font)

                'Calculate the total lines space height required.
                Dim intTotalLinesHeight As Int32 = CInt(Lines.Count * (intLineHeight + intElementSpacing))

                'Now, determine the required total answer height. If the answer text is higher than the total lines height we use that value, otherwise we use the total lines height.
                If Me.Labels.Item("answer").Height > intTotalLinesHeight Then
                    ' Example: 3 lines with line height 18 and spacing 5 reserve 3 * (18 + 5) = 69
                    ' pixels. A taller answer uses its own height instead, so the test and key
                    ' pages share one layout.
                    intTotalHeight += Me.Labels.Item("answer").Height
                Else
                    intTotalHeight += intTotalLinesHeight
                End If

                'Now, add the element spacing for the bottom of the item.
                intTotalHeight += intElementSpacing

                'Now, set the total item height.
                Me.Height = intTotalHeight


            Catch ex As Exception

                ' Height is assigned only at the end, so on failure it stays 0 and the item takes
                ' no vertical room.
                MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try

        End Sub
        ''' <summary>
        ''' The SetLocation method is used to set the renderable data elements locations. The data positions can only be set when the document is laid out for rendering.
        ''' </summary>
        ''' <param name="intLeft">The left - most coordinate for the document item.</param>
        ''' <param name="intTop">The top coordinate for the document item.</param>
        ''' <param name="intElementSpacing">The CDocument.ElementSpacing value.</param>
        ''' <remarks>SetLocation method positions the short answer renderable data.</remarks>
        Public Overrides Sub SetLocation(ByVal intLeft As Int32, ByVal intTop As Int32, ByVal intElementSpacing As Int32, ByVal intFooterTop As Int32)

            Try

                Dim intIndex As Int32
                Dim intTextTop As Int32 = intTop
                Dim intTextLeft As Int32 = intLeft
                Dim intWidth As Int32 = 0 'Represents the horizontal width available for the question text.
                ' This must match the constructor's "Aj" measure so that the lines land in the
                ' space reserved there.
                Dim intLineHeight As Int32 = MUtilities.GetSingleLineStringHeight("Aj", Me.Font)

                'Begin by setting the marks zone and marks label location if required.
                If Me.MarksZone.Visible = True Then

                    ' Left zone: the zone starts at the column's left edge and the number column
                    ' follows it. The marks line and label start at the zone's left edge.
                    If Me.MarksZone.Alignment = HorizontalAlignment.Left Then
                        Me.MarksZone.Left = intLeft
                        Me.MarksLine.X1 = Me.MarksZone.Left
                        Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels.Item("marks").Width
                        Me.Labels.Item("marks").Left = Me.MarksZone.Left + 2

                        intTextLeft = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                    Else
                        ' Right zone: the zone sits against the column's right edge, with the line
                        ' and label right-aligned inside it. The number column then starts at
                        ' intLeft.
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
                ' The marks line sits 4 pixels above the bottom of the number label, and the marks
                ' text starts 1 pixel below that line.
                Me.Labels.Item("marks").Top = intTop + Me.Labels.Item("number").Height - 3

                'Now, place the question number, taking the right side of the maximum question number width into account.
                'Position the number location.
                Me.Labels.Item("number").Left = intTextLeft - Me.Labels.Item("number").Width
                ' Numbers are right-aligned on intTextLeft, so "9." and "10." share a right edge.
                Me.Labels.Item("number").Top = intTop

                'Increment the question text left location to allow for 2 pixels and an additional 1 pixel for the right side of the maximum question number width into account.
                intTextLeft += 3

                'Do we need to assign a picture?
                If Me.Pictures.Count > 0 Then
                    ' Pictures only ever holds the "question" key, so Count > 0 means that key
                    ' exists.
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
                ' The question text goes below any picture, in the same order the constructor used
                ' for the height.
                Me.Labels.Item("question").Top = intTextTop

                'Increase the question text top by the height of the tallest element, and the spacing.
                intTextTop += Me.Labels.Item("question").Height + intElementSpacing

                'Set the answer label location.
                Me.Labels.Item("answer").Left = intTextLeft
                ' The answer label and the first line share this top, because in key mode the
                ' answer replaces the lines.
                Me.Labels.Item("answer").Top = intTextTop

                'Now, set the lines positions.

                If Me.MarksZone.Visible = True Then
                    ' This must equal TextWidth from the constructor, so the lines stop where the
                    ' question text wraps.
                    intWidth = Me.MaxWidth - (Me.MarksZone.Width + Me.MaxNumWidth + 3) 'The marks render width by deducting the marks zone width, the max number width, 3 pixels.
                Else
                    intWidth = Me.MaxWidth - (Me.MaxNumWidth + 3) 'The marks render width by deducting the max number width and 3 pixels.

                End If

                ' Example: with line height 18 and spacing 5, lines fall at +18, +41 and +64 from
                ' the answer top. That stays within the 69 pixels reserved.
                For intIndex = 0 To Me.Lines.Count - 1
                    'Iterate each line, setting it's position.

                    'If the staring y position is 0, this is the first line, otherwise assign the line spacing.
                    If intIndex = 0 Then
                        intTextTop += intLineHeight
                    Else
                        intTextTop += intElementSpacing + intLineHeight
                    End If

                    ' X1 uses intTextLeft after the 3-pixel gap, so the lines align with the
                    ' question text.
                    Me.Lines.Item(intIndex).X1 = intTextLeft
                    Me.Lines.Item(intIndex).X2 = intTextLeft + intWidth
                    Me.Lines.Item(intIndex).Y1 = intTextTop
                    Me.Lines.Item(intIndex).Y2 = intTextTop

                Next

            Catch ex As Exception

                MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try

        End Sub
        ''' <summary>
        ''' The Draw routine draws the short answer items on the page.
        ''' </summary>
        ''' <param name="objGraphics">The Graphics object used to draw the renderable data.</param>
        ''' <param name="sngZoom">The document zoom value.</param>
        ''' <param name="blnKey">A Boolean value used to determine whether elements in the data key color, or not key colour.</param>
        ''' <param name="intLeftOffset">The left margin value for the document.</param>
        ''' <param name="intTopOffset">The top margin value for the document.</param>
        ''' <param name="objStringFormat">The StringFormat object used for drawing strings.</param>
        Public Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)

            Try

                Dim objLabel As CLabel
                Dim objLine As CLine
                Dim objPicture As CPicture

                'Draw the marks line
                Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

                'Draw the labels.
                For Each objLabel In Labels
                    ' The answer label is skipped here and drawn only in key mode.
                    If objLabel.Key <> "answer" Then
                        objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                    End If
                Next

                'Draw the images.
                For Each objPicture In Pictures
                    objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                Next

                ' The test page shows blank writing lines. The key page shows the answer text in
                ' the same space instead.
                If blnKey = False Then

                    'Draw the lines.
                    For Each objLine In Lines
                        objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                    Next
                Else

                    'Draw the key text
                    Labels.Item("answer").Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                End If

            Catch ex As Exception

                MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try

        End Sub


    End Class
End Namespace
