' Lays out one answer-sheet page and draws it. The constructor builds the header and footer from
' their own properties, then fills ColumnLines with seven lines. Two are horizontal rules just
' inside the header and footer, and five are vertical lines whose visibility and x positions
' follow the column count. Items are filled by callers after construction and are only drawn here.
' Draw paints in a fixed order on a white background: header, items, column lines, an optional
' centered text overlay, then the footer, with a string format chosen for printer or screen.
Namespace ZallaLor.TalneRix
Public Class AnswerSheetPage

    Public Items As New AnswerSheetItemCollection
    Public Header As AnswerSheetHeader
    Public Footer As AnswerSheetFooter

    ''' <summary>
    ''' Items 0 and 1 hold the horizontal rules; items 2 to 6 hold the vertical lines from the left
    ''' edge to the right edge.
    ''' </summary>
    Private ColumnLines As New LineCollection

    Private _intIndex As Integer
    Private _strKey As String = String.Empty
    Private _left, _top As Integer
    Private _width, _height As Integer



    Public Property Index() As Integer
        Get
            Return Me._intIndex
        End Get
        Set(ByVal Value As Integer)
            Me._intIndex = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return Me._strKey
        End Get
        Set(ByVal Value As String)
            Me._strKey = Value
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

    Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal bottom As Integer, ByVal width As Integer, ByVal height As Integer, _
                    ByVal properties As AnswerSheetProperties, ByVal pageNumber As Integer)
        Me.Left = left
        Me.Top = top
        Me.Width = width
        Me.Height = height
        'create the header and footer
        Me.Header = New AnswerSheetHeader(left, top, width, properties)
        ' The footer must exist before its Height is read below; it receives the footer
        ' sub-properties and this page's number.
        Me.Footer = New AnswerSheetFooter(left, bottom, width, properties.Footer, pageNumber)
        Dim headerbottom, footertop As Integer
        ' The rules reach 10 into the header and footer areas. For example, top 50 with header
        ' height 80 gives 120, and bottom 1050 with footer height 50 gives 1010.
        headerbottom = (top + Me.Header.Height) - 10
        footertop = bottom - Me.Footer.Height + 10
        'set up lines
        Dim vertline As New Line(left, width + left, headerbottom, headerbottom, 1, properties.MyColumnLineColor)
        Me.ColumnLines.Add(vertline)
        vertline = New Line(left, width + left, footertop, footertop, 1, properties.MyColumnLineColor)
        Me.ColumnLines.Add(vertline)
        Dim i As Integer = 0
        ' Adds five default lines that are only colored here; their positions and visibility are
        ' set below.
        For i = 0 To 4
            vertline = New Line()
            vertline.Color = properties.MyColumnLineColor
            Me.ColumnLines.Add(vertline)
        Next
        'are we to display any column lines 
        Dim x As Integer = Integer.Parse(properties.Columns)
        Select Case x
            Case 1
                'we just need the end lines to display
                ColumnLines(2).Visible = True
                ColumnLines(3).Visible = False
                ColumnLines(4).Visible = False
                ColumnLines(5).Visible = False
                ColumnLines(6).Visible = True
            Case 2
                'we just need the end lines to display, and 1 in the middle
                ColumnLines(2).Visible = True
                ColumnLines(3).Visible = True
                ColumnLines(4).Visible = False
                ColumnLines(5).Visible = False
                ColumnLines(6).Visible = True
            Case 3
                'we just need the end lines to diplay, and 2 in the middle
                ColumnLines(2).Visible = True
                ColumnLines(3).Visible = True
                ColumnLines(4).Visible = True
                ColumnLines(5).Visible = False
                ColumnLines(6).Visible = True
            Case 4
                'we just need the 5 vertical lines used to show 4 columns
                ColumnLines(2).Visible = True
                ColumnLines(3).Visible = True
                ColumnLines(4).Visible = True
                ColumnLines(5).Visible = True
                ColumnLines(6).Visible = True
        End Select
        'set the bounds for all the lines
        For i = 2 To 6
            Select Case i
                Case 2
                    ColumnLines(i).X1 = left
                    ColumnLines(i).X2 = left
                Case 3
                    If x = 2 Then
                        ColumnLines(i).X1 = left + CInt(width * 0.5)
                        ColumnLines(i).X2 = left + CInt(width * 0.5)
                    ElseIf x = 3 Then
                        ' Thirds use 0.33 and 0.66: with left 50 and width 700, the dividers land
                        ' at 281 and 512.
                        ColumnLines(i).X1 = left + CInt(width * 0.33)
                        ColumnLines(i).X2 = left + CInt(width * 0.33)
                    ElseIf x = 4 Then
                        ColumnLines(i).X1 = left + CInt(width * 0.25)
                        ColumnLines(i).X2 = left + CInt(width * 0.25)
                    End If
                Case 4
                    If x = 3 Then
                        ColumnLines(i).X1 = left + CInt(width * 0.66)
                        ColumnLines(i).X2 = left + CInt(width * 0.66)
                    ElseIf x = 4 Then
                        ColumnLines(i).X1 = left + CInt(width * 0.5)
                        ColumnLines(i).X2 = left + CInt(width * 0.5)
                    End If
                Case 5
                    If x = 4 Then
                        ColumnLines(i).X1 = left + CInt(width * 0.75)
                        ColumnLines(i).X2 = left + CInt(width * 0.75)
                    End If
                Case 6
                    ColumnLines(i).X1 = left + width
                    ColumnLines(i).X2 = left + width
            End Select
            ColumnLines(i).Y1 = headerbottom
            ColumnLines(i).Y2 = footertop
        Next
    End Sub

    Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, _
                    ByVal drawToPrinter As Boolean)
        Dim objStringFormat As StringFormat
        ' Clears the whole surface first, so each call redraws the page from scratch.
        objGraphics.Clear(Color.White)
        Dim objCenterStringFormat As New StringFormat
        objCenterStringFormat.Dispose()
        ' Printer output uses typographic formatting with the system text hint; screen output uses
        ' default formatting with antialiased text and shapes. NoClip lets text run past its
        ' layout box.
        If drawToPrinter = True Then
            objStringFormat = StringFormat.GenericTypographic
            objStringFormat.FormatFlags = StringFormatFlags.NoClip
            objCenterStringFormat = StringFormat.GenericTypographic
            objCenterStringFormat.FormatFlags = StringFormatFlags.NoClip
            objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
        Else
            objStringFormat = StringFormat.GenericDefault
            objStringFormat.FormatFlags = StringFormatFlags.NoClip
            objCenterStringFormat = StringFormat.GenericDefault
            objCenterStringFormat.FormatFlags = StringFormatFlags.NoClip
            objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
            objGraphics.TextContrast = 3
        End If
        ' The header, items and footer all share this top-left format.
        objStringFormat.Alignment = StringAlignment.Near
        objStringFormat.LineAlignment = StringAlignment.Near
        CatchFontError()
        Me.Header.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Dim item As AnswerSheetItem
        For Each item In Items
            item.Draw(objGraphics, zoom, key, leftOffset, topOffset, objStringFormat)
        Next
        Dim line As Line
        For Each line In ColumnLines
            line.Draw(objGraphics, zoom, leftOffset, topOffset)
        Next
        If MGlobal.MyGlobalVariables.Eval = True Then
            ' The overlay is centered over the page rectangle, scaled by zoom and shifted by the
            ' offsets; for example, Left 50, zoom 0.5 and leftOffset 10 give x 15. A leftOffset of
            ' zero or less skips it.
            If leftOffset > 0 Then 'don't draw this string on the preview screen thumbnail
                Dim myBrush As New SolidBrush(Color.DimGray)
                Dim mystring As String = "BRIGHTPATH SOFTWARE"
                Dim myfont As Font = GetFullStyleSansSerifFont(56)
                Dim left As Integer = CType(Me.Left * zoom - leftOffset, Integer)
                Dim top As Integer = CType(Me.Top * zoom - topOffset, Integer)
                Dim width As Integer = CType(Me.Width * zoom, Integer)
                Dim myheight As Integer = CType(Me.Height * zoom, Integer)
                Dim WholeRectangle As New Rectangle(left, top, width, myheight)
                objCenterStringFormat.Alignment = StringAlignment.Center
                objCenterStringFormat.LineAlignment = StringAlignment.Center
                objGraphics.DrawString(mystring, myfont, myBrush, WholeRectangle, objCenterStringFormat)
            End If
        End If
        ' The footer is drawn last, after the overlay, so it paints on top of it.
        Me.Footer.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        objStringFormat.Dispose()
        objCenterStringFormat.Dispose()
    End Sub
End Class
End Namespace
