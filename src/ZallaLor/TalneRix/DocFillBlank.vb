' Lays out and draws one numbered fill-in-the-blank question: a marks label with an underline, the
' question number, an optional picture, the question text, and an answer text that takes the
' question's place on the answer key. The constructor builds labels under the keys "marks",
' "number", "question" and "answer", sizes them to the text width left after the marks zone and
' the number column, and sets Height. SetLocation must run next to place everything, including any
' writing lines in Lines. Draw then paints either the question or the answer, depending on the key
' flag.
Option Explicit

Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Document fill in the blank items for text example document pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DocFillBlank
        Inherits DocumentItem

#Region "Public Objects"

        Public NumberLabel As CLabel
        Public QuestionLabel As CLabel
        Public AnswerLabel As CLabel
        Public Lines As LineCollection = New LineCollection

#End Region

#Region "Private Objects"

        Private Labels As LabelCollection = New LabelCollection
        Private Pictures As CPictureCollection = New CPictureCollection
        Private Font As Drawing.Font
        ''' <summary>
        ''' Width reserved for the number column; each number is right-aligned against the end of
        ''' this column.
        ''' </summary>
        Private MaxNumberWidth As Integer
        Private MaxWidth As Integer
        Private MarksLine As Line = New Line
        ''' <summary>
        ''' Width left for the question, the answer and the picture: the column width minus the
        ''' marks zone (when it is visible), the number column and a 3-pixel gap.
        ''' </summary>
        Private TextWidth As Integer
        Private MarksZone As MarksZone
        Private ColumnWidth As Integer
        Private QuestionPadding As Integer

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Drawing.Font, ByVal objColor As Drawing.Color, ByVal objKeyColor As Drawing.Color, ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer, ByVal objMarksZone As MarksZone, ByVal questionPadding As Integer)
            Me.Type = "Fill-in-the-Blanks"
            Me.MaxNumberWidth = maxNumberWidth
            Me.MaxWidth = columnWidth
            Me.Font = objFont
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = columnWidth
            Me.QuestionPadding = questionPadding
            Dim objItem As ItemFillBlank = CType(objDataItem, ItemFillBlank)
            Dim objLabel As CLabel
            Dim strText As String
            'Marks Label
            objLabel = New CLabel(objItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
            Me.Labels.Add(objLabel, "marks")
            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible
            ' The marks label and its underline show only when the marks zone is enabled and the
            ' item has marks text.
            If Me.MarksZone.Visible = True And objLabel.Text <> String.Empty Then
                Me.Labels.Item("marks").Visible = True
                Me.MarksLine.Visible = True
            Else
                Me.Labels.Item("marks").Visible = False
                Me.MarksLine.Visible = False
            End If

            'Number Label
            strText = objItem.QuestionNumber.ToString + "."
            objLabel = New CLabel(strText, objFont, objColor)
            Me.Labels.Add(objLabel, "number")
            If Me.MarksZone.Visible = True Then
                ' For example, a 300-pixel column with a 40-pixel marks zone and a 20-pixel number
                ' column leaves 237 pixels for the text.
                TextWidth = columnWidth - Me.MarksZone.Width - MaxNumberWidth - 3
            Else
                TextWidth = columnWidth - MaxNumberWidth - 3
            End If
            'Question Label
            objLabel = New CLabel(objItem.Text, objFont, objColor, TextWidth)
            Me.Labels.Add(objLabel, "question")
            Dim elementHeight As Integer = 0
            ' The first row is as tall as the taller of the number and the wrapped question.
            If Labels.Item("number").Height > Me.Labels.Item("question").Height Then
                elementHeight += Me.Labels.Item("number").Height
            Else
                elementHeight += Me.Labels.Item("question").Height
            End If
            elementHeight += questionPadding
            ' An image wider than the text width is scaled down to fit it; if building or scaling
            ' the picture throws an ArgumentException or NullReferenceException, the question is
            ' laid out without it.
            If Not objItem.QuestionImage Is Nothing Then
                Try
                    Dim objPicture As Picture = New Picture(objItem.QuestionImage)
                    If objPicture.Image.Width > TextWidth Then
                        objPicture.Image = Utilities.ImageReduceWidth(objPicture.Image, TextWidth)
                    End If
                    Me.Pictures.Add(objPicture, "question")
                    elementHeight += Me.Pictures.Item("question").Image.Height + elementSpacing
                Catch ex As System.ArgumentException
                Catch ex2 As System.NullReferenceException
                End Try
            End If
            'Answer Label
            objLabel = New CLabel(objItem.Answer, objFont, objKeyColor, TextWidth)
            Me.Labels.Add(objLabel, "answer")
            elementHeight += elementSpacing

            'Element Height
            Me.Height = elementHeight
        End Sub

        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
            Dim iTopInitial As Integer = top
            Dim leftText As Integer = left
            Dim iLineWidth As Integer = 0
            Dim iLineHeight As Integer = Utilities.GetSingleLineStringHeight("Aj", Font)

            'Place marks
            If Me.MarksZone.Visible Then
                'Set the left if necessary depending on the alignment
                If Me.MarksZone.Alignment = 0 Then
                    'Left alignment
                    Me.MarksZone.Left = left
                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Labels.Item("marks").Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + 2
                    ' From here leftText marks the right edge of the number column: after the
                    ' marks zone when the zone is on the left, otherwise straight after the left
                    ' edge.
                    leftText = left + Me.MarksZone.Width + MaxNumberWidth
                Else
                    'Right alignment
                    Me.MarksZone.Left = left + Me.ColumnWidth - Me.MarksZone.Width
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Labels.Item("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                    Me.Labels.Item("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Labels.Item("marks").Width + 2
                    leftText = left + MaxNumberWidth
                End If
            Else
                leftText = left + MaxNumberWidth
            End If
            ' The marks underline sits 4 pixels above the bottom of the number label, and the
            ' marks label starts just below it, so both line up with the first text row for either
            ' alignment.
            Me.MarksLine.Y1 = iTopInitial + Labels.Item("number").Height - 4
            Me.MarksLine.Y2 = iTopInitial + Labels.Item("number").Height - 4
            Me.Labels.Item("marks").Top = iTopInitial + Labels.Item("number").Height - 3

            'Place number
            Me.Labels.Item("number").Left = leftText - Labels.Item("number").Width
            Me.Labels.Item("number").Top = iTopInitial
            leftText = leftText + 3

            'Place picture
            If Not Me.Pictures.Count = 0 Then
                ' A picture sits above the question text and pushes the question down by its
                ' height plus one element spacing, matching what the constructor added to Height.
                If Not Me.Pictures.Item("question").Image Is Nothing Then
                    Me.Pictures.Item("question").Left = leftText
                    Me.Pictures.Item("question").Top = iTopInitial
                    iTopInitial += Me.Pictures.Item("question").Image.Height + elementSpacing
                End If
            End If

            'Place question
            Me.Labels.Item("question").Left = leftText
            Me.Labels.Item("question").Top = iTopInitial

            'Place answer
            Me.Labels.Item("answer").Left = leftText
            Me.Labels.Item("answer").Top = iTopInitial

            'Place the lines
            iTopInitial += Labels.Item("question").Height + QuestionPadding
            If Me.MarksZone.Visible Then
                ' This equals the constructor's TextWidth, so the writing lines run exactly across
                ' the text area.
                iLineWidth = MaxWidth - (Me.MarksZone.Width + MaxNumberWidth + 3)
            Else
                iLineWidth = MaxWidth - (MaxNumberWidth + 3)
            End If
            For iCount As Integer = 0 To Me.Lines.Count - 1
                ' The first line lies one text-line height below the question and its padding;
                ' each later line also adds element spacing.
                If iCount = 0 Then
                    iTopInitial += iLineHeight
                Else
                    iTopInitial += elementSpacing + iLineHeight
                End If
                Me.Lines(iCount).X1 = leftText
                Me.Lines(iCount).X2 = leftText + iLineWidth
                Me.Lines(iCount).Y1 = iTopInitial
                Me.Lines(iCount).Y2 = iTopInitial
            Next
        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As Drawing.StringFormat)
            MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)
            For Each objItem As Picture In Me.Pictures
                objItem.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next
            Me.Labels.Item("marks").Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Me.Labels.Item("number").Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            ' key = True renders the answer key and swaps the question text for the answer; the
            ' marks, the number and the picture appear in both.
            If key = False Then
                Me.Labels.Item("question").Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Else
                Me.Labels.Item("answer").Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If
        End Sub

    End Class
End Namespace
