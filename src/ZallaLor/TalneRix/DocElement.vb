' Defines the drawable parts of one question's answer area and a keyed collection that holds them.
' An abstract base supplies a number label, keyed labels and a height, and five concrete kinds
' build on it: a choice with a bubble, a fill-in list line, a match row, an order row and plain
' text. Each element is used in three steps: the constructor creates its labels wrapped to a given
' width so that Height is known before layout, SetLocation then assigns absolute positions, and
' Draw paints them with zoom and offsets. In list, match and order elements the key flag decides
' whether the answer text is drawn.
Namespace ZallaLor.TalneRix
Public Class ChoiceElement
    Inherits DocElement

    ''' <summary>
    ''' Its Width drives both the text width taken in the constructor and the horizontal steps in
    ''' SetLocation.
    ''' </summary>
    Public Ellipse As Ellipse
    Public TextLabel As CLabel
    Public Property MaxNumberWidth() As Integer
    Public Property BubbleSpacing() As Integer

    Public Sub New(ByVal number As String, ByVal text As String, ByVal width As Integer, _
                   ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, _
                   ByVal ellipseVisible As Boolean, ByVal answer As Boolean, ByVal bubbleSpacing As Integer)

        ' Stored first because the width calculation below subtracts it from the space left for
        ' the text.
        Me.BubbleSpacing = bubbleSpacing

        Dim ellipseSize As Integer
        Dim matchTextWidth As Integer
        matchTextWidth = width '' Fraction of text width

        ' The bubble size computed next is 70% of this label's height, so a 20-pixel label gives
        ' CInt(14.0) = 14.
        If number <> String.Empty Then
            Me.NumberLabel = New CLabel(number, objFont, objColor)
        End If

        '' Set the size:
        ellipseSize = CInt(Me.NumberLabel.Height * 0.7)

        '' Setup the element
        Me.Ellipse = New Ellipse(ellipseSize, objColor, objKeyColor, ellipseVisible, answer)

        ' Example: width 201, bubble 14, spacing 0 leaves 201 - (2 + 21 + 0 + 21) = 157 for the text.
        matchTextWidth = matchTextWidth - (2 + CInt(Ellipse.Width * 1.5) * 2 + Me.BubbleSpacing)
        ' The text wraps to the width that remains after the same margin, bubble steps and spacing
        ' that SetLocation uses, so the whole choice fits within the width passed in.
        Me.TextLabel = New CLabel(text, objFont, objColor, matchTextWidth)

        '' Element height
        Me.Height = Me.Height + Me.TextLabel.Height

    End Sub

    ''' <summary>
    ''' Lays out from left to right with the steps the constructor subtracted: a 2-pixel margin, the
    ''' bubble, 1.5 bubble widths plus BubbleSpacing to the number, and another 1.5 bubble widths to
    ''' the text. With left 0, a 14-pixel bubble and spacing 0, the bubble is at 2, the number at 23
    ''' and the text at 44.
    ''' </summary>
    Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer)
        Dim left2 As Integer = left + 2
        '' Setup ellipse
        Me.Ellipse.Left = left2
        ' Centres the bubble on the number label's midline and raises it one pixel, so a 20-pixel
        ' label and a 14-pixel bubble give top + 10 - 7 - 1 = top + 2.
        Me.Ellipse.Top = top + (Me.NumberLabel.Height \ 2) - Me.Ellipse.Height \ 2 - 1

        '' Setup number label
        left2 = left2 + CInt(Me.Ellipse.Width * 1.5)
        left2 = left2 + Me.BubbleSpacing
        Me.NumberLabel.Left = left2
        Me.NumberLabel.Top = top

        '' Setup text label
        left2 = left2 + CInt(Me.Ellipse.Width * 1.5)
        Me.TextLabel.Left = left2
        Me.TextLabel.Top = top
    End Sub

    Public Overrides Sub Draw _
      (ByVal objGraphics As Graphics, _
       ByVal zoom As Single, _
       ByVal key As Boolean, _
       ByVal leftOffset As Integer, _
       ByVal topOffset As Integer, _
       ByVal objStringFormat As StringFormat)

        ' Only the bubble receives the key flag, so both labels are drawn the same way in every
        ' mode.
        Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Me.TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        ' The bubble is drawn after the labels, so it paints over them where they overlap.
        Me.Ellipse.Draw(objGraphics, zoom, leftOffset, topOffset, key)

    End Sub

