' Represents a text label whose size is measured from its text and font through MUtilities, and
' draws it into a zoomed and scrolled rectangle; CLabelCollection stores labels by position or
' key. The three sizing constructors cover a label measured to its natural width, one whose width
' is capped so the text wraps, and one placed at a given position with a fixed width. Draw scales
' both the rectangle and the font size by the same zoom, so the text keeps the layout measured at
' zoom 1. The constructors, Draw and the collection members send exceptions to
' MExceptionHandler.HandleException instead of raising them.
Imports System.Drawing.Drawing2D

Namespace Jalbebex.TalneRix
    Public Class CLabel
        Private m_strModuleName As String = "CLabel"

        ''' <summary>
        ''' Set by CLabelCollection.Add to the item's position when it was added; it is not updated
        ''' when items are removed.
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
        ''' Matched by the collection's keyed Remove and Item; empty unless set by the keyed Add or
        ''' directly.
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
        ''' When False, Draw paints nothing at all for this label.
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

        ''' <summary>
        ''' Position and size are in unscaled units and are multiplied by the zoom only inside Draw.
        ''' </summary>
        Private _left As Integer = 0
        Private _top As Integer = 0
        Private _width As Integer = 0
        Private _height As Integer = 0
        Private _text As String = String.Empty
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal Value As String)
                _text = Value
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
        ''' <summary>
        ''' No default font; the empty constructor leaves it Nothing, and Draw reads its name, size
        ''' and style, so it must be set before drawing.
        ''' </summary>
        Private _font As Font
        Public Property Font() As Font
            Get
                Return _font
            End Get
            Set(ByVal Value As Font)
                _font = Value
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
        ''' <summary>
        ''' Draw does not read this property; it uses the StringFormat passed in as its argument.
        ''' </summary>
        Private _stringFormat As New StringFormat
        Public Property StringFormat() As StringFormat
            Get
                Return _stringFormat
            End Get
            Set(ByVal Value As StringFormat)
                _stringFormat = Value
            End Set
        End Property
        ' empty constructor
        Sub New()

        End Sub
        ' used for a single line label or title label
        Sub New(ByVal strText As String, ByVal objFont As Font, ByVal objColor As Color)
            Try
                ' Width and height are both measured from the text so the label fits one line
                ' exactly; the position stays at 0,0 for the caller to set.
                Me.Font = objFont
                Me.Text = strText
                Me.Color = objColor
                Dim intWidth As Integer = MUtilities.GetStringWidth(Me.Text, Me.Font)
                Me.Width = intWidth
                Me.Height = MUtilities.GetSingleLineStringHeight(Me.Text, Me.Font)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        ' used for a multi-line label for questions
        Sub New(ByVal strText As String, ByVal objFont As Font, ByVal objColor As Color, ByVal intMaximumWidth As Integer)
            Try
                Me.Font = objFont
                Me.Text = strText
                Me.Color = objColor
                ' The natural width is capped at intMaximumWidth so long text wraps: text
                ' measuring 500 with a maximum of 300 gets Width 300.
                Dim intWidth As Integer = MUtilities.GetStringWidth(Me.Text, Me.Font)
                If intWidth > intMaximumWidth Then
                    Me.Width = intMaximumWidth
                Else
                    Me.Width = intWidth
                End If
                ' The height is measured at the capped width, so it grows with the number of
                ' wrapped lines.
                Me.Height = MUtilities.GetMultiLineStringHeight(Me.Text, Me.Font, Me.Width)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Sub New(ByVal strText As String, ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer, ByVal objFont As Font, ByVal objColor As Color)
            Try
                Me.Font = objFont
                Me.Text = strText
                Me.Color = objColor
                Me.Left = intLeft
                Me.Top = intTop
                ' Position and width come from the caller as given, and only the height is
                ' measured, using GetStringHeight at that width.
                Me.Width = intWidth
                Me.Height = MUtilities.GetStringHeight(Me.Text, Me.Font, Me.Width)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal sngZoom As Single, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
            Try
                If Me.Visible = True Then
                    Dim fillBrush As New SolidBrush(Me._color)
                    Dim labelFont As Font
                    ' A scaled copy of the font is made on each call: size 10 at zoom 1.5 becomes
                    ' 15, matching the enlarged rectangle.
                    labelFont = New Drawing.Font(Me._font.Name, Me._font.Size * sngZoom, Me._font.Style)
                    Dim x, y, width, height As Single, labelRect As RectangleF
                    ' Left 40 at zoom 1.5 with left offset 10 gives x = 50; the offsets are
                    ' subtracted after scaling.
                    x = (Me.Left * sngZoom) - intLeftOffset : y = (Me.Top * sngZoom) - intTopOffset
                    width = Me.Width * sngZoom : height = Me.Height * sngZoom
                    labelRect = New RectangleF(x, y, width, height)
                    ' draw the text in the rectangle
                    objGraphics.DrawString(Me.Text, labelFont, fillBrush, labelRect, objStringFormat)
                    ' The scaled font and brush are made per call and disposed after drawing.
                    labelFont.Dispose()
                    fillBrush.Dispose()
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            Finally
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Typed wrapper over CollectionBase for labels, with positional indexes and a linear search by
    ''' key.
    ''' </summary>
    Public Class CLabelCollection
        Inherits CollectionBase
        Private m_strModuleName As String = "CLabelCollection"

        Sub New()

        End Sub
        Public Sub Add(ByVal Label As CLabel)
            Try
                List.Add(Label)
                ' Count includes the label just added, so the first label added to an empty
                ' collection gets Index 0.
                Label.Index = Count - 1
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Add(ByVal Label As CLabel, ByVal strKey As String)
            Try
                List.Add(Label)
                Label.Key = strKey
                Label.Index = Count - 1
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Sub Remove(ByVal index As Integer)
            Try
                ' Out-of-range indexes show a message box and remove nothing.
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
                ' An empty key compares equal to Nothing in VB, so it also exits without
                ' searching.
                If strKey = Nothing Then Exit Sub
                For Each Label As CLabel In Me
                    If Label.Key = strKey Then
                        intIndex = List.IndexOf(Label)
                        If intIndex > Count - 1 Or intIndex < 0 Then
                            MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(intIndex)
                        End If
                        ' Stops right after removal, because the For Each enumerator cannot
                        ' continue over a changed list; only the first label with the key is
                        ' removed.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As CLabel
            Get
                Try
                    ' An invalid index throws inside List.Item; the handler is called and Nothing
                    ' is returned.
                    Return List.Item(index)
                Catch ex As Exception
                    MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal strKey As String) As CLabel
            Get
                Try
                    ' Returns the first label whose Key matches, or Nothing for an empty key or no
                    ' match.
                    If strKey = Nothing Then Return Nothing
                    For Each Label As CLabel In Me
                        If Label.Key = strKey Then
                            Return Label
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
