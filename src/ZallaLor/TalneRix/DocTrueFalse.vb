' Builds and lays out a true/false question: a marks label with its line, a number, the question
' text, an optional picture, and one choice element for each non-blank choice. The constructor
' measures everything against the column width and stores the total in Height. SetLocation later
' places each part from a left and top, and Draw paints the parts, passing the key flag only to
' the choices. Layout 0 stacks the choices, and any other value puts them side by side on one row.
Namespace ZallaLor.TalneRix
Public Class DocTrueFalse
    Inherits DocumentItem

#Region " Private Members "

    Private Elements As New CDocElementsCollection '' DocElements: collection of elements - choice, ordering, matching etc.
    Private Labels As New LabelCollection '' CLabel: number and question text
    Private Pictures As New CPictureCollection '' Picture: picture

#End Region

#Region " Properties "

    Private MarksLine As New Line
    Private Layout As Integer                       '' Layout (1 = columnar, 0 = single)
    Private TextWidth As Integer                        '' Width left for text of the question or answers
    Private MarksZone As MarksZone        '' MarksZone: points for this question
    Private ColumnWidth As Integer                     '' Column width
    Private QuestionPadding As Integer              '' Padding between question and answers

    Public Property MaxNumberWidth() As Integer

#End Region

#Region " Constructor "

    Public Sub New( _
       ByVal objDataItem As DataItem, _
       ByVal columnWidth As Integer, _
       ByVal objFont As Font, _
       ByVal objColor As Color, _
       ByVal objKeyColor As Color, _
       ByVal showAnswerCircles As Boolean, _
       ByVal maxNumberWidth As Integer, _
       ByVal elementSpacing As Integer, _
       ByVal elementNumberingStyle As String, _
       ByVal layout As Integer, _
       ByVal objMarksZone As MarksZone, _
       ByVal bubbleSpacing As Integer, _
       ByVal questionPadding As Integer)

        ' i accumulates the total height, e counts the choices actually created, and columnwidth2
        ' is the width each choice gets.
        Dim i, j, e, columnwidth2 As Integer
        Dim objElement As DocElement
        Dim strNumber As String

        Type = "True False"
        Me.MaxNumberWidth = maxNumberWidth
        Me.MarksZone = objMarksZone
        Me.ColumnWidth = columnWidth
        Me.QuestionPadding = questionPadding
        Me.Layout = layout

