Namespace ZallaLor.TalneRix
''' <summary>
''' One question number followed by up to 15 rows, each pairing a numbered left-column entry with
''' the lettering of its match.
''' </summary>
Public Class AnswerSheetMatching
    Inherits AnswerSheetItem

#Region "Declarations"
    Public NumberLabel As CLabel
    Public Elements As New AnswerSheetElementsCollection
    Private _maxNumberWidth As Integer
    Private _maxWidth As Integer
#End Region

#Region "Properties"
    Public Property MaxNumberWidth() As Integer
        Get
            Return (Me._maxNumberWidth)
        End Get

        Set(ByVal Value As Integer)
            Me._maxNumberWidth = Value
        End Set
    End Property
    Public Property MaxWidth() As Integer
        Get
            Return (Me._maxWidth)
        End Get

        Set(ByVal Value As Integer)
            Me._maxWidth = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, _
    ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, _
    ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer, _
    ByVal elementNumberingStyle As String, _
    ByVal secondaryElementNumberingStyle As String)

        Dim i As Integer
        Dim j As Integer
        Dim string1 As String
        Dim objAnswerSheetElement As AnswerSheetElement
        'Get current width of answer element column
        Dim elementWidth As Integer
        Dim elementNumber As String
        'Set type to Matching
        Me.Type = "Matching"
        'Set max number width
        Me.MaxNumberWidth = maxNumberWidth
        'Set max width
        Me.MaxWidth = columnWidth
        Dim OrderElementLeft As String
        Dim OrderElementRight As String
        Dim matchingItem As ItemMatching = CType(objDataItem, ItemMatching)
        ' Uses the caller's column width before it is reduced. Further down, the number width
        ' parameter becomes the width of "a", which each row receives, while Me.MaxNumberWidth
        ' keeps the caller's value.
        elementWidth = columnWidth - maxNumberWidth - 10
        Dim number As String = matchingItem.QuestionNumber.ToString + "."
        'Create question number label
        Me.NumberLabel = New CLabel(number, objFont, objColor)
        'Set width of the elements
        columnWidth = columnWidth - maxNumberWidth - 20
        'Indent the answers based on the maximum width
        maxNumberWidth = Utilities.GetStringWidth("a", objFont)

        'Add new element for the matching item
        OrderElementLeft = String.Empty
        OrderElementRight = String.Empty
        ' Exactly 15 slots are read. LeftColumn must hold 15 strings that are not Nothing, and
        ' Match must hold 15 entries.
        For i = 0 To 14
            'Add a new Element for each item
            'Set leading number of element to number formatted by Order Element Numbering Style
            If Not matchingItem.LeftColumn.Item(i).Trim = String.Empty Then
                ' j counts only non-blank left entries, so numbering has no gaps, while the match
                ' is still read from the same slot i.
                j = j + 1
                ' The left label is j in the primary style followed by a period.
                OrderElementLeft = _
                    Utilities.GetElementNumberingFromNumber(j.ToString, _
                        elementNumberingStyle) + "."

                'Secondary element numbering of the matching answer
                OrderElementRight = _
                    Utilities.GetElementNumberingFromLetter( _
                        matchingItem.Match.Item(i), _
                        secondaryElementNumberingStyle)

                ' A row holds only the two labels, the left number and the match lettering, with
                ' no entry text.
                objAnswerSheetElement = New AnswerSheetOrderElement( _
                    OrderElementLeft, _
                    OrderElementRight, _
                    elementWidth, _
                    objFont, _
                    objColor, _
                    objKeyColor, _
                    maxNumberWidth)

                Me.Elements.Add(objAnswerSheetElement)
                ' Spacing follows every row, the last one included.
                Me.Height += objAnswerSheetElement.Height + elementSpacing
            End If
        Next

        'Set height of answer sheet element
        'If question number is taller than all list items, use height of question number
        If Me.NumberLabel.Height > Me.Height Then
            ' Reached when every left slot is blank, since Height is then still 0.
            Me.Height = Me.NumberLabel.Height
        End If
    End Sub
#End Region

#Region "Methods"
    Public Overrides Sub SetLocation( _
     ByVal left As Integer, _
     ByVal top As Integer, _
     ByVal elementSpacing As Integer, _
     ByVal footerTop As Integer)

        Dim i As Integer
        Dim objAnswerSheetElement As AnswerSheetElement

        Dim currentTop As Integer = top

        'Set the location of the number
        Me.NumberLabel.Left = (left + Me.MaxNumberWidth - Me.NumberLabel.Width)
        Me.NumberLabel.Top = top

        ' Rows start 5 past the right edge of the number column, to which the number label is
        ' right-aligned.
        Dim indent As Integer = left + MaxNumberWidth + 5

        'For each of the items set the location
        For i = 0 To Me.Elements.Count - 1
            objAnswerSheetElement = CType(Me.Elements(i), AnswerSheetElement)
            objAnswerSheetElement.SetLocation(indent, currentTop)
            'Increment top
            currentTop = currentTop + objAnswerSheetElement.Height + elementSpacing
        Next

    End Sub

    Public Overrides Sub Draw( _
     ByVal objGraphics As Graphics, _
     ByVal zoom As Single, _
     ByVal key As Boolean, _
     ByVal leftOffset As Integer, _
     ByVal topOffset As Integer, _
     ByVal objStringFormat As StringFormat)

        Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)

        Dim objAnswerSheetElement As AnswerSheetElement
        For Each objAnswerSheetElement In Me.Elements
            objAnswerSheetElement.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
        Next
    End Sub
#End Region

End Class
End Namespace
