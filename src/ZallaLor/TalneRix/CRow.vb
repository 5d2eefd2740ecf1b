' Lays out one horizontal strip of cells and draws them. The four-argument constructor stores the
' row's box and fills Cells with a fixed run of square cells placed left to right from the row's
' left edge. Draw passes the Graphics to each cell in the order they were added.
Imports System.Drawing

Namespace ZallaLor.TalneRix
Public Class CRow
    Private _intIndex As Integer
    Private _strKey As String = String.Empty
    Private _left As Integer
    Private _top As Integer
    Private _width As Integer
    Private _height As Integer
    Private _objCells As New CCellCollection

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

    Public ReadOnly Property Cells() As CCellCollection
        Get
            Return _objCells
        End Get
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The cell count of 20 and size of 30 are fixed here, no matter what width and height are
    ''' passed; 20 cells of 30 span 600, the row width the symbol picker uses. Starting at left 0,
    ''' cells sit at x 0, 30, 60 and so on up to 570, all at the row's top.
    ''' </summary>
    Public Sub New(ByVal width As Integer, ByVal height As Integer, ByVal left As Integer, ByVal top As Integer)
        _width = width
        _height = height
        _left = left
        _top = top

        'Add cells
        Dim intLeft As Integer = left
        Dim i As Integer = 0
        For i = 0 To 19
            Dim objCell As New CCell(30, 30, intLeft, top)
            Cells.Add(objCell)
            intLeft += 30
        Next i
    End Sub

    ''' <summary>
    ''' Cells are drawn in collection order, so where neighbouring borders share a line, the later
    ''' cell's border is drawn last.
    ''' </summary>
    Public Sub Draw(ByVal objGraphics As Graphics)
        For Each objCell As CCell In Cells
            objCell.Draw(objGraphics)
        Next
    End Sub
End Class
End Namespace
