' Lays out and paints one multiple-choice question: a marks label with an underline, a
' right-aligned question number, the wrapped question text, an optional picture scaled to the text
' width, and up to six choice elements. The constructor measures every part and stores the total
' in Height, so the item's size is known before it has a position. SetLocation then assigns
' coordinates downward from a given top. Its vertical steps mirror the constructor's sums, so the
' item fills the height it reported. Draw paints everything shifted by the offsets, which means
' SetLocation must run first. Layout 0 stacks the choices; any other value pairs them into rows,
' with even-indexed choices on the left and odd-indexed choices on the right.
Namespace ZallaLor.TalneRix
    Public Class DocMultipleChoice
        Inherits DocumentItem

#Region "Properties"

        ''' <summary>
        ''' Choices are kept in display order. In paired layout, index 0 and 1 form the first row, 2
        ''' and 3 the second, and 4 and 5 the third.
        ''' </summary>
        Private Elements As New CDocElementsCollection
        ''' <summary>
        ''' Labels are added under the keys "marks", "number" and "question", and SetLocation looks
        ''' them up by those keys.
        ''' </summary>
        Private Labels As New LabelCollection
        Private Pictures As New CPictureCollection
        Private MarksLine As New Line
        ''' <summary>
        ''' This is the width reserved for the question number. The number label is right-aligned
        ''' against its end, so numbers of different lengths line up.
        ''' </summary>
        Private MaxNumberWidth As Integer
        Private Layout As Integer
        Private TextWidth As Integer
        ''' <summary>
        ''' SetLocation writes this zone's Left, so the zone always holds the position from the most
        ''' recent layout.
        ''' </summary>
        Private MarksZone As MarksZone
        Private ColumnWidth As Integer
        Private SubColumnWidth As Integer
        Private BubbleSpacing As Integer
        Private QuestionPadding As Integer

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
            ByVal objColor As Color, ByVal objKeyColor As Color, ByVal showAnswerCircles As Boolean, _
            ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer, ByVal elementNumberingStyle As String, _
            ByVal layout As Integer, ByVal objMarksZone As MarksZone, ByVal objMCLettering As MCAlternateLettering, _
            ByVal bubbleSpacing As Integer, ByVal questionPadding As Integer)

            Dim i As Integer
            Dim elementWidth As Integer
            Dim elementCount As Integer
            Dim elementNumber As String
            Dim objElement As DocElement

            Type = "Multiple Choice"
            Me.MaxNumberWidth = maxNumberWidth
            Me.Layout = layout
            MarksZone = objMarksZone
            Me.ColumnWidth = columnWidth
            Me.BubbleSpacing = bubbleSpacing
            Me.QuestionPadding = questionPadding

            Dim objItem As ItemMultipleChoice = objDataItem

            '   Marks
            Dim objLabel As New CLabel(objItem.Marks, MarksZone.Font, MarksZone.Color)
            Labels.Add(objLabel, "marks")

            '   Marks line
            MarksLine.Color = MarksZone.Color
            MarksLine.Visible = MarksZone.Visible
            ' The marks label and underline show only when the zone is visible and the marks text
            ' is non-empty. The zone's width is still subtracted from the text width whenever the
            ' zone is visible.
            If MarksZone.Visible = True And objLabel.Text <> String.Empty Then
                Labels.Item("marks").Visible = True
                MarksLine.Visible = True
            Else
                Labels.Item("marks").Visible = False
                MarksLine.Visible = False
            End If

            '   Number label
            elementNumber = objItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(elementNumber, objFont, objColor)
            Labels.Add(objLabel, "number")

            '   Text label
            If MarksZone.Visible = True Then
                ' This is the width left for wrapped text after the marks zone, the number column
                ' and the bubble gap. For example, column 500, zone 40, number 30 and spacing 10
                ' give 420.
                TextWidth = columnWidth - MarksZone.Width - Me.MaxNumberWidth - bubbleSpacing
            Else
                TextWidth = columnWidth - Me.MaxNumberWidth - bubbleSpacing
            End If
            objLabel = New CLabel(objItem.Text, objFont, objColor, TextWidth)
            Labels.Add(objLabel, "question")

            '   Calculate height of label
            Dim t As Integer = 0

            ' The number and the question sit side by side, so the first row is as tall as the
            ' taller of the two.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                t += Labels.Item("number").Height
            Else
                t += Labels.Item("question").Height
            End If
            t += questionPadding

            '   Add question image if applicable
            If objItem.QuestionImage IsNot Nothing Then

                ' If building or scaling the picture throws, the exception is swallowed and no
                ' picture height is added. SetLocation places a picture only when one was added
                ' and its Image is not Nothing.
                Try

                    ' Addresses BZ #3784 ArgumentException unhandled thrown by CDocument.DocMultipleChoice
                    Dim objPicture As New Picture(objItem.QuestionImage)
                    ' Images wider than the text are shrunk to fit it. The reduced image's height
                    ' is the one added to the total.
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

            elementWidth = TextWidth
            ' In layout 1 each choice gets 46% of the text width so that two fit in a row. For
            ' example, CInt(420 * 0.46) = 193, which stays clear of the right column that
            ' SetLocation starts 220 in.
            If layout = 1 Then elementWidth = CInt(TextWidth * 0.46)

            '   Set max value of 6 choices
            elementCount = 0
            ' Only the first six choices are read, and blank or whitespace-only choices are
            ' skipped. Numbering follows elementCount, so a blank choice leaves no gap in the
            ' sequence.
            For i = 0 To 5
                If objItem.Choices(i).Text.Trim <> String.Empty Then
                    elementCount += 1

                    '   Set element number
                    elementNumber = Utilities.GetMCElementNumbering(elementCount, _
                        elementNumberingStyle, objMCLettering) & "."

                    '   Add element
                    objElement = New ChoiceElement(elementNumber, objItem.Choices(i).Text, _
                        elementWidth, objFont, objColor, objKeyColor, showAnswerCircles, _
                        objItem.Choices(i).Selected, bubbleSpacing)
                    Elements.Add(objElement)
                End If
            Next

            If layout = 0 Then

                '   Add all element heights first
                For Each objElement In Elements
                    ' In stacked layout, every choice adds its own height plus the spacing.
                    t += objElement.Height + elementSpacing
                Next

            Else

                '   Check each element pair, set highest height
                If Elements.Count > 1 Then
                    '   Check 1st and 2nd elements
                    If Elements.Item(0).Height > Elements.Item(1).Height Then
                        ' Choices 0 and 1 share a row, so both are set to the taller height; for
                        ' example, 20 and 34 both become 34. Writing the value back into Height
                        ' keeps the two columns in step in SetLocation.
                        Elements.Item(1).Height = Elements.Item(0).Height
                    Else
                        Elements.Item(0).Height = Elements.Item(1).Height
                    End If
                End If

                ' With an odd count, the last choice has no partner and keeps its own height. For
                ' example, three choices leave index 2 alone.
                If Elements.Count > 3 Then
                    '   Check 3rd and 4th elements
                    If Elements.Item(2).Height > Elements.Item(3).Height Then
                        Elements.Item(3).Height = Elements.Item(2).Height
                    Else
                        Elements.Item(2).Height = Elements.Item(3).Height
                    End If
                End If

                If Elements.Count > 5 Then
                    '   Check 5th and 6th elements
                    If Elements.Item(4).Height > Elements.Item(5).Height Then
                        Elements.Item(5).Height = Elements.Item(4).Height
                    Else
                        Elements.Item(4).Height = Elements.Item(5).Height
                    End If
                End If

                ' Rows now share one height, so only the left (even) choice of each row is summed.
                ' With three choices, rows 0 and 2 are added.
                For i = 0 To Elements.Count - 1 Step 2
                    t += Elements.Item(i).Height + elementSpacing
                Next

            End If

            ' The height is fixed here, before any position is known, so callers can size the item
            ' before placing it.
            Height = t

        End Sub

        ''' <summary>
        ''' Assigns absolute positions by walking down from top. Every step must match the
        ''' constructor's height arithmetic.
        ''' </summary>
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, _
            ByVal footerTop As Integer)

            '   Note footerTop not currently used for multiple choice items

            Dim i As Integer
            Dim t As Integer = top
            Dim l As Integer = 0

            If MarksZone.Visible = True Then
                '   Marks visible
                If MarksZone.Alignment = MarksZoneAlignment.LeftAlign Then
                    '   Marks on left
                    MarksZone.Left = left
                    MarksLine.X1 = MarksZone.Left
                    MarksLine.X2 = MarksZone.Left + Labels.Item("marks").Width
                    Labels.Item("marks").Left = MarksZone.Left + 2
                    ' With marks on the left, the number column begins after the zone, and l
                    ' becomes the number's right edge. For example, left 50, zone 40 and number
                    ' width 30 give 120.
                    l = left + MarksZone.Width + MaxNumberWidth
                Else
                    '   Marks on right
                    MarksZone.Left = left + ColumnWidth - MarksZone.Width
                    ' The underline spans exactly the marks label's width and is flush with the
                    ' zone's right side.
                    MarksLine.X1 = MarksZone.Left + MarksZone.Width - Labels.Item("marks").Width
                    MarksLine.X2 = MarksZone.Left + MarksZone.Width
                    Labels.Item("marks").Left = MarksZone.Left + MarksZone.Width - Labels.Item("marks").Width + 2
                    l = left + MaxNumberWidth
                End If
            Else
                '   Marks not visible
                l = left + MaxNumberWidth
            End If

            '   Marks line
            MarksLine.Y1 = t + Labels.Item("number").Height - 4
            ' Both ends share one Y, 4 pixels above the number label's bottom, and the marks text
            ' starts 1 pixel lower. For example, top 100 and number height 18 give a line at 114
            ' and marks at 115.
            MarksLine.Y2 = t + Labels.Item("number").Height - 4

            '   Marks label
            Labels.Item("marks").Top = t + Labels.Item("number").Height - 3

            '   Number
            Labels.Item("number").Left = l - Labels.Item("number").Width
            ' A 22-wide "12." with l at 120 starts at 98. The following l += 3 opens a 3-pixel gap
            ' before the question content.
            Labels.Item("number").Top = t
            l += 3

            '   Question picture
            If Pictures.Count > 0 AndAlso Pictures.Item("question").Image IsNot Nothing Then
                ' The picture goes above the question text and pushes the text down by the
                ' picture's height plus the spacing.
                Pictures.Item("question").Left = l
                Pictures.Item("question").Top = t
                t += Pictures.Item("question").Image.Height + elementSpacing
            End If

            '   Question
            Labels.Item("question").Left = l
            Labels.Item("question").Top = t

            t += Labels.Item("question").Height + QuestionPadding

            If Layout = 0 Then

                '   For vertical layout
                For i = 0 To Elements.Count - 1
                    Elements.Item(i).SetLocation(l, t)
                    t += Elements.Item(i).Height + elementSpacing
                Next

            Else
                '   For horizontal layout
                Dim leftColumn As Integer = l
                ' The right column starts half the text width plus BubbleSpacing in. For example,
                ' 420 and 10 put it at l + 220, past a 193-wide left choice.
                Dim rightColumn As Integer = l + TextWidth \ 2 + BubbleSpacing

                '   Left column
                Dim leftColumnTop As Integer = t
                ' Each column keeps its own running top. The constructor made paired heights
                ' equal, so both columns advance row by row together.
                For i = 0 To Elements.Count - 1 Step 2
                    Elements.Item(i).SetLocation(leftColumn, leftColumnTop)
                    leftColumnTop += Elements.Item(i).Height + elementSpacing
                Next

                Dim rightColumnTop As Integer = t
                For i = 1 To Elements.Count - 1 Step 2
                    Elements.Item(i).SetLocation(rightColumn, rightColumnTop)
                    rightColumnTop += Elements.Item(i).Height + elementSpacing
                Next

            End If

        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, _
            ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As Drawing.StringFormat)

            ' Painting order is underline, labels, picture, then choices. Only the choices receive
            ' key, and they were built with each choice's Selected flag.
            MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)

            For Each objLabel As CLabel In Labels
                objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Next

            For Each objAttachedPicture As Picture In Pictures
                objAttachedPicture.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next

            For Each objElement As DocElement In Elements
                objElement.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
            Next

        End Sub

    End Class
End Namespace
