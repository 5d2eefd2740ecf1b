' Lays out and paints one ordering question: a marks label and underline, a right-aligned question
' number, wrapped question text, an optional picture, and up to fifteen stacked order elements.
' The constructor measures each part and stores the total in Height. SetLocation places the parts
' downward from a given top, using the same vertical steps as the constructor. Draw paints them
' shifted by the offsets once positions are set.
Namespace ZallaLor.TalneRix
    Public Class DocOrder
        Inherits DocumentItem

#Region "Properties"

        ''' <summary>
        ''' Labels are stored under the keys "marks", "number" and "question", and SetLocation
        ''' retrieves them by those keys.
        ''' </summary>
        Private Labels As New LabelCollection
        Private Elements As New CDocElementsCollection
        Private Pictures As New CPictureCollection
        Private MarksLine As New Line
        Private TextWidth As Integer
        Private MarksZone As MarksZone
        Private ColumnWidth As Integer
        Private QuestionPadding As Integer

#Region "Getters/Setters"

        ''' <summary>
        ''' This backs the width reserved for the question number. The number label is right-aligned
        ''' against the end of that width.
        ''' </summary>
        Private _maxNumberWidth As Integer
        Public Property MaxNumberWidth() As Integer
            Get
                Return Me._maxNumberWidth
            End Get
            Set(ByVal value As Integer)
                Me._maxNumberWidth = value
            End Set
        End Property

        Private _maxWidth As Integer
        Public Property MaxWidth() As Integer
            Get
                Return Me._maxWidth
            End Get
            Set(ByVal value As Integer)
                Me._maxWidth = value
            End Set
        End Property

