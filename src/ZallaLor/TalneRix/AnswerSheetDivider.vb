' Draws a horizontal rule between answer sheet items. The constructor reserves its height as the
' line width plus a 2-pixel margin above and below. SetLocation gives both endpoints the same y so
' the line is level, and Draw paints that line.
Namespace ZallaLor.TalneRix
Public Class AnswerSheetDivider
    Inherits AnswerSheetItem


    Private Line As New Line
    Private Length As Integer = 0


#Region "Constructor"
    Public Sub New(ByVal objDataItem As DataItem, ByVal length As Integer, ByVal lineWidth As Integer, ByVal objColor As Color)
        Type = "Divider"
        Me.Length = length

        Dim objElementDivider As ItemDivider = CType(objDataItem, ItemDivider)
        'Set height to 2px above and below line width
        Me.Height += 2
        'Set up the line for the divider
        Me.Line.Width = lineWidth
        Me.Line.Color = objColor

        Me.Height += Me.Line.Width
        ' With a line width of 3 the height comes to 2 + 3 + 2 = 7.
        Me.Height += 2
    End Sub
#End Region

#Region "Methods"
    Public Overrides Sub SetLocation( _
     ByVal left As Integer, _
     ByVal top As Integer, _
     ByVal elementSpacing As Integer, _
     ByVal footerTop As Integer)

        ' Skips the 2-pixel top margin reserved in the constructor.
        top += 2

        Me.Line.X1 = left
        Me.Line.X2 = left + Me.Length
        Me.Line.Y1 = top
        Me.Line.Y2 = top

    End Sub

    Public Overrides Sub Draw( _
     ByVal objGraphics As Graphics, _
     ByVal zoom As Single, _
     ByVal key As Boolean, _
     ByVal leftOffset As Integer, _
     ByVal topOffset As Integer, _
     ByVal objStringFormat As StringFormat)

        Me.Line.Draw(objGraphics, zoom, leftOffset, topOffset)

    End Sub
#End Region

End Class
End Namespace
