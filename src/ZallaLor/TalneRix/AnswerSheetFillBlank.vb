Namespace ZallaLor.TalneRix
''' <summary>
''' One question number followed by a numbered entry for each blank word, stacked top to bottom.
''' </summary>
Public Class AnswerSheetFillBlank
    Inherits AnswerSheetItem

#Region "Declarations"
    Public NumberLabel As CLabel
    Public AnswerLabel As CLabel
    Public Lines As New LineCollection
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
    Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
     ByVal objColor As Color, ByVal objKeyColor As Color, ByVal maxNumberWidth As Integer, _
     ByVal elementSpacing As Integer)

        Dim i As Integer
        Dim string1 As String
        Dim objAnswerSheetElement As AnswerSheetElement
        'Get current width of answer element column
        Dim elementWidth As Integer
        Dim elementNumber As String
        'Set type to fill-in-the-blank
        Me.Type = "Fill-in-the-Blanks"
        'Set max number width
        Me.MaxNumberWidth = maxNumberWidth
        'Set max width
        Me.MaxWidth = columnWidth
        Dim fibItem As ItemFillBlank = CType(objDataItem, ItemFillBlank)
        ' Uses the caller's column width before columnWidth is reduced below; a column of 300 with
        ' a number width of 40 gives entries 250 wide.
        elementWidth = columnWidth - maxNumberWidth - 10
        Dim number As String = fibItem.QuestionNumber.ToString + "."
        'Create question number label
        Me.NumberLabel = New CLabel(number, objFont, objColor)
        'Set width of the elements
        columnWidth = columnWidth - maxNumberWidth - 20
        'Indent the answers based on the maximum width
        maxNumberWidth = Utilities.GetStringWidth("a", objFont)

        'Create a element and add to elements collection for each item
        For i = 0 To fibItem.Words.Items.Count - 1
            ' Entries are always numbered 1, 2, 3 as plain digits; this type takes no numbering
            ' style.
            elementNumber = (i + 1).ToString
            string1 = fibItem.Words.Items(i).ToString

            ' By now maxNumberWidth holds the width of "a", not the caller's value.
            ' Me.MaxNumberWidth was set first and keeps the caller's value for SetLocation.
            objAnswerSheetElement = New AnswerSheetListElement(elementNumber, string1, elementWidth, objFont, _
             objColor, objKeyColor, maxNumberWidth)
            Me.Elements.Add(objAnswerSheetElement)
            ' Spacing is added after every entry, the last one included, so three entries 16 tall
            ' with spacing 4 give 60.
            Me.Height += objAnswerSheetElement.Height + elementSpacing
        Next

        'Set height of answer sheet element
        'If question number is taller than all list items, use height of question number
        If Me.NumberLabel.Height > Me.Height Then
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

        'Get coordinates for parent element
        Dim currentTop As Integer = top
        ' The number is right-aligned to left + MaxNumberWidth, and entries start 5 past that
        ' edge; left 20 and a width of 30 put them at 55.
        Dim indent As Integer = left + Me.MaxNumberWidth + 5
        'Set the location of the number
        Me.NumberLabel.Left = left + Me.MaxNumberWidth - Me.NumberLabel.Width
        Me.NumberLabel.Top = top

        'For each of the items set the location
        For i = 0 To Me.Elements.Count - 1
            ' Each step adds the same height plus spacing that the constructor summed, so the
            ' entries fill exactly Height.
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
