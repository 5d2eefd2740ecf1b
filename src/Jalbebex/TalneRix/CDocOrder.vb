' Builds the print-preview layout for one ordering question. The constructor creates the marks,
' number and question labels, an optional scaled question picture and one element per non-blank
' list entry, summing their heights into Height. SetLocation places those parts top-down from the
' page position, and Draw paints them using the coordinates SetLocation assigned.
Namespace Jalbebex.TalneRix
Public Class CDocOrder
    Inherits CDocumentItem

    ' MODULE: CDocumentItemOrder - Document object for the print preview only (NOT the actual exam)
    ' This only draws a single order item (question) and its elements in the print preview.
    Private m_strModuleName As String = "CDocOrder"

    ''' <summary>
    ''' SetLocation looks labels up by the keys "marks", "number" and "question", so the constructor
    ''' must add each one.
    ''' </summary>
    Private Labels As New CLabelCollection
    Private Elements As New CDocElementsCollection
    Private Pictures As New CPictureCollection
    Private MarksLine As New CLine

    ''' <summary>
    ''' Set once in the constructor from the column, marks zone and number width. It is used to wrap
    ''' the question and every element.
    ''' </summary>
    Private TextWidth As Integer = 0
    Private MarksZone As CMarksZone
    Private ColumnWidth As Integer = 0

    Public Property MaxNumWidth As Integer
    Public Property MaxWidth As Integer

    Public Sub New(ByVal objDataItem As CDataItem, _
               ByVal intColumnWidth As Integer, _
               ByVal objFont As Font, _
               ByVal objColor As Color, _
               ByVal objLineColor As Color, _
               ByVal objKeyColor As Color, _
               ByVal intMaxNumWidth As Integer, _
               ByVal intElementSpacing As Integer, _
               ByVal strElementNumberingStyle As String, _
               ByVal objMarksZone As CMarksZone)

        Try

            Me.Type = "Order"
            Me.MaxNumWidth = intMaxNumWidth
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = intColumnWidth

            ' This is an implicit narrowing from CDataItem. A different item type fails here, and
            ' the handler runs before Height is set.
            Dim objOrderItem As CItemOrder = objDataItem

            ' Marks
            Dim objLabel As New CLabel(objOrderItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
            Labels.Add(objLabel, "marks")
            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible

            ' Only show marks zone if marks is greater than 0
            If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
                ' The zone setting and a non-empty marks text must both hold; otherwise the label
                ' and line are hidden.
                Labels.Item("marks").Visible = True
                Me.MarksLine.Visible = True
            Else
                Labels.Item("marks").Visible = False
                Me.MarksLine.Visible = False
            End If

            ' Number
            Dim strText As String = objOrderItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(strText, objFont, objColor)
            Labels.Add(objLabel, "number")

            ' Question
            ' Use full column width if there is no marks zone, otherwise make room for it
            If Me.MarksZone.Visible Then
                ' Example: a column of 600, a zone of 50 and a MaxNumWidth of 30 leave 517. The 3
                ' is the gap that SetLocation adds after the number.
                Me.TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3
            Else
                Me.TextWidth = intColumnWidth - Me.MaxNumWidth - 3
            End If
            objLabel = New CLabel(objOrderItem.Text, objFont, objColor, Me.TextWidth)
            Labels.Add(objLabel, "question")

            ' Add height of the question label
            Dim intHeight As Integer = 0
            ' The number and question share the first row, so the taller one counts.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                intHeight += Labels.Item("number").Height
            Else
                intHeight += Labels.Item("question").Height
            End If

            intHeight += intElementSpacing

            If objOrderItem.QuestionImage IsNot Nothing Then
                Dim objPicture As New CPicture(objOrderItem.QuestionImage)

                ' Reduce width of image if it is wider than text area
                If objPicture.Image.Width > Me.TextWidth Then
                    ' Scaling comes before the height is added, so the sum matches the drawn
                    ' image.
                    objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                End If
                Pictures.Add(objPicture, "question")
                intHeight += Me.Pictures.Item("question").Image.Height + intElementSpacing
            End If

            ' Make the order elements maxitemwidth based on order answers, not the List Items.
            Dim intItem As Integer = 0
            Dim intItemWidth As Integer = 0
            Dim intMaxItemWidth As Integer = 0
            ' The loop tests the list entry but measures the order entry in the same slot. A slot
            ' counts only when its list entry is non-blank, and its width comes from the trimmed
            ' order text. No cap is applied to the result.
            For intItem = 0 To 14
                If objOrderItem.ListItems(intItem).Trim <> String.Empty Then
                    intItemWidth = MUtilities.GetStringWidth(objOrderItem.OrderItems(intItem).Trim, objFont)
                    If intItemWidth > intMaxItemWidth Then intMaxItemWidth = intItemWidth
                End If
            Next


            Dim intItemCount As Integer = 0
            ' Blank list entries are skipped without using a number, so the numbering stays
            ' consecutive across the 15 fixed slots.
            For intItem = 0 To 14
                If objOrderItem.ListItems(intItem).Trim <> String.Empty Then
                    intItemCount += 1

                    ' Set text to display for number
                    strText = MUtilities.GetElementNumbering(intItemCount.ToString, strElementNumberingStyle) & "."

                    Dim objElement As CDocElement

                    ' Each element receives both MaxNumWidth and the widest order text, so all
                    ' elements are laid out against the same two widths.
                    objElement = New COrderElement(strText, objOrderItem.OrderItems(intItem), objOrderItem.ListItems(intItem), TextWidth, objFont, objColor, objKeyColor, intMaxNumWidth, intMaxItemWidth)
                    Elements.Add(objElement)
                    intHeight += objElement.Height + intElementSpacing
                End If
            Next

            ' Height is set only here. It matches SetLocation's stacking when the same spacing is
            ' passed there.
            Me.Height = intHeight

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The number label is right-aligned so that it ends at intLeftMargin. The remaining parts
    ''' start 3 units to the right.
    ''' </summary>
    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        Try
            Dim i As Integer
            Dim intLeftMargin As Integer
            Dim intNewTop As Integer = intTop

            ' No Left adjustment for Order questions
            intLeftMargin = 0

            ' Answers
            If Me.MarksZone.Visible Then

                ' Marks
                If Me.MarksZone.Alignment = 0 Then
                    ' Left align
                    Me.MarksZone.Left = intLeft
                    ' Left alignment: the zone starts at intLeft and the line spans the marks
                    ' label. For example, intLeft 100, zone 50 and MaxNumWidth 30 make the margin
                    ' 180.
                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels.Item("marks").Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + 2
                    ' Adjust left margin to make room for answers zone labels
                    intLeftMargin = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                Else
                    ' Right align
                    Me.MarksZone.Left = intLeft + Me.ColumnWidth - Me.MarksZone.Width
                    ' Right alignment: the zone ends at intLeft + ColumnWidth, and the line and
                    ' label are flush with that edge.
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width + 2
                    intLeftMargin = intLeft + Me.MaxNumWidth
                End If

            Else
                ' Without a marks zone, only MaxNumWidth is reserved for the number.
                intLeftMargin = intLeft + Me.MaxNumWidth
            End If

            ' Question
            Me.MarksLine.Y1 = intNewTop + Me.Labels.Item("number").Height - 4
            Me.MarksLine.Y2 = intNewTop + Me.Labels.Item("number").Height - 4
            ' The marks label sits one unit below the line, and both are measured from the bottom
            ' of the number label.
            Me.Labels.Item("marks").Top = intNewTop + Me.Labels.Item("number").Height - 3
            Me.Labels.Item("number").Left = intLeftMargin - Me.Labels.Item("number").Width
            Me.Labels.Item("number").Top = intNewTop

            intLeftMargin += 3

            ' The picture takes the item's top and pushes the question text down by its height
            ' plus spacing.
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

            ' Elements are stacked in insertion order, the same order the constructor used to sum
            ' their heights.
            For i = 0 To Me.Elements.Count - 1
                Me.Elements.Item(i).SetLocation(intLeftMargin, intNewTop)
                intNewTop += Me.Elements.Item(i).Height + intElementSpacing
            Next

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try


    End Sub

    Public Overloads Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        Try

            Dim objElement As CDocElement
            Dim objLabel As CLabel
            Dim objPicture As CPicture

            ' Line, labels, pictures and elements are painted in that order, so later parts cover
            ' earlier ones.
            Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

            For Each objLabel In Me.Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            For Each objElement In Me.Elements
                ' Only the elements get blnKey, so the key view differs from the plain preview
                ' only through them.
                objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)
            Next

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

End Class

End Namespace
