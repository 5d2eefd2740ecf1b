' Represents one rectangular cell of a drawn grid: its position and size, text, font, background
' colour and four border lines. The four-argument constructor stores the geometry and derives each
' border's endpoints from it. Draw then paints the background, the centred text and the borders
' onto a supplied Graphics. CCellCollection assigns Index and Key when a cell is added. FSymbols
' reads the geometry for hit testing and sets Text and Background before redrawing.
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class CCell
    ''' <summary>
    ''' Passed to MExceptionHandler.HandleException so that errors caught in this class are reported
    ''' under this name.
    ''' </summary>
    Private m_strModuleName As String = "CCell"
    Sub New()

    End Sub

#Region " Member Variables "
    ''' <summary>
    ''' CCellCollection.Add sets this to the list position at the time of adding (Count − 1).
    ''' Removing an earlier cell does not renumber the cells after it.
    ''' </summary>
    Private _intIndex As Integer = 0
    Public Property Index() As Integer
        Get
            Return _intIndex
        End Get
        Set(ByVal Value As Integer)
            _intIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' The collection's key lookups compare this with =, and the first cell whose Key equals the
    ''' requested string wins.
    ''' </summary>
    Private _strKey As String = String.Empty
    Public Property Key() As String
        Get
            Return _strKey
        End Get
        Set(ByVal Value As String)
            _strKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Width, Height, Left and Top feed the border lines only in the four-argument constructor.
    ''' Setting them later moves the fill and text in Draw but leaves the lines where they were.
    ''' </summary>
    Private _width As Integer = 0
    Public Property Width() As Integer
        Get
            Return Me._width
        End Get
        Set(ByVal Value As Integer)
            Me._width = Value
        End Set
    End Property

    Private _height As Integer = 0
    Public Property Height() As Integer
        Get
            Return Me._height
        End Get
        Set(ByVal Value As Integer)
            Me._height = Value
        End Set
    End Property

    Private _left As Integer = 0
    Public Property Left() As Integer
        Get
            Return Me._left
        End Get
        Set(ByVal Value As Integer)
            Me._left = Value
        End Set
    End Property

    Private _top As Integer = 0
    Public Property Top() As Integer
        Get
            Return Me._top
        End Get
        Set(ByVal Value As Integer)
            Me._top = Value
        End Set
    End Property

    Private _text As String = String.Empty
    Public Property Text() As String
        Get
            Return Me._text
        End Get
        Set(ByVal Value As String)
            Me._text = Value
        End Set
    End Property

    ''' <summary>
    ''' Each instance gets its own default font from this initializer. Draw copies it rather than
    ''' drawing with it directly.
    ''' </summary>
    Private _font As Font = MUtilities.GetDefaultWorksheetFont(14.25!)
    Public Property Font() As Font
        Get
            Return Me._font
        End Get
        Set(ByVal Value As Font)
            Me._font = Value
        End Set
    End Property

    Private _leftLine As New CGridLine
    Public Property LeftLine() As CGridLine
        Get
            Return Me._leftLine
        End Get
        Set(ByVal Value As CGridLine)
            Me._leftLine = Value
        End Set
    End Property

    Private _rightLine As New CGridLine
    Public Property RightLine() As CGridLine
        Get
            Return Me._rightLine
        End Get
        Set(ByVal Value As CGridLine)
            Me._rightLine = Value
        End Set
    End Property

    Private _topLine As New CGridLine
    Public Property TopLine() As CGridLine
        Get
            Return Me._topLine
        End Get
        Set(ByVal Value As CGridLine)
            Me._topLine = Value
        End Set
    End Property

    Private _bottomLine As New CGridLine
    Public Property BottomLine() As CGridLine
        Get
            Return Me._bottomLine
        End Get
        Set(ByVal Value As CGridLine)
            Me._bottomLine = Value
        End Set
    End Property

    ''' <summary>
    ''' Draw fills this behind the text, and FSymbols switches it between White and Gainsboro to
    ''' highlight the cell under the pointer.
    ''' </summary>
    Private _background As Color = Color.White
    Public Property Background() As Color
        Get
            Return Me._background
        End Get
        Set(ByVal Value As Color)
            Me._background = Value
        End Set
    End Property

#End Region

#Region " CCell Method "

    ''' <summary>
    ''' Instantiates a new CCell and defines its Appearance based on the specified height and width
    ''' </summary>
    Public Sub New(ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal intLeft As Integer, ByVal intTop As Integer)
        ' Borders are derived from the geometry. For example, width 75, height 30, left 0 and top
        ' 30 give left (0,30)–(0,60), right (75,30)–(75,60), top (0,30)–(75,30) and bottom
        ' (0,60)–(75,60). The parameterless constructor skips this and leaves each line at
        ' CGridLine's defaults.
        Try
            Me._width = intWidth
            Me._height = intHeight
            Me._left = intLeft
            Me._top = intTop
            Me.LeftLine.X1 = Me._left
            Me.LeftLine.X2 = Me._left
            Me.LeftLine.Y1 = Me._top
            Me.LeftLine.Y2 = Me._top + Me._height

            Me.RightLine.X1 = Me._left + Me._width
            Me.RightLine.X2 = Me._left + Me._width
            Me.RightLine.Y1 = Me._top
            Me.RightLine.Y2 = Me._top + Me._height

            Me.TopLine.X1 = Me._left
            Me.TopLine.X2 = Me._left + Me._width
            Me.TopLine.Y1 = Me._top
            Me.TopLine.Y2 = Me._top

            Me.BottomLine.X1 = Me._left
            Me.BottomLine.X2 = Me._left + Me._width
            Me.BottomLine.Y1 = Me._top + Me._height
            Me.BottomLine.Y2 = Me._top + Me._height

        Catch exc As System.Exception
            MExceptionHandler.HandleException(m_strModuleName, exc)
        Finally
        End Try
    End Sub
#End Region

#Region " Miscellaneous Methods "
    Public Sub Draw(ByVal objGraphics As Graphics)
        Try
            ' A separate font is built from the stored name, size and style, so it can be disposed
            ' after drawing without disposing the cell's own Font.
            Dim objFont As New Drawing.Font(Me._font.Name, Me._font.Size, Me._font.Style)

            Dim StringFormat As New StringFormat()
            StringFormat.Alignment = StringAlignment.Center
            StringFormat.LineAlignment = StringAlignment.Center
            Dim objRect As RectangleF = New RectangleF(Me._left, Me._top, Me._width, Me._height)
            Dim objBrush As New SolidBrush(Me.Background)

            ' The order matters: the background is filled first, then the text is drawn over it in
            ' black, centred both ways, and the borders come last so they sit on top of the fill
            ' edges.
            objGraphics.FillRectangle(objBrush, objRect)
            objBrush.Dispose()
            objBrush = New SolidBrush(Color.Black)
            objGraphics.DrawString(Me._text, objFont, objBrush, objRect, StringFormat)
            objBrush.Dispose()
            objFont.Dispose()
            StringFormat.Dispose()
            Me.LeftLine.Draw(objGraphics)
            Me.RightLine.Draw(objGraphics)
            Me.TopLine.Draw(objGraphics)
            Me.BottomLine.Draw(objGraphics)


        Catch exc As System.Exception
            MExceptionHandler.HandleException(m_strModuleName, exc)
        Finally
        End Try
    End Sub
#End Region
End Class
End Namespace
