' Stores a line's two endpoints, pen width, colour, style, orientation and visibility, all in
' unscaled page units. Draw turns these into screen coordinates by multiplying each value by the
' zoom and then subtracting the scroll offsets. It then strokes the line with a pen it creates and
' disposes. LineCollection.Add fills in Index, and Key when one is given.
Imports System

Namespace ZallaLor.TalneRix
Public Class Line

    ''' <summary>
    ''' Set by LineCollection.Add to Count - 1 at the moment of adding. It is not renumbered when
    ''' earlier lines are removed, so it can drift from the line's real list position.
    ''' </summary>
    Private _intIndex As Int32
    Private _strKey As String = String.Empty
    Private _blnVisible As Boolean = True
    Private _intX1 As Int32
    Private _intX2 As Int32
    Private _intY1 As Int32
    Private _intY2 As Int32
    Private _orientation As Int32
    Private _objColor As Color = Color.Black
    ''' <summary>
    ''' A width of 1 is in page units; Draw multiplies it by the zoom, so at zoom 2 the pen is 2
    ''' wide.
    ''' </summary>
    Private _intWidth As Int32 = 1
    Private _style As String = "Solid"

    Property Index() As Integer
        Get
            Return _intIndex
        End Get
        Set(ByVal Value As Integer)
            _intIndex = Value
        End Set
    End Property

    Property Key() As String
        Get
            Return _strKey
        End Get
        Set(ByVal Value As String)
            _strKey = Value
        End Set
    End Property

    Property Visible() As Boolean
        Get
            Return _blnVisible
        End Get
        Set(ByVal Value As Boolean)
            _blnVisible = Value
        End Set
    End Property


    Property X1() As Integer
        Get
            Return _intX1
        End Get
        Set(ByVal Value As Integer)
            _intX1 = Value
        End Set
    End Property

    Property X2() As Integer
        Get
            Return _intX2
        End Get
        Set(ByVal Value As Integer)
            _intX2 = Value
        End Set
    End Property

    Property Y1() As Integer
        Get
            Return _intY1
        End Get
        Set(ByVal Value As Integer)
            _intY1 = Value
        End Set
    End Property

    Property Y2() As Integer
        Get
            Return _intY2
        End Get
        Set(ByVal Value As Integer)
            _intY2 = Value
        End Set
    End Property

    Property Orientation() As Integer
        Get
            Return _orientation
        End Get
        Set(ByVal Value As Integer)
            _orientation = Value
        End Set
    End Property

    Property Color() As Color
        Get
            Return _objColor
        End Get
        Set(ByVal Value As Color)
            _objColor = Value
        End Set
    End Property

    Property Width() As Integer
        Get
            Return _intWidth
        End Get
        Set(ByVal Value As Integer)
            _intWidth = Value
        End Set
    End Property

    Property Style() As String
        Get
            Return _style
        End Get
        Set(ByVal Value As String)
            _style = Value
        End Set
    End Property

    Sub New()

    End Sub

    ''' <summary>
    ''' Parameters are in x1, x2, y1, y2 order, with both X values before both Y values, not as
    ''' point pairs; callers must keep this order.
    ''' </summary>
    Sub New(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer, ByVal width As Integer, ByVal objColor As Color)
        Me.X1 = x1
        Me.X2 = x2
        Me.Y1 = y1
        Me.Y2 = y2
        Me.Width = width
        Me.Color = objColor
    End Sub

    ''' <summary>
    ''' The coordinates stay at zero until SetLocation is called.
    ''' </summary>
    Sub New(ByVal width As Integer, ByVal objColor As Color)
        Me.Width = width
        Me.Color = objColor
    End Sub

    Sub New(ByVal objColor As Color)
        Me.Color = objColor
    End Sub

    ''' <summary>
    ''' Uses the same x1, x2, y1, y2 order as the full constructor.
    ''' </summary>
    Sub SetLocation(ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer)
        Me.X1 = x1
        Me.X2 = x2
        Me.Y1 = y1
        Me.Y2 = y2
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Draw draws the line on the page itself.
    ''' </summary>
    ''' <param name="objGraphics"></param>
    ''' <param name="zoom"></param>
    ''' <param name="leftOffset"></param>
    ''' <param name="topOffset"></param>
    ''' -----------------------------------------------------------------------------
    Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer)

        Dim nWidth As Single = 5
        Dim startX As Single
        Dim endX As Single
        Dim startY As Single
        Dim endY As Single
        Dim objPen As Pen

        ' A hidden line draws nothing and creates no pen.
        If Me.Visible Then

            ' get line width
            nWidth = Me.Width * zoom

            ' get scaled coords of line
            startX = Me.X1 * zoom - leftOffset
            ' The zoom scales the coordinate, but the offset is subtracted unscaled: X2 = 100 at
            ' zoom 1.5 with leftOffset 20 gives 150 - 20 = 130.
            endX = Me.X2 * zoom - leftOffset
            startY = Me.Y1 * zoom - topOffset
            endY = Me.Y2 * zoom - topOffset

            ' Create pen.
            objPen = New Pen(Me.Color, nWidth)

            objGraphics.DrawLine(objPen, startX, startY, endX, endY)
            ' Each Draw call makes its own pen, so it is disposed here instead of being kept
            ' between calls.
            objPen.Dispose()

        End If
    End Sub

End Class
End Namespace
