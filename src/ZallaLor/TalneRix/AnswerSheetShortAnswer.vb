' Builds the answer-sheet entry for a short-answer item: a right-aligned question number, a set of
' blank writing lines and the answer text in the key color. The constructor reads the item's
' answer, number and line count, measures the answer, and grows Height by whichever is taller, the
' answer text or the lines. SetLocation stacks the lines below the number, and Draw paints either
' the blank lines or the answer, never both.
Namespace ZallaLor.TalneRix
    Public Class AnswerSheetShortAnswer
        Inherits AnswerSheetItem

#Region "Public Variables"
        Public NumberLabel As CLabel
        Public AnswerLabel As CLabel
        Public Lines As New LineCollection
#End Region

#Region "Private Variables"
        Private _maxNumberWidth As Integer
        Private _maxWidth As Integer
#End Region

#Region "Public Properties"
        Public Property MaxNumberWidth() As Integer
            Get
                Return _maxNumberWidth
            End Get
            Set(ByVal Value As Integer)
                _maxNumberWidth = Value
            End Set
        End Property
        Public Property MaxWidth() As Integer
            Get
                Return _maxWidth
            End Get
            Set(ByVal Value As Integer)
                _maxWidth = Value
            End Set
        End Property
#End Region

#Region "Public Methods"
        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color, ByVal objKeyColor As System.Drawing.Color, ByVal maxNumberWidth As Integer, ByVal elementSpacing As Integer)
            MyBase.New()
            Dim idx As Integer
            Dim maxLines As Integer
            Dim answerWidth As Integer
            Dim line As Line
            Type = "Short Answer"
            Me.MaxNumberWidth = maxNumberWidth
            Me.MaxWidth = columnWidth
            ' The data item must be an ItemShortAnswer; the cast raises an exception for any other
            ' type.
            Dim objItemShortAnswer As ItemShortAnswer = CType(objDataItem, ItemShortAnswer)
            answerWidth = 0
            Dim strAnswer As String = objItemShortAnswer.Answer
            Dim strNumber As String = objItemShortAnswer.QuestionNumber.ToString & "."
            NumberLabel = New CLabel(strNumber, objFont, objColor)
            ' The answer may use the column less the number column and a 20-pixel margin.
            columnWidth = columnWidth - maxNumberWidth - 20
            AnswerLabel = New CLabel(strAnswer, objFont, objKeyColor)
            answerWidth = Utilities.GetStringWidth(AnswerLabel.Text, objFont)
            If answerWidth < columnWidth Then
                AnswerLabel.Width = answerWidth
            Else
                AnswerLabel.Width = columnWidth
            End If
            AnswerLabel.Height = Utilities.GetMultiLineStringHeight(AnswerLabel.Text, objFont, AnswerLabel.Width)
            idx = 0
            For idx = 0 To objItemShortAnswer.NumberOfLines - 1
                line = New Line
                line.Color = objColor
                Lines.Add(line)
            Next
            ' This is a height in pixels, not a count: for example, 3 lines, a 15-pixel number
            ' label and spacing 5 give 3 × 20 = 60.
            maxLines = Lines.Count * (NumberLabel.Height + elementSpacing)
            ' Height grows by the taller of the answer text and the block of lines, so the entry
            ' fits whichever one Draw shows.
            If AnswerLabel.Height > maxLines Then
                Me.Height = Me.Height + AnswerLabel.Height
            Else
                Me.Height = Me.Height + maxLines
            End If
        End Sub
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
            Dim idx As Integer
            ' Right-aligns the number against the end of the number column.
            NumberLabel.Left = left + Me.MaxNumberWidth - NumberLabel.Width
            NumberLabel.Top = top
            AnswerLabel.Left = left + Me.MaxNumberWidth + 10
            AnswerLabel.Top = top
            For idx = 0 To Lines.Count - 1
                ' The first line sits one label height below the top, and each later one adds the
                ' element spacing as well; with height 15 and spacing 5, the lines fall at top +
                ' 15, 35 and 55.
                If idx = 0 Then
                    top = top + NumberLabel.Height
                Else
                    top = top + NumberLabel.Height + elementSpacing
                End If
                Lines(idx).X1 = left + Me.MaxNumberWidth + 5
                ' Lines run from 5 pixels past the number column to left + MaxWidth - 5.
                Lines(idx).X2 = Lines(idx).X1 + (Me.MaxWidth - Me.MaxNumberWidth - 10)
                Lines(idx).Y1 = top
                Lines(idx).Y2 = top
            Next
        End Sub
        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
            NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            ' Without key the blank lines are drawn; with key the answer label takes their place.
            If Not key Then
                For Each line As Line In Lines
                    line.Draw(objGraphics, zoom, leftOffset, topOffset)
                Next
            Else
                AnswerLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If
        End Sub
#End Region

    End Class
End Namespace
