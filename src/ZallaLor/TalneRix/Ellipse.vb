' Models an ellipse mark with a position, a size, an outline color and a fill color, plus an Index
' and Key used by its collection. SetLocation or the position properties place it in unzoomed
' units. Draw scales by zoom, subtracts the scroll offsets and paints the fill and the outline
' separately, so one shape can appear open on one sheet and filled on another.
Imports System.ComponentModel.Design


Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Represents an ellipse that can be presented as an filled, open or no ellipse.
    ''' </summary>
    Public Class Ellipse
        ''' <summary>
        ''' Index and Key are set by the ellipse collection when the shape is added to it.
        ''' </summary>
        Private _intIndex As Integer
        Private _strKey As String = String.Empty
        Private _left As Integer
        Private _top As Integer
        Private _width As Integer
        Private _height As Integer
        Private _filled As Boolean
        Private _color As System.Drawing.Color = System.Drawing.Color.Black
        ''' <summary>
        ''' The fill color defaults to red and the outline to black until a caller sets them.
        ''' </summary>
        Private _fillColor As System.Drawing.Color = System.Drawing.Color.Red
        Private _visible As Boolean = True
        Public Property Index() As Integer
            Get
                Return _intIndex
            End Get
            Set(ByVal Value As Integer)
                _intIndex = Value
            End Set
        End Property
        Public Property Key() As String
            Get
                Return _strKey
            End Get
            Set(ByVal Value As String)
                _strKey = Value
            End Set
        End Property
        Public Property Top() As Integer
            Get
                Return _top
            End Get
            Set(ByVal Value As Integer)
                _top = Value
            End Set
        End Property
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal Value As Integer)
                _height = Value
            End Set
        End Property
        Public Property Width() As Integer
            Get
                Return _width
            End Get
            Set(ByVal Value As Integer)
                _width = Value
            End Set
        End Property
        Public Property Left() As Integer
            Get
                Return _left
            End Get
            Set(ByVal Value As Integer)
                _left = Value
            End Set
        End Property
        Public Property Filled() As Boolean
            Get
                Return _filled
            End Get
            Set(ByVal Value As Boolean)
                _filled = Value
            End Set
        End Property
        Public Property Color() As System.Drawing.Color
            Get
                Return _color
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _color = Value
            End Set
        End Property
        Public Property FillColor() As System.Drawing.Color
            Get
                Return _fillColor
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _fillColor = Value
            End Set
        End Property
        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal Value As Boolean)
                _visible = Value
            End Set
        End Property
        ''' <summary>
        ''' Leaves the size at zero and keeps the defaults above, so a caller must set Height and
        ''' Width before drawing.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(ByVal height As Integer, ByVal objColor As System.Drawing.Color, ByVal objFillColor As System.Drawing.Color, ByVal visible As Boolean, ByVal filled As Boolean)
            Me.Height = height
            ' Width copies height, so this constructor always makes a circle.
            Me.Width = height
            Color = objColor
            FillColor = objFillColor
            Me.Visible = visible
            Me.Filled = filled
        End Sub
        Public Sub SetLocation(ByVal left As Integer, ByVal top As Integer)
            Me.Left = left
            Me.Top = top
        End Sub
        ''' <summary>
        ''' fill lets the caller decide per sheet whether Filled marks are painted; the true/false
        ''' entry passes its key flag here.
        ''' </summary>
        Public Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal fill As Boolean)
            Dim objBrush As New System.Drawing.SolidBrush(_fillColor)
            Dim objPen As New System.Drawing.Pen(_color)
            Dim objRectangleF As System.Drawing.RectangleF
            ' Offsets are subtracted after scaling, so they are in zoomed units: left 100 at zoom
            ' 1.5 with offset 20 lands at 130.
            Dim xLeft As Single = _left * zoom - leftOffset
            Dim xTop As Single = _top * zoom - topOffset
            Dim xWidth As Single = _width * zoom
            Dim xHeight As Single = _height * zoom
            objRectangleF = New System.Drawing.RectangleF(xLeft, xTop, xWidth, xHeight)
            ' Filling needs both the caller's fill flag and Filled; Visible does not gate the
            ' fill, only the outline.
            If fill AndAlso _filled Then
                objGraphics.FillEllipse(objBrush, objRectangleF)
            End If
            ' The outline is drawn after the fill so it stays visible around the filled area.
            If _visible Then
                objGraphics.DrawEllipse(objPen, objRectangleF)
            End If
            ' The brush and pen are created on every call and released here.
            objBrush.Dispose()
            objPen.Dispose()
        End Sub
    End Class
End Namespace
