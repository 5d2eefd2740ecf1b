' Holds an ellipse's bounds, colours and display flags in unscaled units and paints it onto a
' Graphics surface, scaled by a zoom factor and shifted by scroll offsets; CEllipseCollection
' stores these shapes by position or by string key. Callers build a CEllipse with the sizing
' constructor, place it with SetLocation, add it to the collection, then call Draw on each item
' while painting. The constructors, SetLocation, Draw and the collection members catch exceptions
' and pass them to MExceptionHandler.HandleException with the class's module name, so errors do
' not reach the caller.
Namespace Jalbebex.TalneRix
    Public Class CEllipse
        ''' <summary>
        ''' Module name passed to MExceptionHandler so a handled error can be traced to this class.
        ''' </summary>
        Private m_strModuleName As String = "CEllipse"
        ''' <summary>
        ''' Set by CEllipseCollection.Add to the item's position at the time it was added; removing
        ''' earlier items does not renumber it.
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
        ''' Searched by the collection's string-keyed Remove and Item; stays empty unless the keyed
        ''' Add overload sets it.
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
        ''' Left, Top, Width and Height are in unscaled units; Draw multiplies them by the zoom
        ''' factor before painting.
        ''' </summary>
        Private _left As Integer = 0
        Public Property Top() As Integer
            Get
                Return _top
            End Get
            Set(ByVal Value As Integer)
                _top = Value
            End Set
        End Property
        Private _top As Integer = 0
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal Value As Integer)
                _height = Value
            End Set
        End Property
        Private _height As Integer = 0
        Public Property Width() As Integer
            Get
                Return _width
            End Get
            Set(ByVal Value As Integer)
                _width = Value
            End Set
        End Property
        Private _width As Integer = 0
        Public Property Left() As Integer
            Get
                Return _left
            End Get
            Set(ByVal Value As Integer)
                _left = Value
            End Set
        End Property
        ''' <summary>
        ''' The interior is painted only when this flag and Draw's blnFill argument are both True.
        ''' </summary>
        Private _filled As Boolean = False
        Public Property Filled() As Boolean
            Get
                Return _filled
            End Get
            Set(ByVal Value As Boolean)
                _filled = Value
            End Set
        End Property
        Private _color As Color = Color.Black
        Public Property Color() As Color
            Get
                Return _color
            End Get
            Set(ByVal Value As Color)
                _color = Value
            End Set
        End Property
        Private _fillColor As Color = Color.Red
        Public Property FillColor() As Color
            Get
                Return _fillColor
            End Get
            Set(ByVal Value As Color)
                _fillColor = Value
            End Set
        End Property
        ''' <summary>
        ''' Controls only the outline, so a hidden ellipse with Filled set still gets its interior
        ''' painted when Draw is asked to fill.
        ''' </summary>
        Private _visible As Boolean = True
        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal Value As Boolean)
                _visible = Value
            End Set
        End Property

        ' empty constructor
        Sub New()

        End Sub
        ' create the ellipse
        Sub New(ByVal strText As String, ByVal intHeight As Integer, ByVal objColor As Drawing.Color, _
            ByVal objFillColor As Drawing.Color, ByVal blnVisible As Boolean, ByVal blnFilled As Boolean)
            Try
                ' Width takes the same intHeight value as Height, so this constructor always
                ' produces a circle; the position stays at 0,0 until SetLocation is called.
                Me.Height = intHeight
                Me.Width = intHeight
                Me.Color = objColor
                Me.FillColor = objFillColor
                Me.Visible = blnVisible
                Me.Filled = blnFilled
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
            Try
                Me.Left = intLeft
                Me.Top = intTop
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal sngZoom As Single, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal blnFill As Boolean)
            Try
                Dim fillBrush As New SolidBrush(Me._fillColor), boxPen As New Pen(Me._color)
                Dim x, y, width, height As Single, ellipseRect As RectangleF
                ' Scales the stored position, then subtracts the offsets, which are already in
                ' screen units: Left 10 at zoom 2 with left offset 5 gives x = 15.
                x = Me._left * sngZoom - intLeftOffset : y = Me._top * sngZoom - intTopOffset
                ' With Width 30 at zoom 2 the rectangle is 60 wide; the offsets move the shape but
                ' never change its size.
                width = Me._width * sngZoom : height = Me._height * sngZoom
                ellipseRect = New RectangleF(x, y, width, height)
                ' The fill is painted before the outline so the outline stays on top of the
                ' interior.
                If blnFill = True Then
                    If Me._filled = True Then
                        objGraphics.FillEllipse(fillBrush, ellipseRect)
                    End If
                End If
                If Me._visible = True Then
                    objGraphics.DrawEllipse(boxPen, ellipseRect)
                End If
                ' A new brush and pen are made on every call and released here; an exception
                ' before this point goes to the handler before they are disposed.
                fillBrush.Dispose()
                boxPen.Dispose()
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Typed wrapper over CollectionBase that assigns positional indexes and finds items by key
    ''' with a linear search.
    ''' </summary>
    Public Class CEllipseCollection
        Inherits CollectionBase
        Private m_strModuleName As String = "CEllipseCollection"

        Sub New()

        End Sub
        Public Sub Add(ByVal Ellipse As CEllipse)
            Try
                List.Add(Ellipse)
                ' Count already includes the new item, so adding to a collection of two items
                ' gives the new item Index 2.
                Ellipse.Index = Count - 1
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Add(ByVal Ellipse As CEllipse, ByVal strKey As String)
            Try
                List.Add(Ellipse)
                Ellipse.Key = strKey
                Ellipse.Index = Count - 1
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Remove(ByVal index As Integer)
            Try
                ' An out-of-range index shows a message box and leaves the list unchanged instead
                ' of throwing.
                If index > Count - 1 Or index < 0 Then
                    MessageBox.Show("Index not valid!")
                Else
                    List.RemoveAt(index)
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Remove(ByVal strKey As String)
            Try
                Dim intIndex As Integer
                ' VB's = treats an empty string as equal to Nothing, so an empty key also returns
                ' at once without searching.
                If strKey = Nothing Then Exit Sub
                For Each ellipse As CEllipse In Me
                    If ellipse.Key = strKey Then
                        ' IndexOf locates the same object the loop is visiting; if keys are
                        ' duplicated, only the first match is removed.
                        intIndex = List.IndexOf(ellipse)
                        If intIndex > Count - 1 Or intIndex < 0 Then
                            MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(intIndex)
                        End If
                        ' Leaving the loop right after RemoveAt matters, because continuing a For
                        ' Each over a list that has just changed would throw on the next step.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As CEllipse
            Get
                Try
                    ' An index outside the list makes List.Item throw; the handler is called and
                    ' Nothing is returned.
                    Return List.Item(index)
                Catch ex As Exception
                    MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal strKey As String) As CEllipse
            Get
                Try
                    ' Nothing and empty keys return Nothing; otherwise the first item whose Key
                    ' matches wins, and Nothing comes back when no item matches.
                    If strKey = Nothing Then Return Nothing
                    For Each ellipse As CEllipse In Me
                        If ellipse.Key = strKey Then
                            Return ellipse
                        End If
                    Next
                    Return Nothing
                Catch ex As Exception
                    MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property
    End Class
End Namespace
