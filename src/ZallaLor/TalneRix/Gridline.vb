' Holds one straight line segment's end points, plus an Index and Key, and paints the segment onto
' a supplied Graphics surface as a one-pixel dark gray line. The gridline collection's Add methods
' set Index to the new item's position (Count - 1) and, when a key is given, set Key. Removing
' items does not renumber the Index of those that remain.
Option Explicit On
Option Strict On

Namespace ZallaLor.TalneRix
    Public Class Gridline
        Private _intIndex As Integer
        ''' <summary>
        ''' Starts as an empty string, so a gridline added without a key never has a Key of Nothing.
        ''' </summary>
        Private _strKey As String = String.Empty
        Private _intX1 As Integer
        Private _intX2 As Integer
        Private _intY1 As Integer
        Private _intY2 As Integer

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The order is both X values, then both Y values, not two point pairs; for example, New(0,
        ''' 100, 50, 50) gives a horizontal line at y = 50 from x = 0 to x = 100.
        ''' </summary>
        Public Sub New(ByVal lineX1 As Integer, ByVal lineX2 As Integer, ByVal lineY1 As Integer, ByVal lineY2 As Integer)
            X1 = lineX1
            X2 = lineX2
            Y1 = lineY1
            Y2 = lineY2
        End Sub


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

        Public Property X1() As Integer
            Get
                Return _intX1
            End Get
            Set(ByVal Value As Integer)
                _intX1 = Value
            End Set
        End Property

        Public Property X2() As Integer
            Get
                Return _intX2
            End Get
            Set(ByVal Value As Integer)
                _intX2 = Value
            End Set
        End Property

        Public Property Y1() As Integer
            Get
                Return _intY1
            End Get
            Set(ByVal Value As Integer)
                _intY1 = Value
            End Set
        End Property

        Public Property Y2() As Integer
            Get
                Return _intY2
            End Get
            Set(ByVal Value As Integer)
                _intY2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Draws from (X1, Y1) to (X2, Y2) in the Graphics object's current units. A new pen is
        ''' created for each call and disposed when the Using block ends.
        ''' </summary>
        Public Sub Draw(ByVal objGraphics As Graphics)
            Using gridlinepen As New Pen(Color.DarkGray, 1)

                objGraphics.DrawLine(gridlinepen, Me.X1, Me.Y1, Me.X2, Me.Y2)
            End Using
        End Sub

    End Class
End Namespace
