Namespace ZallaLor.TalneRix
''' <summary>
''' Draws the header in this order: labels, then the optional border rectangle, then lines.
''' </summary>
Public Class AnswerSheetHeader
    Private Labels As LabelCollection
    Private Lines As LineCollection
    Private LineColor As Color
    Private LineWidth As Integer
    ''' <summary>
    ''' Rect is in unzoomed units; Rectangle.IsEmpty is true only when all its fields are zero, and
    ''' then no border is drawn.
    ''' </summary>
    Private Rect As Rectangle

    Private _height As Integer
#Region "Properties"
    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Labels, border and lines all get the same zoom and offsets, so they stay aligned; each
    ''' offset is subtracted after scaling, so offsets are in zoomed units.
    ''' </summary>
    Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer, _
                    ByVal objStringFormat As StringFormat)
        Dim l As CLabel
        Dim line As Line
        For Each l In Labels
            l.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Next
        'draw the border rectangle if necessary
        If Rect.IsEmpty = False Then
            ' For example, Rect.Left 100 with zoom 1.5 and leftOffset 20 gives a left edge of 130.
            Dim left As Single = (Rect.Left * zoom) - leftOffset
            Dim top As Single = (Rect.Top * zoom) - topOffset
            Dim width As Single = Rect.Width * zoom
            Dim myheight As Single = Rect.Height * zoom
            ' The pen width is LineWidth without zoom, so the border keeps one thickness at any
            ' zoom; Using disposes the pen after drawing.
            Using objPen As New Pen(LineColor, CType(LineWidth, Single))
                objGraphics.DrawRectangle(objPen, left, top, width, myheight)
            End Using
        End If
        For Each line In Lines
            line.Draw(objGraphics, zoom, leftOffset, topOffset)
        Next
    End Sub

End Class
End Namespace
