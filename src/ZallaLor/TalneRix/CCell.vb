' Holds one square of a drawn character grid: its position, size, text, font, fill color and four
' border lines, and paints them onto a Graphics. The four-argument constructor works out the
' border end points once from the box it is given. Draw then fills the box, centers the text in
' black and draws the borders on top. Callers change Background and Text between draws to show
' hover and content.
Imports System.Drawing

Namespace ZallaLor.TalneRix
Public Class CCell
    Private _intIndex As Integer
    Private _strKey As String = String.Empty
    Private _left As Integer
    Private _top As Integer
    Private _width As Integer
    Private _height As Integer
    Private _text As String = String.Empty
    Private _font As Font = Utilities.GetDefaultWorksheetFont(14.25!)
    Private _leftLine As New Gridline
    Private _rightLine As New Gridline
    Private _topLine As New Gridline
    Private _bottomLine As New Gridline
    Private _background As Color = Color.White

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

    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal Value As Integer)
            _width = Value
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

    Public Property Left() As Integer
        Get
            Return _left
        End Get
        Set(ByVal Value As Integer)
            _left = Value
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

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return _font
        End Get
        Set(ByVal Value As Font)
            _font = Value
        End Set
    End Property

    Public Property LeftLine() As Gridline
        Get
            Return _leftLine
        End Get
        Set(ByVal Value As Gridline)
            _leftLine = Value
        End Set
    End Property

    Public Property RightLine() As Gridline
        Get
            Return _rightLine
        End Get
        Set(ByVal Value As Gridline)
            _rightLine = Value
        End Set
    End Property

    Public Property TopLine() As Gridline
        Get
            Return _topLine
        End Get
        Set(ByVal Value As Gridline)
            _topLine = Value
        End Set
    End Property

    Public Property BottomLine() As Gridline
        Get
            Return _bottomLine
        End Get
        Set(ByVal Value As Gridline)
            _bottomLine = Value
        End Set
    End Property

    Public Property Background() As Color
        Get
            Return _background
        End Get
        Set(ByVal Value As Color)
            _background = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves position, size and the four border lines at their default values, so borders drawn
    ''' from this constructor do not follow any box.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Border coordinates are copied from the box only here, so setting Left, Top, Width or Height
    ''' later moves the fill and text but not the four border lines.
    ''' </summary>
    Public Sub New(ByVal width As Integer, ByVal height As Integer, ByVal left As Integer, ByVal top As Integer)
        _width = width
        _height = height
        _left = left
        _top = top

        'Create the borders
        LeftLine.X1 = _left
        LeftLine.X2 = _left
        LeftLine.Y1 = _top
        LeftLine.Y2 = _top + _height

        'Create the borders
        RightLine.X1 = _left + _width
        RightLine.X2 = _left + _width
        RightLine.Y1 = _top
        RightLine.Y2 = _top + _height

        'Create the borders
        TopLine.X1 = _left
        TopLine.X2 = _left + _width
        TopLine.Y1 = _top
        TopLine.Y2 = _top

        'Create the borders
        BottomLine.X1 = _left
        BottomLine.X2 = _left + _width
        BottomLine.Y1 = _top + _height
        BottomLine.Y2 = _top + _height

    End Sub

    Public Sub Draw(ByVal objGraphics As Graphics)
        ' A new Font is built from the stored font's name, size and style for this call and
        ' disposed below, so the stored font itself is never disposed here.
        Dim fnt As New Font(_font.Name, _font.Size, _font.Style)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' The same rectangle bounds both the fill and the text, and the StringFormat above centers
        ' the text on both axes inside it.
        Dim rc As New RectangleF(_left, _top, _width, _height)
        Dim br As New SolidBrush(Background)

        'Draw the background color
        objGraphics.FillRectangle(br, rc)
        br.Dispose()

        ' The brush variable is reused for the text, so the fill brush must be disposed before it
        ' is replaced.
        br = New SolidBrush(Color.Black)
        objGraphics.DrawString(_text, fnt, br, rc, sf)
        br.Dispose()
        sf.Dispose()
        fnt.Dispose()

        'Draw the boarders
        LeftLine.Draw(objGraphics)
        RightLine.Draw(objGraphics)
        TopLine.Draw(objGraphics)
        BottomLine.Draw(objGraphics)
    End Sub
End Class
End Namespace
