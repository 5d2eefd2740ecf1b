' Represents straight lines drawn on a Graphics surface at a zoom and scroll offset, and a list
' that holds them with lookup by position or by key. A line gets its end points from a constructor
' or from SetLocation, then Draw scales the points and the pen width by the zoom and subtracts the
' offsets. The collection stamps each added line with its list position and an optional key, and
' finding or removing by key scans from the start and acts on the first match. Every method passes
' its exceptions to the shared handler rather than throwing them.
Option Strict On
Option Explicit On 
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
    Public Class CLine
        Private m_strModuleName As String = "CLine"
        Public Property Index As Int32 = 0
        Public Property Key As String = String.Empty
        Public Property Visible As Boolean = True
        Public Property X1 As Int32 = 0
        Public Property X2 As Int32 = 0
        Public Property Y1 As Int32 = 0
        Public Property Y2 As Int32 = 0
        ''' <summary>
        ''' Orientation and Style are stored, but Draw does not read them; lines are drawn with a
        ''' plain pen of the set color and width.
        ''' </summary>
        Public Property Orientation As Int32 = 0
        Public Property Color As Color = Color.Black
        Public Property Width As Int32 = 1
        Public Property Style As String = "Solid"

        Public Sub New()
        End Sub 'New

        ''' <summary>
        ''' The parameters come in X1, X2, Y1, Y2 order, not as point pairs, so callers must pass
        ''' both X values first.
        ''' </summary>
        Public Sub New(ByVal intX1 As Int32, ByVal intX2 As Int32, _
            ByVal intY1 As Int32, ByVal intY2 As Int32, _
            ByVal intWidth As Int32, ByVal objColor As Color)

            Try
                Me.X1 = intX1
                Me.X2 = intX2
                Me.Y1 = intY1
                Me.Y2 = intY2
                Me.Width = intWidth
                Me.Color = objColor
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub 'New

        Public Sub New(ByVal intWidth As Int32, ByVal objColor As Color)

            Try
                Me.Width = intWidth
                Me.Color = objColor
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub 'New

        Public Sub New(ByVal objColor As Color)

            Try
                Me.Color = objColor
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub 'New
        '
        Public Sub SetLocation(ByVal intX1 As Int32, ByVal intX2 As Int32, _
            ByVal intY1 As Int32, ByVal intY2 As Int32)

            Try
                Me.X1 = intX1
                Me.X2 = intX2
                Me.Y1 = intY1
                Me.Y2 = intY2
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub 'Set Location


        Public Sub Draw(ByVal objGraphics As Graphics, _
            ByVal sngZoom As Single, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32)

            Try
                Dim objPen As Pen
                Dim sngPenWidth As Single = 5

                ' A hidden line draws nothing and leaves the Graphics untouched.
                If Me.Visible Then
                    ' Every value is scaled by the same zoom and then shifted; with zoom 2, X1 of
                    ' 10 and a left offset of 5 the line starts at x 15, and a width of 1 gives a
                    ' pen 2 wide.
                    sngPenWidth = CSng(Me.Width) * sngZoom
                    Dim sngX1 As Single = CSng(Me.X1) * sngZoom - CSng(intLeftOffset)
                    Dim sngX2 As Single = CSng(Me.X2) * sngZoom - CSng(intLeftOffset)
                    Dim sngY1 As Single = CSng(Me.Y1) * sngZoom - CSng(intTopOffset)
                    Dim sngY2 As Single = CSng(Me.Y2) * sngZoom - CSng(intTopOffset)
                    objPen = New Pen(Me.Color, sngPenWidth)
                    ' Using disposes the pen after the single DrawLine call, so each draw makes
                    ' and frees its own pen.
                    Using objPen
                        objGraphics.DrawLine(objPen, sngX1, sngY1, sngX2, sngY2)
                    End Using
                End If

            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub 'Draw 
    End Class 'CLine

    Public Class CLineCollection
        Inherits System.Collections.CollectionBase

        Private m_strModuleName As String = "CLineCollection"

        ''' <summary>
        ''' Index is set to the position the line takes at the end of the list; later removals do
        ''' not renumber the lines that remain.
        ''' </summary>
        Public Sub Add(ByVal Line As CLine)
            Try
                List.Add(Line)
                Line.Index = Me.Count - 1
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Public Sub Add(ByVal Line As CLine, ByVal strKey As String)
            Try
                List.Add(Line)
                ' The key is not checked for duplicates, so by-key lookups and removals see only
                ' the first line with that key.
                Line.Key = strKey
                Line.Index = Me.Count - 1
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Public Sub Remove(ByVal index As Int32)
            Try
                ' An index outside 0 to Count minus 1 shows a message box to the user and removes
                ' nothing.
                If index > Me.Count - 1 Or index < 0 Then
                    ' there is no line
                    MessageBox.Show("Index not valid!")
                Else
                    List.RemoveAt(index)
                End If
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Public Sub Remove(ByVal strKey As String)
            Try
                Dim objLine As CLine
                Dim intIndex As Int32
                ' A key equal to Nothing skips the search, so nothing is removed.
                If strKey <> Nothing Then
                    ' there is a line
                    For Each objLine In Me
                        If objLine.Key = strKey Then
                            ' This removes by the line's current position in the list, not by the stored Index.
                            ' Exit For must follow the removal, because changing the list ends a
                            ' For Each with an error on the next step.
                            intIndex = List.IndexOf(objLine)
                            If intIndex > Me.Count - 1 Or intIndex < 0 Then
                                ' there is no line
                                MessageBox.Show("Index not valid!")
                                Exit For
                            Else
                                List.RemoveAt(intIndex)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Int32) As CLine
            Get
                Try
                    ' An out-of-range index is caught, passed to the handler and gives Nothing, so
                    ' callers must check the result.
                    Return CType(List.Item(index), CLine)
                Catch ex As Exception
                    Call MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal strKey As String) As CLine

            Get
                Try
                    Dim objLine As CLine
                    ' Scans in list order and returns the first line whose key matches; no match,
                    ' or a Nothing key, returns Nothing.
                    If strKey <> Nothing Then
                        ' there is a line
                        For Each objLine In Me
                            If objLine.Key = strKey Then
                                Return objLine
                            End If
                        Next
                    End If
                    Return Nothing
                    ' there is no line
                Catch ex As Exception
                    Call MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property
    End Class 'Lines
End Namespace
