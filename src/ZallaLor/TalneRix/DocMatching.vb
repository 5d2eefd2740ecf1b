Imports ZallaLor.CLabel
Imports ZallaLor.TalneRix.DocElement
Imports ZallaLor.TalneRix.Utilities

Namespace ZallaLor.TalneRix
''' <summary>
''' A document matching object.
''' </summary>
''' <remarks></remarks>
Public Class DocMatching
    Inherits DocumentItem

    ''' <summary>
    ''' Collection of labels.
    ''' </summary>
    ''' <remarks></remarks>
    Private Labels As New LabelCollection()

    ''' <summary>
    ''' Collection of MatchElements.
    ''' </summary>
    ''' <remarks></remarks>
    Private Elements As New CDocElementsCollection()

    ''' <summary>
    ''' Collection of Pictures.
    ''' </summary>
    ''' <remarks></remarks>
    Private Pictures As New CPictureCollection()

    ''' <summary>
    ''' The width of the text.
    ''' </summary>
    ''' <remarks></remarks>
    Private TextWidth As Integer
    ''' <summary>
    ''' Unlike DocList, this matching question stores MarksLine after MarksZone. Both are set up in
    ''' the same order in the constructor.
    ''' </summary>
    Private MarksZone As MarksZone
    Private ColumnWidth As Integer
    Private MarksLine As New Line()
    Private QuestionPadding As Integer

    ''' <summary>
    ''' Gets/sets the width of the numbers for the Matching elements.
    ''' </summary>
    ''' <value>The width of the numbers for the Matching elements.</value>
    ''' <remarks></remarks>
    Public Property MaxNumberWidth() As Integer

    ''' <summary>
    ''' Gets/sets the maximum width for the matching elements area.
    ''' </summary>
    ''' <value>The maximum width for the matching elements area.</value>
    ''' <remarks></remarks>
    Public Property MaxWidth() As Integer

    ''' <summary>
    ''' Create a new Matching element.
    ''' </summary>
    ''' <param name="objDataItem">The DataItem to render.</param>
    ''' <param name="columnWidth">The maximum column width.</param>
    ''' <param name="objFont">The default font.</param>
    ''' <param name="objColor">The default color.</param>
    ''' <param name="objKeyColor">The key color.</param>
    ''' <param name="maxNumberWidth">The maximum number width.</param>
    ''' <param name="elementSpacing">The spacing between elements.</param>
    ''' <param name="elementNumberingStyle">The number style of the List elements.</param>
    ''' <param name="secondaryElementNumberingStyle">The number style of the subsequent elements.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer, ByVal elementNumberingStyle As String, ByVal secondaryElementNumberingStyle As String, ByVal objMarksZone As MarksZone, ByVal questionPadding As Integer)

        Type = "Matching"
        Me.MaxNumberWidth = maxNumberWidth
        Me.MarksZone = objMarksZone
        Me.ColumnWidth = columnWidth
        Me.QuestionPadding = questionPadding

        'dim variables
        Dim strData, strMatch, strItemIndex As String
        Dim i, j, totalQuestionHeight, maxItemWidth, numberOfItems As Integer 'total height of question
        Dim objLabel As CLabel 'as labels created
        Dim objElement As DocElement 'as elements created
        Dim objMatching As ItemMatching = DirectCast(objDataItem, ItemMatching) 'as datasource

        'create marks label
        objLabel = New CLabel(objMatching.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
        Me.Labels.Add(objLabel, "marks")

        'set visible property of MarksLine and marks label
        Me.MarksLine.Color = Me.MarksZone.Color
        Me.MarksLine.Visible = Me.MarksZone.Visible
        ' The marks label and line are shown only when the zone is visible and the marks text is
        ' not empty.
        If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
            Me.Labels("marks").Visible = True
            Me.MarksLine.Visible = True
        Else
            Me.Labels("marks").Visible = False
            Me.MarksLine.Visible = False
        End If

        'create number
        strData = objMatching.QuestionNumber.ToString & "."
        objLabel = New CLabel(strData, objFont, objColor)
        Me.Labels.Add(objLabel, "number")

        'calculate text lengt based on marks zone
        If Me.MarksZone.Visible Then
            ' Text wraps in the column width minus the marks zone, the number column and a 3 pixel
            ' gap. The 3 matches the gap added to currentLeft in SetLocation.
            Me.TextWidth = columnWidth - Me.MarksZone.Width - Me.MaxNumberWidth - 3
        Else
            Me.TextWidth = columnWidth - Me.MaxNumberWidth - 3
        End If
        'create text label
        objLabel = New CLabel(objMatching.Text, objFont, objColor, Me.TextWidth)
        Me.Labels.Add(objLabel, "question")

        'calculate question height
        totalQuestionHeight = 0
        ' The number and the question text share the first row, so the taller label sets its
        ' height.
        If Me.Labels("number").Height > Me.Labels("question").Height Then
            totalQuestionHeight = totalQuestionHeight + Me.Labels("number").Height
        Else
            totalQuestionHeight = totalQuestionHeight + Me.Labels("question").Height
        End If
        totalQuestionHeight = totalQuestionHeight + questionPadding
        'insert question img if any
        If Not objMatching.QuestionImage Is Nothing Then
            ' An image that cannot be loaded is skipped without an error. No picture is added and
            ' no height is reserved, so SetLocation leaves no gap for it.
            Try
                Dim objPicture As New Picture(objMatching.QuestionImage)
                'if size is greater than max space, resize to fit
                If objPicture.Image.Width > Me.TextWidth Then
                    objPicture.Image = Utilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                End If
                Me.Pictures.Add(objPicture, "question")
                totalQuestionHeight = totalQuestionHeight + Me.Pictures("question").Image.Height + elementSpacing
            Catch exc As ArgumentException
                'do nothing
            Catch exc As NullReferenceException
                'do nothing
            End Try
        End If

        'get max left hand item width to align elements
        i = 0
        j = 0
        maxItemWidth = 0
        ' The widest trimmed left-column entry sets one width for every element, so all the
        ' right-hand items start at the same x. Blank slots are not measured. All slots blank
        ' gives 0.
        For i = 0 To 14
            If objMatching.LeftColumn(i).Trim <> String.Empty Then
                j = GetStringWidth(objMatching.LeftColumn(i).Trim, objFont)
                If j > maxItemWidth Then maxItemWidth = j
            End If
        Next
        'make max 25% of column width
        If maxItemWidth > CInt(columnWidth * 0.25) Then maxItemWidth = CInt(columnWidth * 0.25)

        'cycle through left column, when there is a line makeup matching element, increment counter
        strData = String.Empty
        strMatch = String.Empty
        strItemIndex = String.Empty
        ' Only slots with a non-blank left entry make an element. The right column, ItemIndex and
        ' Match are read from the same slot index. Primary numbers count only the filled slots, so
        ' filled slots 2 and 7 become items 1 and 2.
        For i = 0 To 14
            If objMatching.LeftColumn(i).Trim <> String.Empty Then
                numberOfItems += 1
                strData = Utilities.GetElementNumberingFromNumber(numberOfItems.ToString, elementNumberingStyle) & "."
                ' ItemIndex and Match are letters shown in the secondary numbering style. The
                ' right item's label gets a trailing period, and the matched answer does not.
                strItemIndex = Utilities.GetElementNumberingFromLetter(objMatching.ItemIndex(i), secondaryElementNumberingStyle) & "."
                strMatch = Utilities.GetElementNumberingFromLetter(objMatching.Match(i), secondaryElementNumberingStyle)
                objElement = New MatchElement(strData, strMatch, objMatching.LeftColumn(i), strItemIndex, objMatching.RightColumn(i), Me.TextWidth, objFont, objColor, objKeyColor, maxItemWidth)
                Me.Elements.Add(objElement)
                ' Spacing is added after every element, including the last, the same way
                ' SetLocation advances.
                totalQuestionHeight += objElement.Height + elementSpacing
            End If
        Next

        'set total height
        Me.Height = totalQuestionHeight
    End Sub

    ''' <summary>
    ''' Sets the location of this DocMatching.
    ''' </summary>
    ''' <param name="left">The left side.</param>
    ''' <param name="top">The top.</param>
    ''' <param name="elementSpacing">Spacing between elements.</param>
    ''' <param name="footerTop"></param>
    ''' <remarks></remarks>
    Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
        'dim variables
        Dim currentTop As Integer = top
        Dim currentLeft As Integer
        Dim i As Integer

        'set left
        currentLeft = 0
        ' Alignment 0 puts the marks zone at the left edge, with content after the zone and the
        ' number column. Any other value puts the zone at the right edge of the column.
        If Me.MarksZone.Visible Then
            If Me.MarksZone.Alignment = 0 Then
                Me.MarksZone.Left = left
                Me.MarksLine.X1 = Me.MarksZone.Left
                Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width
                Me.Labels("marks").Left = Me.MarksZone.Left + 2
                ' currentLeft becomes the right edge of the number column, and the question number
                ' is right-aligned to it.
                currentLeft = left + Me.MarksZone.Width + Me.MaxNumberWidth
            Else
                Me.MarksZone.Left = left + Me.ColumnWidth - Me.MarksZone.Width
                Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width
                Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width
                Me.Labels("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width + 2
                currentLeft = left + Me.MaxNumberWidth
            End If
        Else
            currentLeft = left + Me.MaxNumberWidth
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
            ' The picture goes above the question text, level with the question number.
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

        'elements
        For i = 0 To Me.Elements.Count - 1
            ' Elements stack with elementSpacing after each one, matching the height summed in the
            ' constructor.
            Me.Elements(i).SetLocation(currentLeft, currentTop)
            currentTop = currentTop + Me.Elements(i).Height + elementSpacing
        Next
    End Sub

    ''' <summary>
    ''' Draw this object.
    ''' </summary>
    ''' <param name="objGraphics">The Graphics object to draw to.</param>
    ''' <param name="zoom">The zoom percent.</param>
    ''' <param name="key">True if drawing with key.</param>
    ''' <param name="leftOffset">The amount to add to the left edge of the zone.</param>
    ''' <param name="topOffset">The amount to add to the top edge of the zone.</param>
    ''' <param name="objStringFormat"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
        'draw marks line
        Me.MarksLine.Draw(objGraphics, zoom, leftOffset, topOffset)

        ' Drawing order is marks line, labels, pictures, then elements. Only the elements receive
        ' key, so showing the answers is left to each MatchElement.
        Dim objElement As DocElement
        Dim objLabel As CLabel
        Dim objPicture As Picture

        'draw labels
        For Each objLabel In Me.Labels
            objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Next

        'draw pictures
        For Each objPicture In Me.Pictures
            objPicture.Draw(objGraphics, zoom, leftOffset, topOffset)
        Next

        'draw elements
        For Each objElement In Me.Elements
            objElement.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
        Next
    End Sub
End Class
End Namespace
