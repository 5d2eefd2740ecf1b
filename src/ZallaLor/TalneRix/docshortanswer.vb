' Lays out and paints one short-answer question: a marks label and underline, a right-aligned
' number, wrapped question text, an optional picture, and an answer area. In the answer area, the
' constructor reserves the taller of two things: the key answer text, or the requested number of
' blank writing lines. SetLocation walks down from top to place every part, including each writing
' line's endpoints. Draw shows either the blank lines or the answer text, depending on key. Font
' is stored because SetLocation must re-measure line height exactly as the constructor did.
Namespace ZallaLor.TalneRix
    Public Class DocShortAnswer
        Inherits DocumentItem

#Region "Properties"

        Public NumberLabel As CLabel
        Public QuestionLabel As CLabel
        Public AnswerLabel As CLabel
        ''' <summary>
        ''' There is one writing line per requested answer line. SetLocation positions them, and
        ''' they are drawn only when key is False.
        ''' </summary>
        Public Lines As New LineCollection
        Private Labels As New LabelCollection
        Private Pictures As New CPictureCollection
        ''' <summary>
        ''' The constructor and SetLocation both measure the single-line height with this font, so
        ''' line positions match the reserved height.
        ''' </summary>
        Private Font As Font
        Private MaxNumWidth As Integer
        ''' <summary>
        ''' SetLocation subtracts the marks zone and number column from this value to get the length
        ''' of the writing lines.
        ''' </summary>
        Private MaxWidth As Integer  '   Max width of answer space
        Private MarksLine As New Line
        Private TextWidth As Integer
        Private MarksZone As MarksZone
        Private ColumnWidth As Integer
        Private QuestionPadding As Integer

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
            ByVal objColor As Color, ByVal objKeyColor As Color, _
            ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer, ByVal objMarksZone As MarksZone, _
            ByVal questionPadding As Integer)

            Dim objItem As ItemShortAnswer = objDataItem
            Dim i As Integer
            Dim t As Integer        '   Height
            Dim lineSpacePerLine As Integer
            Dim stringHeight As Integer

            Type = "Short Answer"

            MaxNumWidth = maxNumberWidth
            MaxWidth = columnWidth
            Font = objFont

            MarksZone = objMarksZone
            Me.ColumnWidth = columnWidth
            Me.QuestionPadding = questionPadding

            '   Marks
            Dim objLabel As New CLabel(objItem.Marks, MarksZone.Font, MarksZone.Color)
            Labels.Add(objLabel, "marks")

            '   Marks line
            MarksLine.Color = MarksZone.Color
            MarksLine.Visible = MarksZone.Visible
            ' The marks label and underline show only when the zone is visible and the marks text
            ' is non-empty.
            If MarksZone.Visible = True And objLabel.Text <> String.Empty Then
                Labels.Item("marks").Visible = True
                MarksLine.Visible = True
            Else
                Labels.Item("marks").Visible = False
                MarksLine.Visible = False
            End If

            '   Number label
            Dim elementNumber As String = objItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(elementNumber, objFont, objColor)
            Labels.Add(objLabel, "number")

            '   Text label
            If MarksZone.Visible = True Then
                ' The 3 matches the gap that SetLocation adds after the number. For example,
                ' column 500, zone 40 and number 30 give 427.
                TextWidth = columnWidth - MarksZone.Width - MaxNumWidth - 3
            Else
                TextWidth = columnWidth - MaxNumWidth - 3
            End If
            objLabel = New CLabel(objItem.Text, objFont, objColor, TextWidth)
            Labels.Add(objLabel, "question")

            '   Calculate height of label
            t = 0
            ' The number and question share the first row, so the taller of the two sets its
            ' height.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                t += Labels.Item("number").Height
            Else
                t += Labels.Item("question").Height
            End If
            t += questionPadding

            '   Add question image if applicable
            If objItem.QuestionImage IsNot Nothing Then

                ' If building or scaling the picture throws, the exception is swallowed and the
                ' question is measured without it. SetLocation checks for a picture with an Image
                ' before placing one.
                Try

                    ' Addresses: BZ #3783 ArgumentException unhandled thrown by CDocument.DocShortAnswer.
                    Dim objPicture As New Picture(objItem.QuestionImage)
                    If objPicture.Image.Width > TextWidth Then
                        objPicture.Image = Utilities.ImageReduceWidth(objPicture.Image, TextWidth)
                    End If
                    Pictures.Add(objPicture, "question")
                    '   Add to height
                    t += Pictures.Item("question").Image.Height + elementSpacing

                Catch x As ArgumentException

                Catch x As NullReferenceException

                End Try

            End If

            '   Answer line
            Dim objLine As Line
            ' The answer uses the key color and the same wrap width as the question. It is
            ' measured here but drawn only in key view.
            objLabel = New CLabel(objItem.Answer, objFont, objKeyColor, TextWidth)
            Labels.Add(objLabel, "answer")

            '   Create lines based on number of lines
            For i = 0 To objItem.NumberOfLines - 1
                objLine = New Line()
                objLine.Color = objColor
                Lines.Add(objLine)
            Next

            '   Get height of single line of text
            stringHeight = Utilities.GetSingleLineStringHeight("Aj", Font)
            ' For example, 3 lines with string height 16 and spacing 6 reserve 3 * 22 = 66.
            lineSpacePerLine = Lines.Count * (stringHeight + elementSpacing)

            '   Add taller of lineSpacePerLine and label height to height
            If Labels.Item("answer").Height > lineSpacePerLine Then
                t += Labels.Item("answer").Height
            Else
                t += lineSpacePerLine
            End If

            ' Trailing spacing follows the answer area.
            t += elementSpacing

            Height = t

        End Sub

        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, _
            ByVal footerTop As Integer)

            Dim i As Integer
            Dim t As Integer = top
            Dim l As Integer = left
            Dim answerWidth As Integer = 0
            ' This is re-measured with the stored font so the line positions add up to what the
            ' constructor reserved.
            Dim stringHeight As Integer = Utilities.GetSingleLineStringHeight("Aj", Font)

            If MarksZone.Visible = True Then
                '   Marks visible
                If MarksZone.Alignment = MarksZoneAlignment.LeftAlign Then
                    '   Marks on left
                    MarksZone.Left = left
                    MarksLine.X1 = MarksZone.Left
                    MarksLine.X2 = MarksZone.Left + Labels.Item("marks").Width
                    Labels.Item("marks").Left = MarksZone.Left + 2
                    l = left + MarksZone.Width + MaxNumWidth
                Else
                    '   Marks on right
                    MarksZone.Left = left + ColumnWidth - MarksZone.Width
                    MarksLine.X1 = MarksZone.Left + MarksZone.Width - Labels.Item("marks").Width
                    MarksLine.X2 = MarksZone.Left + MarksZone.Width
                    Labels.Item("marks").Left = MarksZone.Left + MarksZone.Width - Labels.Item("marks").Width + 2
                    ' With marks on the right, the number column starts at left itself.
                    l = left + MaxNumWidth
                End If
            Else
                '   Marks not visible
                l = left + MaxNumWidth
            End If

            '   Marks line
            MarksLine.Y1 = t + Labels.Item("number").Height - 4
            MarksLine.Y2 = t + Labels.Item("number").Height - 4

            '   Marks label
            Labels.Item("marks").Top = t + Labels.Item("number").Height - 3

            '   Number
            Labels.Item("number").Left = l - Labels.Item("number").Width
            ' The number is right-aligned to l, and the 3 added next opens the gap before the
            ' content.
            Labels.Item("number").Top = t
            l += 3

            '   Question picture
            If Pictures.Count > 0 AndAlso Pictures.Item("question").Image IsNot Nothing Then
                ' The picture sits above the question and pushes it down by the picture's height
                ' plus the spacing.
                Pictures.Item("question").Left = l
                Pictures.Item("question").Top = t
                t += Pictures.Item("question").Image.Height + elementSpacing
            End If

            '   Question
            Labels.Item("question").Left = l
            Labels.Item("question").Top = t
            t += Labels.Item("question").Height + QuestionPadding

            '   Answer
            Labels.Item("answer").Left = l
            ' The answer text starts where the writing lines start, so in key view it occupies the
            ' space the lines would use.
            Labels.Item("answer").Top = t

            If MarksZone.Visible = True Then
                ' MaxWidth holds the column width, so this equals the constructor's TextWidth. For
                ' example, 500 - (40 + 30 + 3) = 427.
                answerWidth = MaxWidth - (MarksZone.Width + MaxNumWidth + 3)
            Else
                answerWidth = MaxWidth - (MaxNumWidth + 3)
            End If

            '   Set locations of additional answer lines
            For i = 0 To Lines.Count - 1

                ' The first line sits one string height below the answer top, and each later line
                ' adds the spacing as well. With 16 and 6, lines fall at 16, 38 and 60, inside the
                ' 66 reserved.
                If i = 0 Then
                    t += stringHeight
                Else
                    t += elementSpacing + stringHeight
                End If
                Lines.Item(i).X1 = l
                Lines.Item(i).X2 = l + answerWidth
                Lines.Item(i).Y1 = t
                Lines.Item(i).Y2 = t

            Next

        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, _
            ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, _
            ByVal objStringFormat As Drawing.StringFormat)

            MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)

            For Each objLabel As CLabel In Labels
                ' The answer label is skipped here so that it appears only in key view.
                If objLabel.Key <> "answer" Then
                    objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
                End If
            Next

            For Each objAttachedPicture As Picture In Pictures
                objAttachedPicture.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next

            ' The student view draws the blank writing lines; the key view draws the answer text
            ' in their place.
            If key = False Then

                '   Get lines
                For Each objLine As Line In Lines
                    objLine.Draw(objGraphics, zoom, leftOffset, topOffset)
                Next

            Else
                Labels.Item("answer").Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If

        End Sub

    End Class
End Namespace
