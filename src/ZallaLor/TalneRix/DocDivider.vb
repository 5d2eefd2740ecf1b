' Makes a horizontal divider rule for the document pane. The constructor reserves vertical space
' for the rule, SetLocation fixes its end points once the layout position is known, and Draw
' paints it.
Namespace ZallaLor.TalneRix

    ''' <summary>
    ''' Document divider for text example document pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DocDivider
        Inherits DocumentItem

#Region "Public Objects"

        Private Line As Line = New Line
        Private Length As Integer = 0

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal length As Integer, ByVal lineWidth As Integer, ByVal objColor As Drawing.Color)
            Me.Type = "Divider"
            Me.Length = length
            Dim item As ItemDivider = CType(objDataItem, ItemDivider)

            ' Height grows by 2 above the rule, by the line width, and by 2 below it, so a 1-pixel
            ' line adds 5.
            Me.Height += 2
            Me.Line.Width = lineWidth
            Me.Line.Color = objColor
            Me.Height += Me.Line.Width
            Me.Height += 2
        End Sub

        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
            ' This 2 matches the top margin added in the constructor, so the rule lies inside the
            ' band reserved for it.
            top += 2
            Me.Line.X1 = left
            Me.Line.X2 = left + Me.Length
            Me.Line.Y1 = top
            Me.Line.Y2 = top
        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
            Me.Line.Draw(objGraphics, zoom, leftOffset, topOffset)
        End Sub

    End Class
End Namespace