End Class

''' <summary>
''' Base for every answer element. Subclass constructors add their content to Height, and
''' SetLocation must store positions before Draw paints at them.
''' </summary>
Public MustInherit Class DocElement

    ''****************************************************
    '' Properties
    ''****************************************************

    '' Number label
    Public NumberLabel As CLabel

    '' Available labels for this element
    Public Labels As New LabelCollection

    '' Element index
    Private _index As Integer

    '' Element key
    Private _key As String = String.Empty

    '' Element height
    Private _height As Integer

    ''****************************************************
    '' Constructor
    ''****************************************************
    Public Sub New()
    End Sub

    ''****************************************************
    '' Instantiating items
    ''****************************************************

    Public MustOverride Sub SetLocation(ByVal left As Integer, ByVal top As Integer)

    ''' <summary>
    ''' Implementations pass zoom and offsets on to each label or shape they own.
    ''' </summary>
    Public MustOverride Sub Draw _
                            (ByVal objGraphics As Graphics, _
                            ByVal zoom As Single, _
                            ByVal key As Boolean, _
                            ByVal leftOffset As Integer, _
                            ByVal topOffset As Integer, _
                            ByVal objStringFormat As StringFormat)

    ''****************************************************
    '' Get/Set Methods
    ''****************************************************
    Public Property Index() As Integer
        Get
            ' Set by CDocElementsCollection.Add to the element's position at that moment.
            Return Me._index
        End Get
        Set(ByVal Value As Integer)
            Me._index = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty by default; only the keyed Add sets it, and the key lookups skip an empty key.
    ''' </summary>
    Public Property Key() As String
        Get
            Return Me._key
        End Get
        Set(ByVal Value As String)
            Me._key = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at zero, so a subclass constructor that adds to it ends up holding just its own
    ''' content height.
    ''' </summary>
    Public Property Height() As Integer
        Get
            Return Me._height
        End Get
        Set(ByVal Value As Integer)
            Me._height = Value
        End Set
    End Property

End Class

''' <summary>
''' The same keyed list as CDocumentItemCollection but for DocElement: Add stamps Index and Key, an
''' out-of-range removal shows a message box, and failed lookups return Nothing.
''' </summary>
Public Class CDocElementsCollection
    Inherits CollectionBase

    ''****************************************************
    '' Add: Add a value to the collection
    ''****************************************************
    Public Sub Add(ByVal docElement As DocElement)

        Me.List.Add(docElement)
        ' Count includes the element just added, so Index is its zero-based position.
        docElement.Index = Me.Count - 1

    End Sub

    Public Sub Add(ByVal docElement As DocElement, ByVal key As String)
        Me.List.Add(docElement)
        docElement.Key = key
        docElement.Index = Me.Count - 1
    End Sub

    ''****************************************************
    '' Remove: Remove a value from the collection
    ''****************************************************
    Public Sub Remove(ByVal index As Integer)
        If index > Me.Count - 1 Or index < 0 Then
            '' Index out of range
            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
        Else
            Me.List.RemoveAt(index)
        End If
    End Sub

    ''****************************************************
    '' Remove: Remove a value from the collection
    ''****************************************************
    Public Sub Remove(ByVal key As String)
        ' Nothing and an empty string both compare equal to Nothing here, so neither removes
        ' anything.
        If key = Nothing Then Exit Sub
        Dim objElement As DocElement
        For Each objElement In Me
            If objElement.Key = key Then
                Dim index As Integer = Me.List.IndexOf(objElement)
                If index > Me.Count - 1 Or index < 0 Then
                    '' Index out of range
                    MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                    Exit Sub
                Else
                    ' Exits right after removing, so the For Each never moves on over the changed
                    ' list, which would throw.
                    Me.List.RemoveAt(index)
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''****************************************************
    '' Item: Retrieve an item from the collection
    ''****************************************************
    Default Public ReadOnly Property Item(ByVal index As Integer) As DocElement
        Get
            Try
                ' An out-of-range index is caught and turned into Nothing.
                Return DirectCast(Me.List(index), DocElement)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ''****************************************************
    '' Item: Retrieve an item from the collection by key
    ''****************************************************
    Default Public ReadOnly Property Item(ByVal key As String) As DocElement
        Get
            Try
                If key = Nothing Then Return Nothing
                Dim objElement As DocElement
                For Each objElement In Me
                    ' The first match in list order wins.
                    If objElement.Key = key Then
                        Return objElement
                    End If
                Next
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

