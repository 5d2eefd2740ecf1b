' Lays out one numbered entry with a short blank beside it and a text label in the key color that
' Draw paints only when key is True. Construction matches the list element: it measures the text,
' limits it to the space after the number column and adds its height to Height. SetLocation must
' run before Draw, since it sets every label and line position.
Namespace ZallaLor.TalneRix
    Public Class AnswerSheetOrderElement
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
                ' Text width is limited to what remains after the number column.
                width = width - maxNumberWidth
            End If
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
            ' Same centering as the list element; CInt rounds halves to even, so a 25-wide label
            ' shifts left by 12, not 13.
            Me.NumberLabel.Left = left + CInt(Me.MaxNumberWidth / 2) - CInt(Me.NumberLabel.Width / 2)
            Me.NumberLabel.Top = top
            Me.TextLabel.Left = left + Me.MaxNumberWidth + offset
            Me.TextLabel.Top = top
            ' The blank is as wide as the string "10" in the text font, so it fits a two-character
            ' entry.
            Dim actualWidth As Integer = Utilities.GetStringWidth("10", Me.TextLabel.Font)
            Me.Line.X1 = left + Me.MaxNumberWidth + offset
            Me.Line.X2 = Me.Line.X1 + actualWidth
            ' The blank sits two pixels above the text label's bottom, slightly higher than the
            ' list element's rule.
            Me.Line.Y1 = top + Me.TextLabel.Height - 2
            Me.Line.Y2 = top + Me.TextLabel.Height - 2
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
