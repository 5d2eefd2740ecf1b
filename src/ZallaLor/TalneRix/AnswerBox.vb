' Holds the layout of one answer area: a position, a width, an outline color and a CLabel that
' carries the answer text in the key color. The constructor places the label at the box's own
' top-left corner with the box's width. It then sizes the box from the label.
Namespace ZallaLor.TalneRix
    Public Class AnswerBox

#Region "Public Variables"
        ''' <summary>
        ''' Created by the constructor with the same left, top and width as the box, so it starts
        ''' out exactly aligned with the box.
        ''' </summary>
        Public Label As CLabel
#End Region

#Region "Private Variables"
        Private _blnVisible As Boolean = True
        Private _left As Integer
        Private _top As Integer
        Private _width As Integer
        Private _height As Integer
        ''' <summary>
        ''' Default outline color; the constructor always overwrites it with objColor, while the
        ''' label takes objKeyColor instead.
        ''' </summary>
        Private _color As System.Drawing.Color = System.Drawing.Color.Black
#End Region

#Region "Public Properties"
        Public Property Visible() As Boolean
            Get
                Return _blnVisible
            End Get
            Set(ByVal Value As Boolean)
                _blnVisible = Value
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

        Public Property Color() As System.Drawing.Color
            Get
                Return _color
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _color = Value
            End Set
        End Property
#End Region

        Public Sub New(ByVal answer As String, ByVal left As Integer, ByVal top As Integer, ByVal maxWidth As Integer, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color, ByVal objKeyColor As System.Drawing.Color)
            MyBase.New()
            Me.Left = left
            Me.Top = top
            Me.Width = maxWidth
            Me.Color = objColor
            Me.Label = New CLabel(answer, left, top, maxWidth, objFont, objKeyColor)
            ' The box is three label heights tall, using the label's wrapped height at maxWidth;
            ' for example, a 14-pixel label gives a 42-pixel box.
            Me.Height = Me.Label.Height * 3
        End Sub
    End Class
End Namespace
