Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix
Public Class CAnsShtHeader

    Private m_strModuleName As String

    Private Labels As CLabelCollection
    Private Lines As CLineCollection
    Private LineColor As Color
    Private LineWidth As Integer
    Private Rect As Rectangle

    Private _height As Integer

    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    ''' <summary>
    ''' Draws in a fixed order, so later parts paint over earlier ones: labels, then the optional
    ''' border rectangle, then lines.
    ''' </summary>
    Public Sub Draw(ByVal objGraphics As Graphics, _
            ByVal sngZoom As Single, _
            ByVal blnKey As Boolean, _
            ByVal intLeftOffset As Integer, _
            ByVal intTopOffset As Integer, _
            ByVal objStringFormat As StringFormat, _
            ByVal blnDrawToPrinter As Boolean)

        Dim objLabel As CLabel
        Dim objLine As CLine
        Dim objPen As Pen
        Dim sngHeight As Single
        Dim sngLeft As Single
        Dim sngTop As Single
        Dim sngWidth As Single

        Try
            For Each objLabel In Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, _
                    objStringFormat)
            Next

            ' An all-zero Rect means no border is drawn.
            If Not Rect.IsEmpty Then
                ' Page coordinates are scaled first and the offset is subtracted afterwards, so
                ' offsets are in zoomed units. For example, 100 at zoom 1.5 with offset 20 gives
                ' 130.
                sngLeft = Rect.Left * sngZoom - intLeftOffset
                sngTop = Rect.Top * sngZoom - intTopOffset
                sngWidth = Rect.Width * sngZoom
                sngHeight = Rect.Height * sngZoom
                objPen = New Pen(LineColor, LineWidth)
                objGraphics.DrawRectangle(objPen, sngLeft, sngTop, sngWidth, sngHeight)
            End If

            For Each objLine In Lines
                objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)

        End Try
    End Sub

End Class
End Namespace
