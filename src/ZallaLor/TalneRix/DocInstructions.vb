' Shows a block of instruction text wrapped to the column width. The item is exactly as tall as
' the wrapped text, SetLocation only moves the label, and Draw paints it the same way on the
' question sheet and on the answer key.
Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Document instructions for text example document pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DocInstructions
        Inherits DocumentItem

#Region "Public Objects"

        Public TextLabel As CLabel

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Drawing.Font, ByVal objColor As Drawing.Color)
            Me.Type = "Instructions"
            Dim objItem As ItemInstructions = CType(objDataItem, ItemInstructions)
            'Text Label
            TextLabel = New CLabel(objItem.Text, objFont, objColor, columnWidth)
            Me.Height = TextLabel.Height
        End Sub

        ''' <summary>
        ''' elementSpacing and footerTop are not used; the label's top-left corner is placed at the
        ''' given point.
        ''' </summary>
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
            TextLabel.Left = left
            TextLabel.Top = top
        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As Drawing.StringFormat)
            TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        End Sub

    End Class
End Namespace
