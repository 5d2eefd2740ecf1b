Imports ZallaLor.CLabel
Imports ZallaLor.TalneRix.Utilities
Namespace ZallaLor.TalneRix

    ''' <summary>
    ''' A long-answer question. The printed test shows ruled writing lines, and the answer key shows
    ''' the answer text in their place. Both take up the same reserved height.
    ''' </summary>
    Public Class DocLongAnswer
        Inherits DocumentItem

        Public Lines As New LineCollection()
        Private Labels As New LabelCollection()
        Private Pictures As New CPictureCollection()

        Private Font As Font
        Private MaxNumWidth As Integer
        Private MaxWidth As Integer

        Private MarksLine As New Line()
        Private MarksZone As MarksZone
        Private ColumnWidth As Integer
        Private TextWidth As Integer
        Private QuestionPadding As Integer

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer, ByVal pageHeight As Integer, ByVal objMarksZone As MarksZone, ByVal questionPadding As Integer)
            Dim j As Integer
            Type = "Long Answer"
            MaxNumWidth = maxNumberWidth
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = columnWidth
            Me.QuestionPadding = questionPadding
            ' MaxWidth holds the full column width. SetLocation takes the writing-line length from
            ' it.
            MaxWidth = columnWidth
            Font = objFont

            'make text label and marks label
            'make line objects, estimated number, place in lines collection
            'work out how much writing lines we can fit on the remainder of the page (based on txt line spacing)

            'dim variables
            Dim strData As String
            Dim objLabel As CLabel 'as labels created
            Dim objLine As Line 'as lines created
            Dim objItemLongAnswer As ItemLongAnswer = DirectCast(objDataItem, ItemLongAnswer) 'datasource

            'create marks label
            objLabel = New CLabel(objItemLongAnswer.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
            Me.Labels.Add(objLabel, "marks")

            'set visible property of MarksLine and marks label
            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible
            ' The marks label and line are shown only when the zone is visible and the marks text
            ' is not empty.
            If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
                Me.Labels("marks").Visible = True
                Me.MarksLine.Visible = True
            Else
                Me.Labels("marks").Visible = False
                Me.MarksLine.Visible = False
            End If

            'create number label
            strData = objItemLongAnswer.QuestionNumber.ToString & "."
            objLabel = New CLabel(strData, objFont, objColor)
            Me.Labels.Add(objLabel, "number")

            'calculate text lengt based on marks zone
            If Me.MarksZone.Visible Then
                ' Text wraps in the column width minus the marks zone, the number column and a 3
                ' pixel gap. For example, 500 - 60 - 30 - 3 = 407.
                Me.TextWidth = columnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3
            Else
                Me.TextWidth = columnWidth - Me.MaxNumWidth - 3
            End If

            'create text label
            objLabel = New CLabel(objItemLongAnswer.Text, objFont, objColor, Me.TextWidth)
            Me.Labels.Add(objLabel, "question")

            'calculate question height
            Dim questionHeight As Integer = 0
            ' The number and the question text share the first row, so the taller of the two sets
            ' its height.
            If Me.Labels("number").Height > Me.Labels("question").Height Then
                questionHeight = questionHeight + Me.Labels("number").Height
            Else
                questionHeight = questionHeight + Me.Labels("question").Height
            End If
            questionHeight += questionPadding
            'exception handling. invalid file type in the field may throw errors
            If Not objItemLongAnswer.QuestionImage Is Nothing Then
                ' An image that cannot be loaded is skipped without an error. No picture is added
                ' and no height is reserved for it.
                Try
                    Dim objPicture As New Picture(objItemLongAnswer.QuestionImage)
                    'if size is greater than max space, resize to fit
                    If objPicture.Image.Width > Me.TextWidth Then
                        objPicture.Image = Utilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                    End If
                    Me.Pictures.Add(objPicture, "question")
                    questionHeight += Me.Pictures("question").Image.Height + elementSpacing
                Catch exc As ArgumentException
                    'do nothing
                Catch exc As NullReferenceException
                    'do nothing
                End Try
            End If

            'make answer label
            objLabel = New CLabel(objItemLongAnswer.Answer, objFont, objKeyColor, Me.TextWidth)
            ' The answer label is always measured and placed, but Draw shows it only when the key
            ' is printed. It uses the key color and the same wrap width as the question.
            Me.Labels.Add(objLabel, "answer")

            'make line objects for writing
            Dim totalHeight As Integer
            Dim numberOfLines As Integer
            Dim lineHeight As Integer
            j = 0
            numberOfLines = 0
            ' The text "Aj" has a tall letter and a letter that drops below the line, so it gives
            ' the full height of one line of text. SetLocation uses the same measure to space the
            ' writing lines.
            lineHeight = GetSingleLineStringHeight("Aj", Font)
            'assign a max height for the writing area
            'total height of 'page' divided into 4, extracting out question height, multiplied by pageSize
            'then divided by height of a single line
            pageHeight -= Me.Labels("question").Height
            ' PageSize counts quarter pages, and all the division is integer division. With
            ' pageHeight 1000, PageSize 2, lineHeight 18 and spacing 7: 250 * 2 = 500, and 500 \
            ' 25 = 20 lines, so totalHeight is 500. A PageSize of 0 gives no lines.
            numberOfLines = (((pageHeight \ 4) * objItemLongAnswer.PageSize) \ (lineHeight + elementSpacing))
            totalHeight = numberOfLines * (lineHeight + elementSpacing)

            'Create line objects for writing
            'First create the collection of lines
            For j = 0 To numberOfLines - 1
                objLine = New Line(objColor)
                Me.Lines.Add(objLine)
            Next

            'Test to see if the answer text is higher than the drop lines
            'if it is then use it, otherwise use the drop lines height
            If Labels("answer").Height > totalHeight Then
                questionHeight = questionHeight + Labels("answer").Height
            Else
                questionHeight = questionHeight + totalHeight
            End If

            ' Trailing spacing after the writing area, in place of the per-element spacing the
            ' other question types add.
            questionHeight = questionHeight + elementSpacing

            Me.Height = questionHeight
        End Sub

        ''' <summary>
        ''' Lays out the marks zone, number, picture, text, answer label and writing lines.
        ''' footerTop limits how far down the writing lines may go.
        ''' </summary>
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
            'dim variables
            Dim currentTop As Integer = top
            Dim currentLeft As Integer
            Dim lineLength As Integer
            Dim dropLineHeight As Integer

            Dim j As Integer

            'set left
            currentLeft = left
            lineLength = 0
            'Get the single line string height for writing drop lines etc..
            dropLineHeight = GetSingleLineStringHeight("Aj", Font)

            If Me.MarksZone.Visible Then
                If Me.MarksZone.Alignment = 0 Then
                    Me.MarksZone.Left = left
                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width
                    Me.Labels("marks").Left = Me.MarksZone.Left + 2
                    currentLeft = left + Me.MarksZone.Width + Me.MaxNumWidth
                Else
                    Me.MarksZone.Left = left + Me.ColumnWidth - Me.MarksZone.Width
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                    Me.Labels("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width + 2
                    currentLeft = left + Me.MaxNumWidth
                End If
            Else
                currentLeft = left + Me.MaxNumWidth
            End If

            'set marks line location
            Me.MarksLine.Y1 = currentTop + Me.Labels("number").Height - 4
            Me.MarksLine.Y2 = currentTop + Me.Labels("number").Height - 4
            'set marks label top
            Me.Labels("marks").Top = currentTop + Me.Labels("number").Height - 3
            'set question number
            Me.Labels("number").Left = currentLeft - Me.Labels("number").Width
            Me.Labels("number").Top = currentTop

            'spacing for number instead of just element spacing
            currentLeft = currentLeft + 3

            'question image
            If Me.Pictures.Count > 0 Then
                If Not Me.Pictures("question").Image Is Nothing Then
                    Me.Pictures("question").Left = currentLeft
                    Me.Pictures("question").Top = currentTop
                    currentTop = currentTop + Me.Pictures("question").Image.Height + elementSpacing
                End If
            End If

            'text
            Me.Labels("question").Left = currentLeft
            Me.Labels("question").Top = currentTop
            currentTop = currentTop + Me.Labels("question").Height + Me.QuestionPadding

            'answer label
            Labels("answer").Left = currentLeft
            ' The answer label takes the top of the writing area, so in the key it replaces the
            ' lines.
            Labels("answer").Top = currentTop

            'Set line length based on marks zone availability
            If MarksZone.Visible Then
                ' Line length comes to the same value as TextWidth in the constructor, so the
                ' lines are as wide as the wrapped text.
                lineLength = MaxWidth - (Me.MarksZone.Width + MaxNumWidth + 3)
            Else
                lineLength = MaxWidth - (MaxNumWidth + 3)
            End If

            'Set line locations
            For j = 0 To Me.Lines.Count - 1
                'Test if lines will be out of the Boundaries
                If currentTop + dropLineHeight + If(j = 0, 0, elementSpacing) > footerTop - 10 Then
                    Exit For
                End If
                ' The first line is one text-line height below the question. Each later line is
                ' elementSpacing plus that height further down, the same step the constructor used
                ' to count lines.
                If j = 0 Then
                    currentTop = currentTop + dropLineHeight
                Else
                    currentTop = currentTop + elementSpacing + dropLineHeight
                End If


                Me.Lines(j).X1 = currentLeft
                Me.Lines(j).X2 = currentLeft + lineLength
                Me.Lines(j).Y1 = currentTop
                Me.Lines(j).Y2 = currentTop
            Next

        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
            'draw marks line
            Me.MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)

            Dim objLabel As CLabel
            Dim objLine As Line
            Dim objPicture As Picture

            'draw labels except the answer label, which is drawn only with the key
            For Each objLabel In Me.Labels
                ' The answer label is left out here and drawn only when key is True, below.
                If objLabel.Key <> "answer" Then objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Next


            'draw pictures
            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next
            'draw Lines if not key
            If Not key Then
                For Each objLine In Me.Lines
                    objLine.Draw(objGraphics, zoom, leftOffset, topOffset)
                Next
            Else
                Labels("answer").Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If


        End Sub

    End Class
End Namespace