End Class

''' <summary>
''' A fill-in item made of a number and answer text; the text is drawn only in the key, and an
''' underline takes its place otherwise.
''' </summary>
Public Class ListElement
    Inherits DocElement

    Private TextLabel As CLabel
    Private Line As New Line
    ''' <summary>
    ''' Width reserved for the number column; the number is centred in it, and the text and
    ''' underline start after it.
    ''' </summary>
    Private MaxNumWidth As Integer
    ''' <summary>
    ''' Full width given to the constructor, kept so that the underline can end at left + MaxWidth.
    ''' </summary>
    Private MaxWidth As Integer

    Public Sub New(ByVal number As String, ByVal text As String, ByVal width As Integer, _
                   ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, _
                   ByVal maxNumberWidth As Integer)

        MaxNumWidth = maxNumberWidth
        MaxWidth = width
        ' The number column is taken off the text width only when there is a number; without one
        ' the text gets the full width.
        If number <> String.Empty Then
            Me.NumberLabel = New CLabel(number, objFont, objColor)
            width = width - maxNumberWidth
        End If


        ' Drawn in the key colour because this text is the answer.
        Me.TextLabel = New CLabel(text, objFont, objKeyColor, width)
        Me.Height = Me.Height + Me.TextLabel.Height

    End Sub

    ''' <summary>
    ''' Centres the number in the MaxNumWidth column: with left 100, MaxNumWidth 30 and a 12-pixel
    ''' number, the label starts at 100 + 15 - 6 = 109.
    ''' </summary>
    Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer)
        ' A 5-pixel gap between the number column and the text, also taken off the underline
        ' length.
        Dim matchIndent As Integer = 5
        ' The underline sits 30% of the text height above the label's bottom, so a 20-pixel label
        ' puts it at top + 14.
        Dim descent As Integer = CInt(Me.TextLabel.Height * 0.3)

        '' Number
        Me.NumberLabel.Left = (CInt(MaxNumWidth / 2)) + left - CInt(Me.NumberLabel.Width / 2)
        Me.NumberLabel.Top = top

        '' Text label
        Me.TextLabel.Left = left + MaxNumWidth + matchIndent
        Me.TextLabel.Top = top

        '' Underline
        Me.Line.X1 = left + MaxNumWidth + matchIndent
        ' A length of MaxWidth - MaxNumWidth - 5 makes the line end exactly at left + MaxWidth:
        ' left 100, MaxWidth 300 and MaxNumWidth 30 give X1 = 135 and X2 = 400.
        Me.Line.X2 = Me.Line.X1 + (MaxWidth - MaxNumWidth - matchIndent)
        Me.Line.Y1 = top + Me.TextLabel.Height - descent
        Me.Line.Y2 = Me.Line.Y1

    End Sub

    Public Overrides Sub Draw _
         (ByVal objGraphics As Graphics, _
          ByVal zoom As Single, _
          ByVal key As Boolean, _
          ByVal leftOffset As Integer, _
          ByVal topOffset As Integer, _
          ByVal objStringFormat As StringFormat)

        '' Draw the number label
        Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)

        ' Outside the key the answer is hidden and only the blank line is drawn; in the key the
        ' text replaces the line.
        If key = False Then
            Me.Line.Draw(objGraphics, zoom, leftOffset, topOffset)
        Else
            Me.TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        End If

    End Sub

End Class

''' <summary>
''' One row of a matching question, laid out from left to right as the number, a slot for the match
''' character with a line under it, the left-column text, an index and the right-column text.
''' </summary>
Public Class MatchElement
    Inherits DocElement

    Private MatchLine As New Line
    ''' <summary>
    ''' Measured from the string "10." in the number font rather than from the actual number, so
    ''' every row that uses the same font gets the same column width.
    ''' </summary>
    Private m_NumberWidth As Integer
    Private m_MatchWidth As Integer
    Private m_LeftColumnWidth As Integer
    Private m_IndexWidth As Integer '' We need this so it aligns with the match chars
    ''' <summary>
    ''' A 3-pixel gap follows each of the four leading columns, so the right-column width subtracts
    ''' it four times.
    ''' </summary>
    Private m_Indent As Integer = 3

    Public Sub New _
      (ByVal number As String, _
       ByVal match As String, ByVal leftColumn As String, _
       ByVal index As String, _
       ByVal rightColumn As String, _
       ByVal width As Integer, _
       ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, _
       ByVal leftColumnWidth As Integer)

        '' Create number label
        Me.NumberLabel = New CLabel(number, objFont, objColor)

        '' Width of the number portion of the match
        m_NumberWidth = Utilities.GetExactStringWidth("10.", Me.NumberLabel.Font)
        m_IndexWidth = m_NumberWidth

        '' Width of match character
        m_MatchWidth = CInt(m_NumberWidth * 0.8)
        '' Width of left column
        m_LeftColumnWidth = leftColumnWidth

        '' Create match character label
        Dim objLabel As New CLabel(match, objFont, objKeyColor)
        ' The keys "match", "leftcolumn", "index" and "rightcolumn" are looked up by name in
        ' SetLocation and Draw, so they must be spelled the same in all three places.
        Me.Labels.Add(objLabel, "match")

        '' Create left column label
        objLabel = New CLabel(leftColumn, objFont, objColor, m_LeftColumnWidth)
        Me.Labels.Add(objLabel, "leftcolumn")

        '' Create index label
        objLabel = New CLabel(index, objFont, objColor)
        Me.Labels.Add(objLabel, "index")

        '' Create right column label
        Dim rightColumnWidth As Integer = width - m_NumberWidth - m_Indent - m_MatchWidth - m_Indent - m_LeftColumnWidth - m_Indent - m_IndexWidth - m_Indent
        ' The right column gets whatever the fixed columns leave. With width 400, number 20, match
        ' CInt(20 * 0.8) = 16, left column 150, index 20 and four 3-pixel gaps, it gets 400 - 20 -
        ' 16 - 150 - 20 - 12 = 182.
        objLabel = New CLabel(rightColumn, objFont, objColor, rightColumnWidth)
        Me.Labels.Add(objLabel, "rightcolumn")

        '' Answer element height
        If Me.Labels("leftcolumn").Height > Me.Labels("rightcolumn").Height Then
            ' The row takes the taller of the two column labels, so long text in either column
            ' pushes the next row down.
            Me.Height = Me.Height + Me.Labels("leftcolumn").Height
        Else
            Me.Height = Me.Height + Me.Labels("rightcolumn").Height
        End If

    End Sub

    ''' <summary>
    ''' Walks tempLeft across the columns, adding each column width plus m_Indent. With left 0 and
    ''' the widths above, the match starts at 23, the left column at 42, the index at 195 and the
    ''' right column at 218.
    ''' </summary>
    Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer)

        Dim tempLeft As Integer = left

        '' Setup Number
        Me.NumberLabel.Left = (CInt(m_NumberWidth / 2)) + left - CInt(Me.NumberLabel.Width / 2)
        Me.NumberLabel.Top = top
        tempLeft = left + m_NumberWidth + m_Indent

        '' Setup Match character
        Me.Labels("match").Left = tempLeft + (m_MatchWidth \ 2) - (Me.Labels("match").Width \ 2)
        Me.Labels("match").Top = top

        '' Setup matchline in question
        Me.MatchLine.X1 = tempLeft
        ' The line spans 80% of the match column, so 16 gives CInt(12.8) = 13 pixels, and it sits
        ' at the bottom edge of the match label.
        Me.MatchLine.X2 = tempLeft + CInt(m_MatchWidth * 0.8)
        Me.MatchLine.Y1 = top + Me.Labels("match").Height
        Me.MatchLine.Y2 = top + Me.Labels("match").Height
        tempLeft = tempLeft + m_MatchWidth + m_Indent

        '' Setup leftcolumn text
        Me.Labels("leftcolumn").Left = tempLeft
        Me.Labels("leftcolumn").Top = top
        tempLeft = tempLeft + m_LeftColumnWidth + m_Indent

        '' Setup index characters
        Me.Labels("index").Left = tempLeft + m_IndexWidth - Me.Labels("index").Width
        ' The Left set just above right-aligns the index against the end of its column, so indexes
        ' of different lengths line up on their right edge.
        Me.Labels("index").Top = top
        tempLeft = tempLeft + m_IndexWidth + m_Indent

        '' Setup rightcolumn text
        Me.Labels("rightcolumn").Left = tempLeft
        Me.Labels("rightcolumn").Top = top

    End Sub

    Public Overrides Sub Draw _
     (ByVal objGraphics As Graphics, _
      ByVal zoom As Single, _
      ByVal key As Boolean, _
      ByVal leftOffset As Integer, _
      ByVal topOffset As Integer, _
      ByVal objStringFormat As StringFormat)

        Dim objLabel As CLabel

        '' Draw the number label
        Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)

        '' Draw the matchline
        Me.MatchLine.Draw(objGraphics, zoom, leftOffset, topOffset)

        '' Draw labels
        For Each objLabel In Me.Labels
            ' Only the match character is the answer, so it is drawn only in key mode, while the
            ' match line and the other labels are always drawn.
            If objLabel.Key = "match" Then
                If key = True Then
                    objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
                End If
            Else
                objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If
        Next

    End Sub

