Namespace ZallaLor.TalneRix
''' <summary>
''' Question number plus either ruled lines on the blank sheet or the answer text on the key. Both
''' take the same Height.
''' </summary>
Public Class AnswerSheetLongAnswer
    Inherits AnswerSheetItem

#Region "Declarations"
    Public NumberLabel As CLabel
    Public AnswerLabel As CLabel
    Public Lines As New LineCollection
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
     ByVal elementSpacing As Integer, ByVal pageHeight As Integer)

        Dim i As Integer
        Dim line As Line
        'Create answer word to size answer area
        Dim answer As String
        'Get exact width of answer word
        Dim exactAnswerWidth As Integer = 0
        'Get height of this area
        Dim exactAnswerHeight As Integer
        'Get the maximum number of lines based on the page size
        Dim maxLines As Integer
        'Height of all lines
        Dim itemHeight As Integer
        'Set the singleLine height
        Dim singleLineHeight As Integer

        'Set type to long answer
        Me.Type = "Long Answer"
        'Set max number width
        Me.MaxNumberWidth = maxNumberWidth
        'Set max width
        Me.MaxWidth = columnWidth
        Dim longAnswerItem As ItemLongAnswer = CType(objDataItem, ItemLongAnswer)

        answer = longAnswerItem.Answer

        'Create question number label
        Dim number As String = longAnswerItem.QuestionNumber.ToString + "."
        Me.NumberLabel = New CLabel(number, objFont, objColor)

        'Set width of the elements
        columnWidth = columnWidth - maxNumberWidth - 20

        'size each line of text
        Me.AnswerLabel = New CLabel(answer, objFont, objKeyColor)

        'Size the box based on the answer field.  For email, this will work out nicely
        exactAnswerWidth = Utilities.GetStringWidth(Me.AnswerLabel.Text, objFont)

        ' The width is capped at the column less the number width and 20; a column of 400 with a
        ' number width of 30 caps it at 350.
        If exactAnswerWidth < columnWidth Then
            Me.AnswerLabel.Width = exactAnswerWidth
        Else
            Me.AnswerLabel.Width = columnWidth
        End If

        ' The height is measured at the width chosen above.
        Me.AnswerLabel.Height = Utilities.GetMultiLineStringHeight _
         (Me.AnswerLabel.Text, objFont, Me.AnswerLabel.Width)

        'Get the height of the answer area and set through AnswerSheetItem
        maxLines = 0
        singleLineHeight = Utilities.GetSingleLineStringHeight("Aj", objFont)

        ' PageSize counts quarter pages of ruled space, with integer division throughout.
        ' pageHeight 1000, PageSize 2, line height 16 and spacing 4 give (250 * 2) \ 20 = 25
        ' lines; PageSize 0 gives none.
        maxLines = ((pageHeight \ 4) * longAnswerItem.PageSize) \ (singleLineHeight + elementSpacing)
        'Set default size below multiply number
        itemHeight = (maxLines * (singleLineHeight + elementSpacing))

        'Create lines
        For i = 0 To maxLines - 1
            line = New Line(objColor)
            Me.Lines.Add(line)
        Next
        'Set height of answer sheet item
        If Me.AnswerLabel.Height > itemHeight Then
            ' The taller of the answer text and the ruled block wins, so the key and the blank
            ' sheet take the same space.
            Me.Height += Me.AnswerLabel.Height
        Else
            Me.Height += itemHeight
        End If

    End Sub
#End Region

#Region "Functions"
    Public Overrides Sub SetLocation( _
     ByVal left As Integer, _
     ByVal top As Integer, _
     ByVal elementSpacing As Integer, _
     ByVal footerTop As Integer)

        Dim i As Integer
        'Get coordinates of the parent item
        'Set the location of the label and the answer label
        Me.NumberLabel.Left = (left + Me.MaxNumberWidth - Me.NumberLabel.Width)
        Me.NumberLabel.Top = top

        Me.AnswerLabel.Left = left + MaxNumberWidth + 10
        Me.AnswerLabel.Top = top
        'Set the location of the interior lines
        'If its after the band, do not set location
        For i = 0 To Me.Lines.Count - 1
            ' Lines are placed only while the running top is above footerTop - 10. Past that the
            ' loop stops and the remaining lines are not moved.
            If top > footerTop - 10 Then
                Exit For
            End If
            ' The first line sits one number-label height below the item top; each later line adds
            ' that height plus elementSpacing.
            If i = 0 Then
                top += Me.NumberLabel.Height
            Else
                top += Me.NumberLabel.Height + elementSpacing
            End If
            Me.Lines.Item(i).X1 = left + MaxNumberWidth + 5
            ' Lines are MaxWidth - MaxNumberWidth - 10 long: MaxWidth 400 and a number width of 30
            ' give 360.
            Me.Lines.Item(i).X2 = Me.Lines.Item(i).X1 + (MaxWidth - MaxNumberWidth - 10)
            Me.Lines.Item(i).Y1 = top
            Me.Lines.Item(i).Y2 = top
        Next
    End Sub

    Public Overrides Sub Draw( _
     ByVal objGraphics As Graphics, _
     ByVal zoom As Single, _
     ByVal key As Boolean, _
     ByVal leftOffset As Integer, _
     ByVal topOffset As Integer, _
     ByVal objStringFormat As StringFormat)

        Dim line As Line
        Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        ' The number is always drawn; the blank sheet gets only the lines and the key only the
        ' answer text.
        If Not key Then
            For Each line In Me.Lines
                line.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next
        Else
            Me.AnswerLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        End If
    End Sub
#End Region

End Class
End Namespace
