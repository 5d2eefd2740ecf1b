Namespace ZallaLor.TalneRix
''' <summary>
''' One question number followed by up to 15 numbered entries, one for each non-blank list slot.
''' </summary>
Public Class AnswerSheetList
    Inherits AnswerSheetItem

#Region "Declarations"
    Public NumberLabel As CLabel
    Public Elements As New AnswerSheetElementsCollection
    Private _maxNumberWidth As Integer

    Private _maxwidth As Integer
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
            Return (Me._maxwidth)
        End Get

        Set(ByVal Value As Integer)
            Me._maxwidth = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
     ByVal objColor As Color, ByVal objKeyColor As Color, ByVal maxNumberWidth As Integer, _
     ByVal elementSpacing As Integer, ByVal elementNumberingStyle As String)

        Dim i As Integer
        Dim j As Integer
        Dim string1 As String
        Dim objAnswerSheetElement As AnswerSheetElement
        'Get current width of answer element column
        Dim elementWidth As Integer
        Dim elementNumber As String
        'Set type to list
        Me.Type = "List"
        'Set max number width
        Me.MaxNumberWidth = maxNumberWidth
        'Set max width
        Me.MaxWidth = columnWidth
        Dim listItem As ItemList = CType(objDataItem, ItemList)
        ' Uses the caller's column width before it is reduced below. The number width parameter is
        ' later replaced by the width of "a", while Me.MaxNumberWidth keeps the caller's value.
        elementWidth = columnWidth - maxNumberWidth - 10
        Dim number As String = listItem.QuestionNumber.ToString + "."
        'Create question number label
        Me.NumberLabel = New CLabel(number, objFont, objColor)
        'Set width of the elements
        columnWidth = columnWidth - maxNumberWidth - 20
        'Indent the answers based on the maximum width
        maxNumberWidth = Utilities.GetStringWidth("a", objFont)

        'Create a element and add to elements collection for each item
        For i = 0 To 14
            ' Exactly 15 slots are read, so ListItems must hold at least 15 strings that are not
            ' Nothing, since Trim is called on each. Blank or whitespace-only slots are skipped.
            If Not listItem.ListItems.Item(i).Trim = String.Empty Then
                ' j counts only the kept slots, so blanks leave no gaps: text in slots 0, 2 and 5
                ' is numbered as 1, 2 and 3 in the chosen style.
                j += 1
                elementNumber = Utilities.GetElementNumberingFromNumber(j.ToString, elementNumberingStyle)
                string1 = listItem.ListItems.Item(i)
                objAnswerSheetElement = New AnswerSheetListElement(elementNumber, string1, elementWidth, objFont, _
                 objColor, objKeyColor, maxNumberWidth)
                Me.Elements.Add(objAnswerSheetElement)
                ' Spacing follows every entry, the last one included.
                Me.Height += objAnswerSheetElement.Height + elementSpacing
            End If
        Next

        'Set height of answer sheet element
        'If question number is taller than all list items, use height of question number
        If Me.NumberLabel.Height > Me.Height Then
            ' Reached when every slot is blank, since Height is then still 0.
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
        Dim objAnswersheetElement As AnswerSheetElement

        Dim currentTop As Integer = top
        ' Entries start 5 past the right edge of the number column, to which the number label is
        ' right-aligned.
        Dim indent As Integer = left + Me.MaxNumberWidth + 5

        'Set the location of the number
        Me.NumberLabel.Left = (left + Me.MaxNumberWidth - Me.NumberLabel.Width)
        Me.NumberLabel.Top = top

        'For each of the items set the location
        For i = 0 To Me.Elements.Count - 1
            objAnswersheetElement = CType(Me.Elements(i), AnswerSheetElement)
            objAnswersheetElement.SetLocation(indent, currentTop)
            'Increment top
            currentTop = currentTop + objAnswersheetElement.Height + elementSpacing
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

        Dim objAnswersheetElement As AnswerSheetElement
        For Each objAnswersheetElement In Me.Elements
            objAnswersheetElement.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
        Next
    End Sub
#End Region

End Class
End Namespace