End Class

''' <summary>
''' One row of an ordering question: a number, a slot for the order answer with a line under it, and
''' the item text.
''' </summary>
Public Class OrderElement
    Inherits DocElement

    Private Line As New Line
    Private m_NumberWidth As Integer
    ''' <summary>
    ''' Given by the caller rather than measured, so every row built with the same value lines up.
    ''' </summary>
    Private m_OrderWidth As Integer
    Private m_Indent As Integer = 3

    Public Sub New(ByVal number As String, ByVal order As String, ByVal item As String, ByVal width As Integer, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal orderItemWidth As Integer)

        Me.NumberLabel = New CLabel(number, objFont, objColor)

        '' Width of the number portion of the match
        m_NumberWidth = Utilities.GetExactStringWidth("10.", Me.NumberLabel.Font)
        '' Width of order char
        m_OrderWidth = orderItemWidth

        ' The order answer uses the key colour and wraps to the slot width.
        Dim objLabel As New CLabel(order, objFont, objKeyColor, orderItemWidth)
        Me.Labels.Add(objLabel, "order")

        ' The item text gets what is left after the number, the order slot and two 3-pixel gaps,
        ' so width 400, number 20 and slot 30 give 400 - 20 - 3 - 30 - 3 = 344.
        Dim itemWidth As Integer = width - m_NumberWidth - m_Indent - m_OrderWidth - m_Indent
        objLabel = New CLabel(item, objFont, objColor, itemWidth)

        Me.Labels.Add(objLabel, "item")

        '' Answer element height
        Me.Height = Me.Height + Me.Labels("item").Height

    End Sub

    Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer)

        '' Underline descent
        Dim descent As Integer = CInt(Me.NumberLabel.Height * 0.1)

        ' The line sits 10% of the number label's height above the bottom of the order label, so a
        ' 20-pixel number and a 20-pixel order label put it at top + 18.
        Dim tempLeft As Integer = left

        '' Setup Number
        Me.NumberLabel.Left = (CInt(m_NumberWidth / 2)) + left - CInt(Me.NumberLabel.Width / 2)
        Me.NumberLabel.Top = top
        tempLeft = left + m_NumberWidth + m_Indent

        '' Setup Order char (numeric)
        Me.Labels("order").Left = tempLeft + (m_OrderWidth \ 2) - (Me.Labels("order").Width \ 2)
        Me.Labels("order").Top = top

        '' Setup char Line beneath order char
        Me.Line.X1 = tempLeft
        ' The line covers 80% of the slot, so a 30-pixel slot gives a 24-pixel line.
        Me.Line.X2 = tempLeft + CInt(m_OrderWidth * 0.8)
        Me.Line.Y1 = top + Me.Labels("order").Height - descent
        Me.Line.Y2 = top + Me.Labels("order").Height - descent
        tempLeft = tempLeft + m_OrderWidth + m_Indent

        '' Setup item text
        Me.Labels("item").Left = tempLeft
        Me.Labels("item").Top = top

    End Sub

    Public Overrides Sub Draw _
     (ByVal objGraphics As Graphics, _
      ByVal zoom As Single, _
      ByVal key As Boolean, _
      ByVal leftOffset As Integer, _
      ByVal topOffset As Integer, _
      ByVal objStringFormat As StringFormat)

        Dim objLabel As CLabel

        '' Draw the number label
        Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)

        '' Draw the underline to write answer on
        Me.Line.Draw(objGraphics, zoom, leftOffset, topOffset)

        '' Draw labels
        For Each objLabel In Me.Labels
            ' The order answer appears only in key mode; the underline is drawn in both modes so
            ' the answer can be written on it.
            If objLabel.Key = "order" Then
                If key = True Then
                    objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
                End If
            Else
                objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If
        Next

    End Sub

End Class

''' <summary>
''' A block of wrapped text with no number; its Height is set, not added to, from its single label.
''' </summary>
Public Class TextElement
    Inherits DocElement

    Private _maxNumberWidth As Integer

    Public Property MaxNumberWidth() As Integer
        Get
            Return _maxNumberWidth
        End Get
        Set(ByVal Value As Integer)
            _maxNumberWidth = Value
        End Set
    End Property

    Public Sub New(ByVal text As String, ByVal width As Integer, ByVal objFont As Font, ByVal objColor As Color)

        Dim objLabel As New CLabel(text, objFont, objColor, width)
        ' Draw paints every label, so this text looks the same with or without the key.
        Me.Labels.Add(objLabel, "question")

        '' Answer element height
        Me.Height = objLabel.Height

    End Sub

    Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer)
        ''setup LabelQuestion
        Me.Labels("question").Left = left
        Me.Labels("question").Top = top

    End Sub

    Public Overrides Sub Draw _
     (ByVal objGraphics As Graphics, _
      ByVal zoom As Single, _
      ByVal key As Boolean, _
      ByVal leftOffset As Integer, _
      ByVal topOffset As Integer, _
      ByVal objStringFormat As StringFormat)

        Dim objLabel As CLabel

        '' Draw Labels
        For Each objLabel In Me.Labels
            objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Next

    End Sub
End Class
End Namespace
