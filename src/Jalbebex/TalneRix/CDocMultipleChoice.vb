' Builds the print-preview layout for one multiple-choice question. The constructor creates the
' marks, number and question labels, an optional scaled question picture and one element per
' non-blank choice, then computes Height for either a single column or a two-column grid.
' SetLocation assigns coordinates from the page position, either stacking the choices or splitting
' them by even and odd index into two side-by-side columns. The Layout field links the two: the
' constructor's height sum and SetLocation's placement both branch on it. Draw paints everything
' at the assigned coordinates, so SetLocation must run first.
Namespace Jalbebex.TalneRix
Public Class CDocMultipleChoice
    Inherits CDocumentItem

    ' MODULE: CDocumentItemMultipleChoice - Document object for a multiple choice item.
    Private m_strModuleName As String = "CDocMultipleChoice"

    Private Elements As New CDocElementsCollection
    Private Labels As New CLabelCollection
    Private Pictures As New CPictureCollection
    Private MarksLine As New CLine
    ''' <summary>
    ''' The width reserved to the left of the question for the right-aligned number label.
    ''' </summary>
    Private MaxNumWidth As Integer = 0
    ''' <summary>
    ''' A value of 0 stacks the choices in one column. The height and placement code treat any other
    ''' value as two columns.
    ''' </summary>
    Private Layout As Integer = 0
    Private TextWidth As Integer = 0
    Private MarksZone As CMarksZone
    Private ColumnWidth As Integer = 0


    Public Sub New(ByVal objDataItem As CDataItem, _
                   ByVal intColumnWidth As Integer, _
                   ByVal objFont As Font, _
                   ByVal objColor As Color, _
                   ByVal objKeyColor As Color, _
                   ByVal blnShowAnswerCircles As Boolean, _
                   ByVal intMaxNumWidth As Integer, _
                   ByVal intElementSpacing As Integer, _
                   ByVal strElementNumberingStyle As String, _
                   ByVal intLayout As Integer, _
                   ByVal objMarksZone As CMarksZone, _
                   ByVal objMCLettering As CMCAlternateLettering)

        Try
            Me.Type = "Multiple Choice"
            Me.MaxNumWidth = intMaxNumWidth
            Me.Layout = intLayout
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = intColumnWidth

            ' This is an implicit narrowing from CDataItem. A non-matching item type fails here
            ' and reaches the handler before Height is set.
            Dim objMultipleChoiceItem As CItemMultipleChoice = objDataItem

            ' Marks
            Dim objLabel As New CLabel(objMultipleChoiceItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
            Labels.Add(objLabel, "marks")
            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible

            ' Only show marks zone if marks is greater than 0
            If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
                ' The marks label and line appear only when the zone is visible and the marks text
                ' is non-empty. Otherwise both stay hidden, but they are still drawn through their
                ' own Draw calls.
                Labels.Item("marks").Visible = True
                Me.MarksLine.Visible = True
            Else
                Labels.Item("marks").Visible = False
                Me.MarksLine.Visible = False
            End If

            ' Number
            Dim strText As String = objMultipleChoiceItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(strText, objFont, objColor)
            Labels.Add(objLabel, "number")

            ' Question
            ' Use full column width if there is no marks zone, otherwise make room for it
            If Me.MarksZone.Visible Then
                ' Example: a column of 600, a zone of 50 and a MaxNumWidth of 30 leave 517. The 3
                ' is the gap SetLocation puts after the number.
                Me.TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3
            Else
                Me.TextWidth = intColumnWidth - Me.MaxNumWidth - 3
            End If
            objLabel = New CLabel(objMultipleChoiceItem.Text, objFont, objColor, Me.TextWidth)
            Labels.Add(objLabel, "question")

            ' Add height of the question label
            Dim intHeight As Integer = 0
            ' The number and question share the first row, so the taller label sets its height.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                intHeight += Labels.Item("number").Height
            Else
                intHeight += Labels.Item("question").Height
            End If

            intHeight += intElementSpacing

            ' Question Image
            If objMultipleChoiceItem.QuestionImage IsNot Nothing Then
                Dim objPicture As New CPicture(objMultipleChoiceItem.QuestionImage)

                ' Reduce width of image if it is wider than text area
                If objPicture.Image.Width > Me.TextWidth Then
                    ' The picture is scaled before its height is counted, so the sum matches the
                    ' drawn image.
                    objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                End If
                Pictures.Add(objPicture, "question")


                intHeight += Me.Pictures.Item("question").Image.Height + intElementSpacing
            End If

            Dim intChoice As Integer = 0
            Dim intElementCount As Integer = 0

            ' If layout is two column then make textwidth less than usual
            Dim intMaxChoiceTextWidth As Integer = Me.TextWidth
            ' Only layout 1 narrows the choice text. Integer times Double is converted back to
            ' Integer, so a TextWidth of 400 gives 184, which fits inside the 200-unit half column
            ' used by SetLocation.
            If intLayout = 1 Then intMaxChoiceTextWidth = Me.TextWidth * 0.46

            Dim objElement As CDocElement

            ' Add layout
            For intChoice = 0 To 5
                ' There are six fixed slots, and blank choices are skipped without using up a
                ' letter. If slots 0, 1 and 3 are filled, they are numbered from counts 1, 2 and
                ' 3, together with objMCLettering.
                If objMultipleChoiceItem.Choices(intChoice).Text.Trim <> String.Empty Then
                    intElementCount += 1

                    ' Set text to display for number
                    strText = MUtilities.GetMCElementNumbering(intElementCount, strElementNumberingStyle, objMCLettering) & "."

                    ' The Selected flag and blnShowAnswerCircles are passed through, so the
                    ' element itself decides how the selected state appears.
                    objElement = New CChoiceElement(strText, objMultipleChoiceItem.Choices(intChoice).Text, intMaxChoiceTextWidth, objFont, objColor, _
                                                          objKeyColor, blnShowAnswerCircles, objMultipleChoiceItem.Choices(intChoice).Selected)

                    Elements.Add(objElement)
                End If
            Next

            ' Enter elements into text with correct layout
            If intLayout = 0 Then
                ' One column
                For Each objElement In Me.Elements
                    ' In one column, every choice adds its height plus one spacing.
                    intHeight += objElement.Height + intElementSpacing
                Next

            Else
                ' Two Column

                ' Set element heights for columns 1 and 2
                If Me.Elements.Count > 1 Then
                    ' Each row pairs an even-index element (left column) with the next odd one
                    ' (right column). Both get the taller height so that the next row starts level
                    ' in both columns; for example, heights 20 and 30 both become 30.
                    If Me.Elements.Item(0).Height > Me.Elements.Item(1).Height Then
                        Me.Elements.Item(1).Height = Me.Elements.Item(0).Height
                    Else
                        Me.Elements.Item(0).Height = Me.Elements.Item(1).Height
                    End If
                End If

                ' Set element heights for columns 3 and 4
                If Me.Elements.Count > 3 Then
                    ' A row with no partner, such as the third of three choices, keeps its own
                    ' height, because Count must exceed the right-hand index.
                    If Me.Elements.Item(2).Height > Me.Elements.Item(3).Height Then
                        Me.Elements.Item(3).Height = Me.Elements.Item(2).Height
                    Else
                        Me.Elements.Item(2).Height = Me.Elements.Item(3).Height
                    End If
                End If

                ' Set element heights for columns 5 and 6
                If Me.Elements.Count > 5 Then
                    If Me.Elements.Item(4).Height > Me.Elements.Item(5).Height Then
                        Me.Elements.Item(5).Height = Me.Elements.Item(4).Height
                    Else
                        Me.Elements.Item(4).Height = Me.Elements.Item(5).Height
                    End If
                End If

                ' Calculate height by getting element heights for all even elements
                For intChoice = 0 To Me.Elements.Count - 1 Step 2
                    ' Only even-index elements are summed, one per row. With heights 30, 30 and
                    ' 25, the choices add 30 + 25 plus two spacings.
                    intHeight += Me.Elements.Item(intChoice).Height + intElementSpacing
                Next
            End If

            ' This is the only place Height is assigned. SetLocation's stacking agrees with it
            ' only when it receives the same spacing.
            Me.Height = intHeight

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The number label ends at intLeftMargin, and the picture, question and choices start 3 units
    ''' to its right.
    ''' </summary>
    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        Try
            Dim intChoice As Integer
            Dim intLeftMargin As Integer
            Dim intNewTop As Integer = intTop

            ' No Left adjustment for MC questions

            ' Question
            intLeftMargin = 0

            ' Answers
            If Me.MarksZone.Visible Then

                ' Marks
                If Me.MarksZone.Alignment = 0 Then
                    ' Left align
                    Me.MarksZone.Left = intLeft
                    ' Left alignment: the zone starts at intLeft and the line covers only the
                    ' marks label's width. For example, intLeft 100, zone 50 and MaxNumWidth 30
                    ' give a margin of 180.
                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels.Item("marks").Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + 2
                    ' Adjust left margin to make room for answers zone labels
                    intLeftMargin = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                Else
                    ' Right align
                    Me.MarksZone.Left = intLeft + Me.ColumnWidth - Me.MarksZone.Width
                    ' Right alignment: the zone ends at intLeft + ColumnWidth, with line and label
                    ' flush against it. For example, 100 + 600 - 50 puts the zone at 650.
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width + 2
                    intLeftMargin = intLeft + Me.MaxNumWidth
                End If

            Else
                ' With no marks zone, only the number width is reserved.
                intLeftMargin = intLeft + Me.MaxNumWidth
            End If

            ' Question
            Me.MarksLine.Y1 = intNewTop + Me.Labels.Item("number").Height - 4
            Me.MarksLine.Y2 = intNewTop + Me.Labels.Item("number").Height - 4
            ' Both the line and the marks label hang off the bottom of the number label, with the
            ' label one unit below the line.
            Me.Labels.Item("marks").Top = intNewTop + Me.Labels.Item("number").Height - 3
            ' Example: a margin of 180 and a number width of 20 place the number at 160.
            Me.Labels.Item("number").Left = intLeftMargin - Me.Labels.Item("number").Width
            Me.Labels.Item("number").Top = intNewTop

            intLeftMargin += 3


            ' The picture takes the item's top, and the question text follows below it.
            If Me.Pictures.Count > 0 Then
                If Me.Pictures.Item("question").Image IsNot Nothing Then
                    Me.Pictures.Item("question").Left = intLeftMargin
                    Me.Pictures.Item("question").Top = intNewTop
                    intNewTop += Me.Pictures.Item("question").Image.Height + intElementSpacing
                End If
            End If

            Me.Labels.Item("question").Left = intLeftMargin
            Me.Labels.Item("question").Top = intNewTop
            intNewTop += Me.Labels.Item("question").Height + intElementSpacing

            ' Layout 0 places choices one under another, each SetLocation using the shared margin.
            If Me.Layout = 0 Then
                For intChoice = 0 To Me.Elements.Count - 1
                    Me.Elements.Item(intChoice).SetLocation(intLeftMargin, intNewTop)
                    intNewTop += Me.Elements.Item(intChoice).Height + intElementSpacing
                Next
            Else
                ' Two Column
                Dim intLeftColumn As Integer
                Dim intTopColumn As Integer

                ' Column 1
                intLeftColumn = intLeftMargin
                ' Both columns start at the same top. Because the constructor equalized paired
                ' heights, the row tops stay aligned across the columns.
                intTopColumn = intNewTop
                ' Even indexes fill the left column.
                For intChoice = 0 To Me.Elements.Count - 1 Step 2
                    Me.Elements.Item(intChoice).SetLocation(intLeftColumn, intTopColumn)
                    intTopColumn += Me.Elements.Item(intChoice).Height + intElementSpacing
                Next

                ' Column 2
                ' Calculate left position for column 2
                intLeftColumn = intLeftMargin + (Me.TextWidth \ 2)
                ' Column 2 starts half of TextWidth to the right, for example 200 for a 400 text
                ' width. This leaves room for choice text that the constructor narrowed to 46
                ' percent of TextWidth.
                intTopColumn = intNewTop
                ' Odd indexes fill the right column.
                For intChoice = 1 To Me.Elements.Count - 1 Step 2
                    Me.Elements.Item(intChoice).SetLocation(intLeftColumn, intTopColumn)
                    intTopColumn += Me.Elements.Item(intChoice).Height + intElementSpacing
                Next
            End If

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try


    End Sub

    Public Overloads Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, _
                                        ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        Try

            Dim objElement As CDocElement
            Dim objLabel As CLabel
            Dim objPicture As CPicture

            ' The painting order is line, labels, pictures, then choices, so later parts cover
            ' earlier ones where they overlap.
            Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

            For Each objLabel In Me.Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            For Each objElement In Me.Elements
                ' Only the choice elements receive blnKey, so they alone vary between the key and
                ' the plain preview.
                objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)
            Next

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

End Class
End Namespace
