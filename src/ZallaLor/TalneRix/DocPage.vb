' Represents one printed page: its bounds, a header chosen by page number, a footer, an optional
' centre divider for two-column layouts, and the document items placed on it. The constructor
' builds the header and footer first, so their heights are known when the divider is sized. Draw
' renders everything onto a cleared surface in a fixed order, with string formatting suited to
' either the printer or the screen. CDocPageCollection sets Index and Key when the page is added.
Option Strict On

Imports Microsoft.VisualBasic.ControlChars

Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Document page container for text example document pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DocPage

#Region "Public Properties"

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

#End Region

#Region "Public Collections"

        Public Header As DocumentHeader
        Public Footer As DocumentFooter
        Public Items As CDocumentItemCollection = New CDocumentItemCollection
        Private ColumnLine As Line = New Line

#End Region

#Region "Private Properties"

        Private _intIndex As Integer
        Private _strKey As String = String.Empty
        Private _left As Integer
        Private _top As Integer
        Private _width As Integer
        Private _height As Integer

#End Region

#Region "Friend Properties"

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

#End Region

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal bottom As Integer, ByVal width As Integer, ByVal height As Integer, ByVal properties As DocProperties, ByVal pageNumber As Integer)
            Me.Left = left
            Me.Top = top
            Me.Width = width
            Me.Height = height
            ' Page 1 gets a header built from the document-level header properties; later pages
            ' get the page header, which can carry the page number.
            If pageNumber = 1 Then
                Me.Header = New DocumentHeader(left, top, width, properties.DocumentHeader)
            Else
                Me.Header = New DocumentHeader(left, top, width, properties.PageHeader, pageNumber)
            End If
            Me.Footer = New DocumentFooter(left, bottom, width, properties.Footer, pageNumber)
            Me.ColumnLine.Visible = False
            ' The divider runs down the horizontal middle, from the bottom of the header to the
            ' top of the footer; for example, left 50 and width 700 put it at x = 400.
            If properties.Columns = "2" Then
                Me.ColumnLine.X1 = left + CInt(width * 0.5)
                Me.ColumnLine.X2 = left + CInt(width * 0.5)
                Me.ColumnLine.Y1 = top + Me.Header.Height
                Me.ColumnLine.Y2 = bottom - Me.Footer.Height
                Me.ColumnLine.Color = properties.MyColumnLineColor
                Me.ColumnLine.Visible = True
            End If
        End Sub

        Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal drawToPrinter As Boolean)
            Dim objStringFormat As StringFormat = Nothing
            Dim objStringFormat2 As StringFormat = Nothing
            objGraphics.Clear(Color.White)

            ' Printer output uses typographic formatting with the system text hint, while the
            ' screen uses default formatting with anti-aliased text and shapes. NoClip lets text
            ' run past its layout rectangle instead of being cut off.
            If drawToPrinter Then
                objStringFormat = StringFormat.GenericTypographic
                objStringFormat.FormatFlags = StringFormatFlags.NoClip
                objStringFormat2 = StringFormat.GenericTypographic
                objStringFormat2.FormatFlags = StringFormatFlags.NoClip
                objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
            Else
                objStringFormat = StringFormat.GenericDefault
                objStringFormat.FormatFlags = StringFormatFlags.NoClip
                objStringFormat2 = StringFormat.GenericDefault
                objStringFormat2.FormatFlags = StringFormatFlags.NoClip
                objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
                objGraphics.TextContrast = 3
            End If


            objStringFormat.Alignment = StringAlignment.Near
            objStringFormat.LineAlignment = StringAlignment.Near

            Utilities.CatchFontError()
            ' Later elements paint over earlier ones, so the header and divider are drawn first,
            ' then the items, then the footer.
            Header.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Me.ColumnLine.Draw(objGraphics, zoom, leftOffset, topOffset)

            For Each objItem As DocumentItem In Items
                ' The key flag is passed through so each item can draw its answers instead of its
                ' questions.
                objItem.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
            Next
            Footer.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)

            ' The watermark is drawn only when the Eval flag is set and leftOffset is positive.
            ' Its rectangle is the page bounds scaled by zoom and shifted by the offsets; for
            ' example, Left 50, zoom 2 and leftOffset 30 give x = 70.
            If MGlobal.MyGlobalVariables.Eval AndAlso leftOffset > 0 Then
                Dim objBrush As Brush = New SolidBrush(Drawing.Color.DimGray)
                Dim objFont As Drawing.Font = Utilities.GetFullStyleSansSerifFont(56.0F)
                Dim watermark As String = "EXAMPLE SOFTWARE"
                Dim iX As Integer = CInt(Left * zoom - leftOffset)
                Dim iY As Integer = CInt(Top * zoom - topOffset)
                Dim iWidth As Integer = CInt(Width * zoom)
                Dim iHeight As Integer = CInt(Height * zoom)
                Dim objRectangle As New Rectangle(iX, iY, iWidth, iHeight)
                objStringFormat2.Alignment = StringAlignment.Center
                objStringFormat2.LineAlignment = StringAlignment.Center
                objGraphics.DrawString(watermark, objFont, objBrush, objRectangle, objStringFormat2)
            End If
            ' Both formats are disposed only after every element has drawn with them.
            objStringFormat.Dispose()
            objStringFormat2.Dispose()
        End Sub

    End Class
End Namespace