#End Region

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
            ByVal objColor As Color, ByVal objKeyColor As Color, ByVal maxNumberWidth As Integer, _
            ByVal elementSpacing As Integer, ByVal elementNumberingStyle As String, ByVal objMarksZone As MarksZone, _
            ByVal questionPadding As Integer)

            Dim i As Integer        '   Loop variable
            Dim t As Integer        '   Height
            Dim elementCount As Integer     '   Count of number of elements
            Dim objElement As DocElement
            Dim elementNumber As String
            Dim length As Integer
            Dim maxLength As Integer

            Type = "Order"
            Me.MaxNumberWidth = maxNumberWidth
            MarksZone = objMarksZone
            Me.ColumnWidth = columnWidth
            Me.QuestionPadding = questionPadding
            Dim objItem As ItemOrder = objDataItem

            '   Marks
            Dim objLabel As New CLabel(objItem.Marks, MarksZone.Font, MarksZone.Color)
            Labels.Add(objLabel, "marks")

            '   Marks line
            MarksLine.Color = MarksZone.Color
            MarksLine.Visible = MarksZone.Visible
            ' The marks label and underline appear only when the zone is visible and the marks
            ' text is non-empty.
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

            '   Question label
            If MarksZone.Visible = True Then
                ' The 3 subtracted here matches the 3-pixel gap that SetLocation adds after the
                ' number. For example, column 500, zone 40 and number 30 give 427.
                TextWidth = columnWidth - MarksZone.Width - Me.MaxNumberWidth - 3
            Else
                TextWidth = columnWidth - Me.MaxNumberWidth - 3
            End If
            objLabel = New CLabel(objItem.Text, objFont, objColor, TextWidth)
            Labels.Add(objLabel, "question")

            '   Calculate height of label
            t = 0

            ' The number and question share the first row, so the row takes the taller height.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                t += Labels.Item("number").Height
            Else
                t += Labels.Item("question").Height
            End If

            t += questionPadding

            '   Add question image if applicable
            If objItem.QuestionImage IsNot Nothing Then

                ' If the picture cannot be built or scaled, the exception is swallowed and its
                ' height is left out. SetLocation skips a missing picture or one with no Image.
                Try

                    '   Addresses: BZ #3781 ArgumentException unhandled thrown by CDocument.DocOrder.
                    Dim objPicture As New Picture(objItem.QuestionImage)
                    ' A picture wider than the text is reduced to the text width before its height
                    ' is counted.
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

            elementCount = 0
            length = 0
            maxLength = 0

            '   Get width of longest words
            For i = 0 To 14
                If objItem.ListItems(i).Trim <> String.Empty Then
                    length = Utilities.GetStringWidth(objItem.OrderItems(i).Trim, objFont)
                    If length > maxLength Then
                        maxLength = length
                    End If
                End If
            Next

            ' Up to fifteen entries are read. An entry is kept only when its ListItems text is
            ' non-blank, and numbering counts only kept entries, so blanks leave no gaps.
            For i = 0 To 14
                If objItem.ListItems(i).Trim <> String.Empty Then
                    elementCount += 1

                    '   Set element number
                    elementNumber = Utilities.GetElementNumberingFromNumber(elementCount.ToString, _
                        elementNumberingStyle) & "."

                    '   Add element
                    objElement = New OrderElement(elementNumber, objItem.OrderItems(i), objItem.ListItems(i), _
                        TextWidth, objFont, objColor, objKeyColor, maxNumberWidth)
                    ' Each element receives the OrderItems and ListItems text at the same index,
                    ' the full text width, and the number-column width.
                    Elements.Add(objElement)

                    ' Elements always stack vertically, each adding its height plus the spacing.
                    t += objElement.Height + elementSpacing

                End If
            Next

            ' The height is known here, before any position is assigned.
            Height = t

        End Sub

        ''' <summary>
        ''' Assigns absolute positions from top downward. The steps must stay in line with the
        ''' constructor's height sums.
        ''' </summary>
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, _
            ByVal footerTop As Integer)

            '   Note footerTop not currently used for ordering items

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
                    ' With marks on the left, l becomes the right edge of the number column, just
                    ' past the zone.
                    l = left + MarksZone.Width + MaxNumberWidth
                Else
                    '   Marks on right
                    MarksZone.Left = left + ColumnWidth - MarksZone.Width
                    ' With marks on the right, the zone sits at the column's right edge, and the
                    ' underline spans the marks label's width flush to it.
                    MarksLine.X1 = MarksZone.Left + MarksZone.Width - Labels.Item("marks").Width
                    MarksLine.X2 = MarksZone.Left + MarksZone.Width
                    Labels.Item("marks").Left = MarksZone.Left + MarksZone.Width - Labels.Item("marks").Width + 2
                    ' The number column starts at left itself when the marks are on the right.
                    l = left + MaxNumberWidth
                End If
            Else
                '   Marks not visible
                l = left + MaxNumberWidth
            End If

            '   Marks line
            MarksLine.Y1 = t + Labels.Item("number").Height - 4
            ' Both ends share one Y, 4 pixels above the number label's bottom, so the underline is
            ' horizontal. The marks text starts 1 pixel below it.
            MarksLine.Y2 = t + Labels.Item("number").Height - 4

            '   Marks label
            Labels.Item("marks").Top = t + Labels.Item("number").Height - 3

            '   Number
            Labels.Item("number").Left = l - Labels.Item("number").Width
            ' The number is right-aligned to l. The 3 added next is the same gap that the
            ' constructor removed from TextWidth.
            Labels.Item("number").Top = t
            l += 3

            '   Question picture
            If Pictures.Count > 0 AndAlso Pictures.Item("question").Image IsNot Nothing Then
                ' The picture sits above the question text and pushes the text down by its height
                ' plus the spacing.
                Pictures.Item("question").Left = l
                Pictures.Item("question").Top = t
                t += Pictures.Item("question").Image.Height + elementSpacing
            End If

            '   Question
            Labels.Item("question").Left = l
            Labels.Item("question").Top = t

            ' Question padding separates the question text from the first element.
            t += Labels.Item("question").Height + QuestionPadding

            ' Elements are stacked at the content edge. Each one advances by its own height plus
            ' the spacing, as in the constructor.
            For i = 0 To Elements.Count - 1
                Elements.Item(i).SetLocation(l, t)
                t += Elements.Item(i).Height + elementSpacing
            Next

        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, _
          ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As Drawing.StringFormat)

            Dim objElement As DocElement

            ' Painting order is underline, labels, picture, then elements. Key is passed only to
            ' the elements.
            MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)

            For Each objLabel As CLabel In Labels
                objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Next

            For Each objAttachedPicture As Picture In Pictures
                objAttachedPicture.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next

            For Each objElement In Elements
                objElement.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
            Next

        End Sub

    End Class
End Namespace
