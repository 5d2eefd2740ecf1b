' Builds drawable grid pieces. CRow lays out one horizontal strip of twenty 30-by-30 cells, and
' its Draw hands the Graphics object to each cell in turn. CGridLine holds two endpoints and draws
' a one-pixel dark gray line between them. CRowCollection and CGridLineCollection wrap
' CollectionBase: they stamp each added item with its position, optionally set a key, and look
' items up or remove them by index or key. Errors are passed to MExceptionHandler.HandleException
' with the class's module name and are not rethrown.
Imports System.Drawing
Imports System.Collections

Namespace Jalbebex.TalneRix
    Public Class CRow
        'Our class for managing Collections of Row (collection class is defined below)
        Dim m_strModuleName As String = "CRow"


        ''' <summary>
        ''' Set by CRowCollection.Add to the row's position at the moment it was added. Removing an
        ''' earlier row does not renumber it.
        ''' </summary>
        Private _intIndex As Integer = 0
        Private _strKey As String = String.Empty
        Private _left As Integer = 0
        Private _top As Integer = 0
        Private _width As Integer = 0
        Private _height As Integer = 0


        ''' <summary>
        ''' Each row gets its own cell collection. The Cells setter can swap it out, and Draw then
        ''' walks the new one.
        ''' </summary>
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

        Public Property Cells() As CCellCollection
            Get
                Return _objCells
            End Get
            Set(ByVal Value As CCellCollection)
                _objCells = Value
            End Set
        End Property

        ''' <summary>
        ''' Leaves all geometry at zero and adds no cells, so Draw paints nothing until cells are
        ''' added.
        ''' </summary>
        Public Sub New()
        End Sub 'New

        ''' <summary>
        ''' Width and Height are only stored here. The cell layout below depends only on intLeft and
        ''' intTop.
        ''' </summary>
        Public Sub New(ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal intLeft As Integer, ByVal intTop As Integer)
            _width = intWidth
            _height = intHeight
            _left = intLeft
            _top = intTop


            ' intX moves right by one cell width per pass. Every cell shares the row's top edge.
            Dim intX As Integer = intLeft
            ' Twenty passes (0 to 19). For example, intLeft = 10 puts cells at x = 10, 40, 70 …
            ' 580, so they cover 600 pixels.
            For intY As Integer = 0 To 19
                Dim cCell As New CCell(30, 30, intX, intTop)

                Me.Cells.Add(cCell)

                intX += 30
            Next
        End Sub 'New

        Public Sub Draw(ByVal objGraphics As Graphics)
            Try
                'Draw our cells
                Dim objCell As CCell

                ' Cells are drawn in the order they were added, so a later cell paints over any
                ' overlap with an earlier one.
                For Each objCell In Me.Cells
                    objCell.Draw(objGraphics)
                Next objCell
            Catch ex As Exception

                ' A failure inside a cell's Draw stops the remaining cells for this call but does
                ' not reach the caller.
                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub 'Draw
    End Class 'CRow


    'our collection of row class, this class handles all of our row object
    'such as Add, Remove, Count etc...
    Public Class CRowCollection
        Inherits CollectionBase

        Dim m_strModuleName As String = "CRowCollection"

        ''' <summary>
        ''' Index is Count - 1 after the add, so the first row gets 0 and the third gets 2.
        ''' </summary>
        Public Sub Add(ByVal Row As CRow)
            Try
                List.Add(Row)
                Row.Index = Count - 1
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        ''' <summary>
        ''' Duplicate keys are not rejected. Key lookup and key removal act on the first match in
        ''' list order.
        ''' </summary>
        Public Sub Add(ByVal Row As CRow, ByVal strKey As String)
            Try
                List.Add(Row)
                Row.Key = strKey
                Row.Index = Count - 1
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        Public Sub Remove(ByVal index As Integer)
            Try
                ' Out-of-range values show a message instead of throwing. With Count = 3, indexes
                ' 0 to 2 are accepted and 3 or -1 is rejected.
                If index > Count - 1 Or index < 0 Then
                    MessageBox.Show("Index not valid!")
                Else
                    List.RemoveAt(index)
                End If
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        ''' <summary>
        ''' Removes only the first row whose key matches. A key with no match removes nothing and
        ''' shows no message.
        ''' </summary>
        Public Sub Remove(ByVal strKey As String)
            Try
                Dim intIndex As Integer

                ' In Visual Basic, a Nothing string compares equal to an empty string, so both
                ' Nothing and "" skip the search.
                If strKey <> Nothing Then
                    Dim objRow As CRow

                    For Each objRow In Me
                        If objRow.Key = strKey Then
                            intIndex = List.IndexOf(objRow)
                            If intIndex > Count - 1 Or intIndex < 0 Then
                                MessageBox.Show("Index not valid!")
                            Else
                                List.RemoveAt(intIndex)
                            End If

                            ' Leaving the loop right after RemoveAt matters, because continuing a
                            ' For Each over a list that was just changed would fail.
                            Exit For
                        End If
                    Next objRow
                End If
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        'This property handles retrieving the row
        'back.  This can be called directly from the 
        'collection or you can call the Item property
        'for the collection i.e. myGen.Rows.Item(1).
        Default Public ReadOnly Property Item(ByVal index As Integer) As CRow
            Get
                Try
                    ' A bad index raises inside List.Item. The catch reports it and returns
                    ' Nothing, so callers must check for Nothing.
                    Return CType(List.Item(index), CRow)
                Catch ex As Exception

                    Call MExceptionHandler.HandleException(m_strModuleName, ex)

                    Return Nothing
                End Try
            End Get
        End Property

        'This property allows you to retrieves the row
        'back by the key rather than by index.  The key
        'can either be retrieved via the collection or
        'call the item property for the collection.
        Default Public ReadOnly Property Item(ByVal strKey As String) As CRow
            Get
                Try
                    ' A linear scan in list order. An empty or Nothing key returns Nothing without
                    ' scanning.
                    If strKey <> Nothing Then
                        Dim objRow As CRow

                        For Each objRow In Me
                            If objRow.Key = strKey Then
                                Return objRow
                            End If
                        Next objRow
                    End If

                    ' Reached when no row has the requested key.
                    Return Nothing
                Catch ex As Exception

                    Call MExceptionHandler.HandleException(m_strModuleName, ex)

                    Return Nothing
                End Try
            End Get
        End Property

    End Class 'CRowCollection


    'This Object will be our line object
    'that will be drawn as grid lines.
    Public Class CGridLine

        ''' <summary>
        ''' Label passed to MExceptionHandler.HandleException for this class's errors.
        ''' </summary>
        Dim m_strModuleName As String = "GridCLine"


        Private _intIndex As Integer = 0
        Private _strKey As String = String.Empty
        Private _intX1 As Integer = 0
        Private _intX2 As Integer = 0
        Private _intY1 As Integer = 0
        Private _intY2 As Integer = 0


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

        Public Sub New()
        End Sub 'New

        ''' <summary>
        ''' Parameters come in the order X1, X2, Y1, Y2, but the line runs from (X1, Y1) to (X2,
        ''' Y2). For example, New(0, 600, 30, 30) gives a horizontal line from (0, 30) to (600, 30).
        ''' </summary>
        Public Sub New(ByVal intX1 As Integer, ByVal intX2 As Integer, ByVal intY1 As Integer, ByVal intY2 As Integer)
            Try
                X1 = intX1
                X2 = intX2
                Y1 = intY1
                Y2 = intY2
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub 'New


        ''' <summary>
        ''' A new pen is made for every call, and the Using block disposes it even if DrawLine
        ''' throws.
        ''' </summary>
        Public Sub Draw(ByVal objGraphics As Graphics)
            Try
                Using penLight As New Pen(Color.DarkGray, 1)
                    objGraphics.DrawLine(penLight, X1, Y1, X2, Y2)
                End Using
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub
    End Class 'CGridLine


    'our collection of grid line class, this class handles all of our grid line object
    'such as Add, Remove, Count etc...
    Public Class CGridLineCollection
        Inherits CollectionBase

        Dim m_strModuleName As String = "CGridLineCollection"


        ''' <summary>
        ''' Same indexing rule as CRowCollection.Add: the new line's Index is its zero-based
        ''' position when added.
        ''' </summary>
        Public Sub Add(ByVal GridLine As CGridLine)
            Try
                List.Add(GridLine)
                GridLine.Index = Count - 1
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        ''' <summary>
        ''' Duplicate keys are allowed. Key lookup and removal use the first match.
        ''' </summary>
        Public Sub Add(ByVal GridLine As CGridLine, ByVal strKey As String)
            Try
                List.Add(GridLine)
                GridLine.Key = strKey
                GridLine.Index = Count - 1
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        Public Sub Remove(ByVal index As Integer)
            Try
                ' An invalid index shows a message box instead of throwing. Valid values are 0
                ' through Count - 1.
                If index > Count - 1 Or index < 0 Then
                    MessageBox.Show("Index not valid!")
                Else
                    List.RemoveAt(index)
                End If
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        ''' <summary>
        ''' Removes only the first line with a matching key. A Nothing or empty key does nothing.
        ''' </summary>
        Public Sub Remove(ByVal strKey As String)
            Try
                Dim intIndex As Integer

                If strKey <> Nothing Then
                    Dim objGridLine As CGridLine

                    For Each objGridLine In Me
                        If objGridLine.Key = strKey Then
                            intIndex = List.IndexOf(objGridLine)
                            If intIndex > Count - 1 Or intIndex < 0 Then
                                MessageBox.Show("Index not valid!")
                            Else
                                List.RemoveAt(intIndex)
                            End If

                            ' Leaves the For Each right away, because the list has just been
                            ' changed under the enumerator.
                            Exit For
                        End If
                    Next objGridLine
                End If
            Catch ex As Exception

                Call MExceptionHandler.HandleException(m_strModuleName, ex)

            End Try
        End Sub

        'This property handles retrieving the grid line
        'back.  This can be called directly from the 
        'collection or you can call the Item property
        'for the collection i.e. myGen.GridLines.Item(1).
        Default Public ReadOnly Property Item(ByVal index As Integer) As CGridLine
            Get
                Try
                    ' An out-of-range index is caught and reported, and the property then returns
                    ' Nothing.
                    Return CType(List.Item(index), CGridLine)
                Catch ex As Exception

                    Call MExceptionHandler.HandleException(m_strModuleName, ex)

                    Return Nothing
                End Try
            End Get
        End Property

        'This property allows you to retrieves the grid line
        'back by the key rather than by index.  The key
        'can either be retrieved via the collection or
        'call the item property for the collection.
        Default Public ReadOnly Property Item(ByVal strKey As String) As CGridLine
            Get
                Try
                    ' Searches in list order and returns the first line with this key, or Nothing
                    ' if there is none or the key is empty.
                    If strKey <> Nothing Then
                        Dim objGridLine As CGridLine

                        For Each objGridLine In Me
                            If objGridLine.Key = strKey Then
                                Return objGridLine
                            End If
                        Next objGridLine
                    End If

                    Return Nothing
                Catch ex As Exception

                    Call MExceptionHandler.HandleException(m_strModuleName, ex)

                    Return Nothing
                End Try
            End Get
        End Property

    End Class 'CGridLineCollection

End Namespace
