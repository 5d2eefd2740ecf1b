Imports System.ComponentModel.Design
Imports System.Drawing

Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' A positioned block of text with its own font and colour. Its size is measured when it is
    ''' built, and its location is set afterwards.
    ''' </summary>
    Public Class CLabel

#Region "Private Variables"
        Private _intIndex As Integer
        Private _strKey As String = String.Empty
        Private _visible As Boolean = True
        Private _left As Integer
        Private _top As Integer
        Private _width As Integer
        Private _height As Integer
        Private _text As String = String.Empty
        ''' <summary>
        ''' There is no default font. Draw reads _font, so a label made with the parameterless
        ''' constructor needs Font set before it is drawn while visible.
        ''' </summary>
        Private _font As System.Drawing.Font
        Private _color As System.Drawing.Color = System.Drawing.Color.Black
        Private _stringFormat As New StringFormat
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' Gets or sets an integer containing the index of the label.
        ''' </summary>
        ''' <value>An integer.</value>
        ''' <returns>An integer.</returns>
        Public Property Index() As Integer
            Get
                Return _intIndex
            End Get
            Set(ByVal Value As Integer)
                _intIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a string containing the key.
        ''' </summary>
        ''' <value>A string containing the key.</value>
        ''' <returns>A string containing the key.</returns>
        Public Property Key() As String
            Get
                Return _strKey
            End Get
            Set(ByVal Value As String)
                _strKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a boolean containing indicating if the label is visible.
        ''' </summary>
        ''' <value>A boolean.</value>
        ''' <returns>A boolean.</returns>
        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal Value As Boolean)
                _visible = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets a string containing the text of the label.
        ''' </summary>
        ''' <value>A string containing the text of the label.</value>
        ''' <returns>A string containing the text of the label.</returns>
        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal Value As String)
                _text = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets an integer containing the top of the label.
        ''' </summary>
        ''' <value>An integer containing the top of the label.</value>
        ''' <returns>An integer containing the top of the label.</returns>
        Public Property Top() As Integer
            Get
                Return _top
            End Get
            Set(ByVal Value As Integer)
                _top = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets an integer containing the height of the label.
        ''' </summary>
        ''' <value>An integer containing the height of the label.</value>
        ''' <returns>An integer containing the height of the label.</returns>
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal Value As Integer)
                _height = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets an integer containing the width of the label.
        ''' </summary>
        ''' <value>An integer containing the width of the label.</value>
        ''' <returns>An integer containing the width of the label.</returns>
        Public Property Width() As Integer
            Get
                Return _width
            End Get
            Set(ByVal Value As Integer)
                _width = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets an integer containing the left of the label.
        ''' </summary>
        ''' <value>An integer containing the left of the label.</value>
        ''' <returns>An integer containing the left of the label.</returns>
        Public Property Left() As Integer
            Get
                Return _left
            End Get
            Set(ByVal Value As Integer)
                _left = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the font of the label.
        ''' </summary>
        ''' <value>A Font.</value>
        ''' <returns>A Font.</returns>
        Public Property Font() As System.Drawing.Font
            Get
                Return _font
            End Get
            Set(ByVal Value As System.Drawing.Font)
                _font = Value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the color of the label.
        ''' </summary>
        ''' <value>A Color.</value>
        ''' <returns>A Color.</returns>
        Public Property Color() As System.Drawing.Color
            Get
                Return _color
            End Get
            Set(ByVal Value As System.Drawing.Color)
                _color = Value
            End Set
        End Property
        Public Property StringFormat() As StringFormat
            Get
                Return _stringFormat
            End Get
            Set(ByVal Value As StringFormat)
                _stringFormat = Value
            End Set
        End Property
#End Region

#Region "Constructors"
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Sizes the label to its text measured on a single line, with no width limit.
        ''' </summary>
        Public Sub New(ByVal text As String, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color)
            MyBase.New()
            Font = objFont
            Me.Text = text
            Color = objColor
            ' Font and Text must be assigned before these measurements, because the measuring
            ' calls read them.
            Dim w As Integer = Utilities.GetStringWidth(Me.Text, Font)
            Me.Width = w
            Dim h As Integer = Utilities.GetSingleLineStringHeight(Me.Text, Font)
            Me.Height = h
        End Sub
        ''' <summary>
        ''' Caps the width at maximumWidth and measures the height wrapped to that width, so long
        ''' text grows taller rather than wider. For example, text that measures 300 wide with
        ''' maximumWidth 200 gets Width 200 and the height of the wrapped lines.
        ''' </summary>
        Public Sub New(ByVal text As String, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color, ByVal maximumWidth As Integer)
            MyBase.New()
            Font = objFont
            Me.Text = text
            Color = objColor
            Dim w As Integer = Utilities.GetStringWidth(Me.Text, Font)
            If w > maximumWidth Then
                Me.Width = maximumWidth
            Else
                Me.Width = w
            End If
            Dim h As Integer = Utilities.GetMultiLineStringHeight(Me.Text, Font, Me.Width)
            Me.Height = h
        End Sub
        ''' <summary>
        ''' The caller fixes the location and width. Only the height is measured, wrapped to that
        ''' width.
        ''' </summary>
        Public Sub New(ByVal text As String, ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color)
            MyBase.New()
            Font = objFont
            Me.Text = text
            Color = objColor
            Me.Left = left
            Me.Top = top
            Me.Width = width
            Dim h As Integer = Utilities.GetStringHeight(Me.Text, Font, width)
            Me.Height = h
        End Sub
#End Region


        Public Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As StringFormat)
            Dim xSolidBrush As System.Drawing.SolidBrush
            Dim xFont As System.Drawing.Font
            Dim xRectangleF As System.Drawing.RectangleF
            Dim xLeft As Single
            Dim xTop As Single
            Dim xWidth As Single
            Dim xHeight As Single
            ' A hidden label draws nothing.
            If _visible Then
                xSolidBrush = New System.Drawing.SolidBrush(_color)
                ' The font is rebuilt at Size times zoom so that text scales with the layout. For
                ' example, size 10 at zoom 1.5 draws at 15.
                xFont = New System.Drawing.Font(_font.Name, _font.Size * zoom, _font.Style)
                ' Uses the same mapping as the shapes: position is scaled and then offset, while
                ' width and height are only scaled.
                xLeft = _left * zoom - leftOffset
                xTop = _top * zoom - topOffset
                xWidth = _width * zoom
                xHeight = _height * zoom
                xRectangleF = New System.Drawing.RectangleF(xLeft, xTop, xWidth, xHeight)
                ' Alignment and wrapping inside the rectangle come from the objStringFormat
                ' argument.
                objGraphics.DrawString(_text, xFont, xSolidBrush, xRectangleF, objStringFormat)
                xFont.Dispose()
                xSolidBrush.Dispose()
            End If
        End Sub
    End Class
End Namespace