#Region " Create Labels "

        ' The data item must be an ItemTrueFalse; DirectCast throws InvalidCastException for
        ' anything else.
        Dim objTrue_FalseItem As ItemTrueFalse = DirectCast(objDataItem, ItemTrueFalse)

        '' Marks
        Dim objLabel As New CLabel(objTrue_FalseItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
        Me.Labels.Add(objLabel, "marks")
        Me.MarksLine.Color = Me.MarksZone.Color
        Me.MarksLine.Visible = Me.MarksZone.Visible

        '' Set visible
        If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
            ' The marks label and its line show only when the marks zone is visible and there is
            ' marks text.
            Me.Labels("marks").Visible = True
            Me.MarksLine.Visible = True
        Else
            Me.Labels("marks").Visible = False
            Me.MarksLine.Visible = False
        End If

        '' Number
        strNumber = objTrue_FalseItem.QuestionNumber.ToString & "."
        objLabel = New CLabel(strNumber, objFont, objColor)
        Me.Labels.Add(objLabel, "number")

        '' Question
        If Me.MarksZone.Visible Then
            ' Room for the question is the column width minus the marks zone, the number column
            ' and the 3-pixel gap that SetLocation adds after the number, so 500 - 40 - 30 - 3 =
            ' 427.
            Me.TextWidth = columnWidth - Me.MarksZone.Width - Me.MaxNumberWidth - 3
        Else
            Me.TextWidth = columnWidth - Me.MaxNumberWidth - 3
        End If

        objLabel = New CLabel(objTrue_FalseItem.Text, objFont, objColor, Me.TextWidth)
        Me.Labels.Add(objLabel, "question")
        ' The height starts with the taller of the number and the question, then adds the question
        ' padding.
        i = 0
        If Me.Labels("number").Height > Me.Labels("question").Height Then
            '' Answer element height
            i = i + Me.Labels("number").Height
        Else
            '' Answer element height
            i = i + Me.Labels("question").Height
        End If
        '' Padding
        i = i + questionPadding

        '' Question image
        If objTrue_FalseItem.QuestionImage IsNot Nothing Then
            Try
                ' An image wider than the text width is scaled down to it; if this throws
                ' ArgumentException or NullReferenceException, the picture is skipped.
                Dim objPicture = New Picture(objTrue_FalseItem.QuestionImage)

                '' Reduce size if too big
                If objPicture.Image.Width > Me.TextWidth Then
                    objPicture.Image = Utilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                End If

                '' Add the image
                Me.Pictures.Add(objPicture, "question")
                '' Document element height
                i = i + Me.Pictures("question").Image.Height + elementSpacing

            Catch ex As System.ArgumentException
                '' Do not add the image
            Catch ex As System.NullReferenceException
                '' Do not add the image
            End Try

        End If

        '' Choices
        columnwidth2 = Me.TextWidth

        ' Side by side, each choice gets 46% of the text width, so 427 gives CInt(196.42) = 196.
        ' SetLocation starts the second choice at 427 \ 2 = 213, leaving a 17-pixel gap.
        If layout <> 0 Then
            '' Shorten the width to 46% of total
            '' So that it will fit into the layout
            columnwidth2 = CInt(Me.TextWidth * 0.46)
        End If

        ' e only advances for non-blank choices, so the numbering stays consecutive: if the first
        ' choice is blank, the second is numbered as the first.
        e = 0

#End Region

#Region " Create Choices "
        For j = 0 To 1
            '' If text is not blank
            If objTrue_FalseItem.Choices(j).Text.Trim <> String.Empty Then
                e += 1
                strNumber = Utilities.GetElementNumberingFromNumber(e.ToString, elementNumberingStyle) & "."
                ' Choices(j).Selected is passed to the bubble as its answer flag.
                objElement = New ChoiceElement(strNumber, objTrue_FalseItem.Choices(j).Text, columnwidth2, objFont, _
                                               objColor, objKeyColor, showAnswerCircles, objTrue_FalseItem.Choices(j).Selected, bubbleSpacing)
                Me.Elements.Add(objElement)
            End If
        Next
#End Region

#Region " Set Height "
        If layout = 0 Then
            '' Items
            For Each objElement In Me.Elements
                '' Document element height
                i = i + objElement.Height + elementSpacing
            Next
        Else
            '' Elements
            '' Adjust the element size to make both sides of the single line even
            '' Make sure there are at least 2 choices
            If Me.Elements.Count > 1 Then
                ' The two side-by-side choices share one row, so both get the taller height before
                ' the row is counted.
                If Me.Elements(0).Height > Me.Elements(1).Height Then
                    Me.Elements(1).Height = Me.Elements(0).Height
                Else
                    Me.Elements(0).Height = Me.Elements(1).Height
                End If
            End If
            '' Items
            For j = 0 To Me.Elements.Count - 1 Step 2
                '' Document element height
                i = i + Me.Elements(j).Height + elementSpacing
            Next
        End If
        ' In the side-by-side layout the height counts one row for each pair of choices; when
        ' stacked it counts one row for each choice.
        Me.Height = i
#End Region

    End Sub

#End Region

    ''' <summary>
    ''' Relies on the Layout, TextWidth and QuestionPadding stored by the constructor, so the
    ''' positions add up to the same Height.
    ''' </summary>
    Public Overrides Sub SetLocation _
       (ByVal left As Integer, _
        ByVal top As Integer, _
        ByVal elementSpacing As Integer, _
        ByVal footerTop As Integer)

        Dim j, left2, top2 As Integer
        top2 = top
        left2 = 0

#Region " Numbers & Marks "

        If Me.MarksZone.Visible Then
            If Me.MarksZone.Alignment = Alignment.LeftAlign Then
                Me.MarksZone.Left = left
                Me.MarksLine.X1 = Me.MarksZone.Left
                Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width
                Me.Labels("marks").Left = Me.MarksZone.Left + 2
                ' With marks on the left, the number column follows the marks zone, and the
                ' right-aligned number ends at left + marks width + MaxNumberWidth.
                left2 = left + Me.MarksZone.Width + MaxNumberWidth
            Else
                ' With marks on the right, the zone is pushed to the far end of the column, and
                ' the marks line and label are right-aligned inside it.
                Me.MarksZone.Left = left + Me.ColumnWidth - MarksZone.Width
                Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width
                Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                Me.Labels("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width + 2
                left2 = left + MaxNumberWidth
            End If
        Else
            left2 = left + Me.MaxNumberWidth
            '' Set number offset for single column if there are no marks
        End If

        ' The marks line sits 4 pixels above the bottom of the number label, and the marks text
        ' starts one pixel below the line.
        Me.MarksLine.Y1 = top2 + Me.Labels("number").Height - 4
        Me.MarksLine.Y2 = Me.MarksLine.Y1
        Me.Labels("marks").Top = top2 + Me.Labels("number").Height - 3

        '' Setup Number
        Me.Labels("number").Left = left2 - Me.Labels("number").Width
        Me.Labels("number").Top = top2
        ' This 3-pixel gap matches the 3 pixels taken off TextWidth in the constructor.
        left2 = left2 + 3

#End Region

#Region " Picture "

        '' Setup Picture
        If Me.Pictures.Count > 0 Then
            If Me.Pictures("question").Image IsNot Nothing Then
                Me.Pictures("question").Left = left2
                Me.Pictures("question").Top = top2
                ' The picture goes above the question text; the constructor added the same heights
                ' in the other order, so the total still matches.
                top2 = top2 + Me.Pictures("question").Image.Height + elementSpacing
            End If
        End If

#End Region

#Region " Question "

        '' Setup Question (text)
        Me.Labels("question").Left = left2
        Me.Labels("question").Top = top2
        top2 = top2 + Me.Labels("question").Height + QuestionPadding

#End Region

        '' Single column choices
        If Layout = 0 Then
            '' Setup elements
            For j = 0 To Me.Elements.Count - 1
                Me.Elements(j).SetLocation(left2, top2)
                top2 = top2 + Me.Elements(j).Height + elementSpacing
            Next
        Else
            '' Setup elements
            For j = 0 To Me.Elements.Count - 1
                Select Case j
                    Case 0
                        Me.Elements(j).SetLocation(left2, top2)
                    Case 1
                        ' The second choice starts halfway across TextWidth, on the same row as
                        ' the first.
                        Me.Elements(j).SetLocation(left2 + (TextWidth \ 2), top2)
                End Select
            Next
        End If
    End Sub

    Public Overrides Sub Draw _
     (ByVal objGraphics As Graphics, _
      ByVal zoom As Single, _
      ByVal key As Boolean, _
      ByVal leftOffset As Integer, _
      ByVal topOffset As Integer, _
      ByVal objStringFormat As StringFormat)

        Dim objElement As DocElement
        Dim objLabel As CLabel
        Dim objPicture As Picture

        ' Drawing order is the marks line, then every label (marks, number and question), then the
        ' pictures, and last the choices, which receive the key flag.
        Me.MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)

        '' Draw labels
        For Each objLabel In Me.Labels
            objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Next

        '' Draw pictures
        For Each objPicture In Me.Pictures
            objPicture.Draw(objGraphics, zoom, leftOffset, topOffset)
        Next

        '' Draw elements
        For Each objElement In Me.Elements
            objElement.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
        Next

    End Sub

End Class
End Namespace
