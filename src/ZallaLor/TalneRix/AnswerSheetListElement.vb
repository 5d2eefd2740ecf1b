' Lays out one numbered answer entry: a number label, a text label holding the answer in the key
' color, and a rule under the text that runs to the element's right edge. The constructor measures
' the labels and adds the text height to Height. SetLocation then places everything from a left
' and top, and Draw paints the text only when key is True.
Namespace ZallaLor.TalneRix
    Public Class AnswerSheetListElement
        Inherits AnswerSheetElement

#Region "Private Variables"
        Private TextLabel As CLabel
        Private Line As New Line
        Private MaxNumberWidth As Integer
        Private MaxWidth As Integer
#End Region

#Region "Public Methods"
        Public Sub New(ByVal number As String, ByVal text As String, ByVal width As Integer, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color, ByVal objKeyColor As System.Drawing.Color, ByVal maxNumberWidth As Integer)
            MyBase.New()
            Me.MaxNumberWidth = maxNumberWidth
            Me.MaxWidth = width
            If number <> String.Empty Then
                Me.NumberLabel = New CLabel(number, objFont, objColor)
                ' The number column's width is taken off the space left for the answer text.
                width = width - maxNumberWidth
            End If
            ' The label is first measured with the number; the lines below replace its text and
            ' width and recompute its height for the answer.
            Me.TextLabel = New CLabel(number, objFont, objColor)
            Me.TextLabel.Text = text
            Dim stringWidth As Integer = Utilities.GetStringWidth(text, objFont)
            If stringWidth < width Then
                Me.TextLabel.Width = stringWidth
            Else
                Me.TextLabel.Width = width
            End If
            Me.TextLabel.Height = Utilities.GetMultiLineStringHeight(Me.TextLabel.Text, objFont, Me.TextLabel.Width)
            Me.TextLabel.Font = objFont
            Me.TextLabel.Color = objKeyColor
            Me.Height = Me.Height + Me.TextLabel.Height
        End Sub
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer)
            Dim offset As Integer = 5
            ' Centers the number in its column; for example, left 100, MaxNumberWidth 40 and a
            ' label 18 wide give 100 + 20 - 9 = 111.
            Me.NumberLabel.Left = left + CInt(Me.MaxNumberWidth / 2) - CInt(Me.NumberLabel.Width / 2)
            Me.NumberLabel.Top = top
            Me.TextLabel.Left = left + Me.MaxNumberWidth + offset
            Me.TextLabel.Top = top

            Me.Line.X1 = left + Me.MaxNumberWidth + offset
            ' X2 works out to left + MaxWidth, so the rule ends at the element's right edge
            ' whatever the number width.
            Me.Line.X2 = Me.Line.X1 + (Me.MaxWidth - Me.MaxNumberWidth - offset)
            Me.Line.Y1 = top + Me.TextLabel.Height
            Me.Line.Y2 = top + Me.TextLabel.Height
        End Sub
        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
            Me.NumberLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Me.Line.Draw(objGraphics, zoom, leftOffset, topOffset)
            If key Then
                Me.TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            End If
        End Sub
#End Region

    End Class
End Namespace
