Imports ZallaLor.CLabel
Imports ZallaLor.TalneRix.DocElement
Imports ZallaLor.TalneRix.Utilities

Namespace ZallaLor.TalneRix
''' <summary>
''' A document list object.
''' </summary>
''' <remarks></remarks>
Public Class DocList
    Inherits DocumentItem

    ''' <summary>
    ''' Collection of labels.
    ''' </summary>
    ''' <remarks></remarks>
    Private Labels As New LabelCollection()

    ''' <summary>
    ''' Collection of ListElements.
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
    ''' Underline drawn beneath the marks label. Its length and ends are set in SetLocation to match
    ''' the label width.
    ''' </summary>
    Private MarksLine As New Line()
    Private MarksZone As MarksZone
    Private ColumnWidth As Integer
    Private QuestionPadding As Integer

    ''' <summary>
    ''' Gets/sets the width of the list items.
    ''' </summary>
    ''' <value>The width of the list items.</value>
    ''' <remarks></remarks>
    Public Property MaxNumberWidth() As Integer

    ''' <summary>
    ''' Gets/sets the maximum width.
    ''' </summary>
    ''' <value>TThe maximum width of the items.</value>
    ''' <remarks></remarks>
    Public Property MaxWidth() As Integer

    ''' <summary>
    ''' Create a new DocList.
    ''' </summary>
    ''' <param name="objDataItem">The DataItem to render.</param>
    ''' <param name="columnWidth">The maximum column width.</param>
    ''' <param name="objFont">The default font.</param>
    ''' <param name="objColor">The default color.</param>
    ''' <param name="objKeyColor">The key color.</param>
    ''' <param name="maxNumberWidth">The maximum number width.</param>
    ''' <param name="elementSpacing">The spacing between elements.</param>
    ''' <param name="elementNumberingStyle">The number style of the List elements.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, ByVal objColor As Color,
                   ByVal objKeyColor As Color, ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer,
                   ByVal elementNumberingStyle As String, ByVal objMarksZone As MarksZone, ByVal questionPadding As Integer)
        Dim i As Integer
        Dim numberOfItems As Integer 'desired number of items
        Type = "List"
        Me.MaxNumberWidth = maxNumberWidth
        Me.MarksZone = objMarksZone
        Me.ColumnWidth = columnWidth
        Me.QuestionPadding = questionPadding

        'dim variables
        Dim strData As String
        Dim objLabel As CLabel 'as labels created
        Dim objElement As DocElement 'as elements created
        Dim objItemList As ItemList = DirectCast(objDataItem, ItemList) 'datasource

        'create marks label
        objLabel = New CLabel(objItemList.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
        Me.Labels.Add(objLabel, "marks")

        'set visible property of MarksLine and marks label
        Me.MarksLine.Color = Me.MarksZone.Color
        Me.MarksLine.Visible = Me.MarksZone.Visible
        ' The marks label and its line are shown only when the marks zone is visible and the marks
        ' text is not empty. A visible zone with no marks leaves both hidden, but the zone still
        ' takes up width.
        If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then
            Me.Labels("marks").Visible = True
            Me.MarksLine.Visible = True
        Else
            Me.Labels("marks").Visible = False
            Me.MarksLine.Visible = False
        End If

        'create number label
        strData = objItemList.QuestionNumber.ToString & "."
        objLabel = New CLabel(strData, objFont, objColor)
        Me.Labels.Add(objLabel, "number")

        'calculate text lengt based on marks zone
        If Me.MarksZone.Visible Then
            ' The text wraps inside what is left of the column after the marks zone, the number
            ' column and a 3 pixel gap. For example, 500 - 60 - 30 - 3 = 407. The 3 matches the
            ' gap added to currentLeft in SetLocation.
            Me.TextWidth = columnWidth - Me.MarksZone.Width - Me.MaxNumberWidth - 3
        Else
            Me.TextWidth = columnWidth - Me.MaxNumberWidth - 3
        End If
        'create text label
        objLabel = New CLabel(objItemList.Text, objFont, objColor, TextWidth)
        Me.Labels.Add(objLabel, "question")

        'calculate question height
        Dim questionHeight As Integer = 0
        ' The number and the question text share the first row, so the row is as tall as the
        ' taller of the two.
        If Me.Labels("number").Height > Me.Labels("question").Height Then
            questionHeight = questionHeight + Me.Labels("number").Height
        Else
            questionHeight = questionHeight + Me.Labels("question").Height
        End If
        questionHeight = questionHeight + questionPadding
        'insert question img if any
        If Not objItemList.QuestionImage Is Nothing Then
            ' If the image cannot be loaded, it is skipped without an error. No picture is added
            ' and its height is not counted, so Pictures.Count stays 0 and SetLocation leaves no
            ' room for it.
            Try
                Dim objPicture As New Picture(objItemList.QuestionImage)
                'if size is greater than max space, resize to fit
                If objPicture.Image.Width > Me.TextWidth Then
                    objPicture.Image = Utilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)
                End If
                Me.Pictures.Add(objPicture, "question")
                questionHeight = questionHeight + Me.Pictures("question").Image.Height + elementSpacing
            Catch exc As ArgumentException
                'do nothing
            Catch exc As NullReferenceException
                'do nothing
            End Try
        End If

        'cycle through ListItems, counting number
        i = 0
        ' There are always 15 item slots, so ListItems must have indexes 0 to 14. Blank or
        ' whitespace-only slots are skipped, and numbering counts only the filled ones. Filled
        ' slots 0, 3 and 4 are numbered 1, 2 and 3.
        For i = 0 To 14
            If objItemList.ListItems(i).Trim <> String.Empty Then
                numberOfItems += 1
                strData = Utilities.GetElementNumberingFromNumber(numberOfItems.ToString, elementNumberingStyle) & "."
                objElement = New ListElement(strData, objItemList.ListItems(i), Me.TextWidth, objFont, objColor, objKeyColor, maxNumberWidth)
                Me.Elements.Add(objElement)
                ' Spacing is added after every element, including the last. The element loop in
                ' SetLocation advances the same way.
                questionHeight += objElement.Height + elementSpacing
            End If
        Next

        'set total height
        Me.Height = questionHeight
    End Sub

    ''' <summary>
    ''' Sets the location of this DocList.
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
        If Me.MarksZone.Visible Then
            If Me.MarksZone.Alignment = 0 Then
                Me.MarksZone.Left = left
                Me.MarksLine.X1 = Me.MarksZone.Left
                Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width
                Me.Labels("marks").Left = Me.MarksZone.Left + 2
                ' currentLeft becomes the right edge of the number column. The number label is
                ' right-aligned to it below, so numbers of different widths line up on their
                ' periods.
                currentLeft = left + Me.MarksZone.Width + Me.MaxNumberWidth
            Else
                Me.MarksZone.Left = left + Me.ColumnWidth - Me.MarksZone.Width
                ' With right alignment the line ends at the right edge of the zone and runs back
                ' by the width of the marks label.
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
            ' Each element starts below the one before it, with elementSpacing added after each
            ' one, as counted in the constructor.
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

        ' Drawing order is marks line, labels, pictures, then elements, so later items paint over
        ' earlier ones. Only the elements receive key.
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
