' Builds the print-preview layout for one matching question. The constructor turns the data item
' into a marks label, a number label, a wrapped question label, an optional scaled question
' picture and one element per non-blank left-column entry, and it sums their heights into Height.
' SetLocation then takes the page position and gives every part its coordinates, stacking picture,
' question text and elements downward. Draw paints the marks line, labels, pictures and elements
' at those coordinates, so SetLocation has to run before it.
Namespace Jalbebex.TalneRix
Public Class CDocMatching
    Inherits CDocumentItem

    ' MODULE: CDocumentItemMatching - Document object for the print preview only (NOT the actual exam)
    ' This only draws a single matching item (question) and its elements in the print preview.
    Private m_strModuleName As String = "CDocMatching"

    ''' <summary>
    ''' Keyed by name. SetLocation looks up "marks", "number" and "question" by these keys, so the
    ''' constructor has to add all three.
    ''' </summary>
    Private Labels As New CLabelCollection
    Private Elements As New CDocElementsCollection
    ''' <summary>
    ''' Holds at most the "question" picture. An empty collection means the item has no question
    ''' image.
    ''' </summary>
    Private Pictures As New CPictureCollection

    ''' <summary>
    ''' The width left for the question text and the elements. It is fixed in the constructor and
    ''' reused to scale the picture and to wrap each element.
    ''' </summary>
    Private TextWidth As Integer = 0
    Private MarksZone As CMarksZone
    Private ColumnWidth As Integer = 0
    ''' <summary>
    ''' The underline for the marks value. Its X and Y are only set in SetLocation.
    ''' </summary>
    Private MarksLine As New CLine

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

            Me.Type = "Matching"
            Me.MaxNumWidth = intMaxNumWidth
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = intColumnWidth

            ' This is an implicit narrowing from CDataItem. If the caller passes another item
            ' type, the cast fails and control goes to the handler before Height is assigned.
            Dim objMatchItem As CItemMatching = objDataItem

            ' Marks
            Dim objLabel As New CLabel(objMatchItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
            Labels.Add(objLabel, "marks")
            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible

            ' Only show marks zone if marks is greater than 0
            If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
                ' Both the zone setting and a non-empty label text are required. An item whose
                ' marks give an empty string shows neither the label nor the line, even when the
                ' zone is enabled.
                Labels.Item("marks").Visible = True
                Me.MarksLine.Visible = True
            Else
                Labels.Item("marks").Visible = False
                Me.MarksLine.Visible = False
            End If

            ' Number
            Dim strText As String = objMatchItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(strText, objFont, objColor)
            Labels.Add(objLabel, "number")

            ' Question
            ' Use full column width if there is no marks zone, otherwise make room for it
            If Me.MarksZone.Visible Then
                ' Example: a column of 600, a zone width of 50 and a MaxNumWidth of 30 give 600 -
                ' 50 - 30 - 3 = 517. The 3 matches the gap that SetLocation adds after the number
                ' label.
                Me.TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3
            Else
                Me.TextWidth = intColumnWidth - Me.MaxNumWidth - 3
            End If
            objLabel = New CLabel(objMatchItem.Text, objFont, objColor, Me.TextWidth)
            Labels.Add(objLabel, "question")

            ' Add height of the question label
            Dim intHeight As Integer = 0
            ' The number and question labels share the first row, so only the taller of the two
            ' counts toward the height.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                intHeight += Labels.Item("number").Height
            Else
                intHeight += Labels.Item("question").Height
            End If

            intHeight += intElementSpacing

            If objMatchItem.QuestionImage IsNot Nothing Then
                Dim objPicture As New CPicture(objMatchItem.QuestionImage)

                ' Reduce width of image if it is wider than text area
                If objPicture.Image.Width > Me.TextWidth Then
                    ' Scaling here keeps the height added below in step with the picture that is
                    ' actually drawn.
                    objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                End If
                Pictures.Add(objPicture, "question")
                intHeight += Me.Pictures.Item("question").Image.Height + intElementSpacing
            End If

            Dim intItem As Integer = 0
            Dim intItemWidth As Integer = 0
            Dim intMaxItemWidth As Integer = 0
            ' The item has fixed slots 0 to 14, and this pass only measures, so every element
            ' later receives the same widest value. The result is then capped at a quarter of the
            ' column; for example, a 600-wide column allows at most CInt(150).
            For intItem = 0 To 14
                If objMatchItem.LeftColumn(intItem).Trim <> String.Empty Then
                    intItemWidth = MUtilities.GetStringWidth(objMatchItem.LeftColumn(intItem).Trim, objFont)
                    If intItemWidth > intMaxItemWidth Then intMaxItemWidth = intItemWidth
                End If
            Next

            ' Make sure maxitemwidth is not too long
            If intMaxItemWidth > CInt(intColumnWidth * 0.25) Then intMaxItemWidth = CInt(intColumnWidth * 0.25)

            Dim intItemCount As Integer = 0
            ' Blank slots are skipped without using up a number. If slots 0 and 2 are filled, they
            ' are numbered from counts 1 and 2.
            For intItem = 0 To 14
                If objMatchItem.LeftColumn(intItem).Trim <> String.Empty Then
                    intItemCount += 1

                    ' Set text to display for number
                    strText = MUtilities.GetElementNumbering(intItemCount.ToString, strElementNumberingStyle) & "."

                    Dim objElement As CDocElement

                    objElement = New CMatchElement(strText, objMatchItem.Match(intItem), objMatchItem.LeftColumn(intItem), objMatchItem.ItemIndex(intItem), _
                                             objMatchItem.RightColumn(intItem), TextWidth, objFont, objColor, objKeyColor, _
                                             intMaxItemWidth)
                    Elements.Add(objElement)
                    ' Each element adds its own height plus one spacing, the same step SetLocation
                    ' uses when stacking them.
                    intHeight += objElement.Height + intElementSpacing
                End If
            Next

            ' Height is only assigned here. The stacking in SetLocation agrees with it only when
            ' it receives the same spacing value.
            Me.Height = intHeight

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The number label is right-aligned so that it ends at intLeftMargin. The picture, question
    ''' text and elements all start 3 units further right.
    ''' </summary>
    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        Try
            Dim i As Integer
            Dim intLeftMargin As Integer
            Dim intNewTop As Integer = intTop

            ' No Left adjustment for Matching questions
            intLeftMargin = 0

            ' Answers
            If Me.MarksZone.Visible Then

                ' Marks
                If Me.MarksZone.Alignment = 0 Then
                    ' Left align
                    Me.MarksZone.Left = intLeft
                    ' Left alignment: the zone sits at the column's left edge, and the line spans
                    ' only the marks label's width. For example, intLeft 100, zone width 50 and
                    ' MaxNumWidth 30 give a margin of 180.
                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels.Item("marks").Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + 2
                    ' Adjust left margin to make room for answers zone labels
                    intLeftMargin = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                Else
                    ' Right align
                    Me.MarksZone.Left = intLeft + Me.ColumnWidth - Me.MarksZone.Width
                    ' Right alignment: the zone ends at intLeft + ColumnWidth, and the line and
                    ' label are pushed against that edge. For example, intLeft 100, column 600 and
                    ' zone 50 put the zone at 650 and end the line at 700.
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels.Item("marks").Width + 2
                    intLeftMargin = intLeft + Me.MaxNumWidth
                End If

            Else
                ' Without a marks zone, only MaxNumWidth is reserved from the left edge for the
                ' number.
                intLeftMargin = intLeft + Me.MaxNumWidth
            End If

            ' Question
            Me.MarksLine.Y1 = intNewTop + Me.Labels.Item("number").Height - 4
            Me.MarksLine.Y2 = intNewTop + Me.Labels.Item("number").Height - 4
            ' The line's Y and the marks label's top both come from the bottom of the number
            ' label. The label starts one unit below the line, so the marks share the question's
            ' first row.
            Me.Labels.Item("marks").Top = intNewTop + Me.Labels.Item("number").Height - 3
            ' Example: a margin of 180 and a number width of 20 put the number at 160, flush
            ' against the margin.
            Me.Labels.Item("number").Left = intLeftMargin - Me.Labels.Item("number").Width
            Me.Labels.Item("number").Top = intNewTop

            ' This is the same 3-unit gap that the constructor subtracted from TextWidth.
            intLeftMargin += 3


            ' The picture goes at the item's top, above the question text, and the text is pushed
            ' down by the image height plus spacing.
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

            ' Elements are stacked in the order they were added, and all of them use the shared
            ' margin.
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

            ' The painting order is line, labels, pictures, then elements, so later parts draw
            ' over earlier ones where they overlap.
            Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

            For Each objLabel In Me.Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            For Each objElement In Me.Elements
                ' blnKey is passed only to the elements, so any answer-key rendering is decided by
                ' them and not by the labels or pictures.
                objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)
            Next

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

End Class

End Namespace
