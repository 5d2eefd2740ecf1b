' Represents one answer-sheet page. The constructor lays out a header at the top, a footer at the
' bottom and a frame of column rules between them. Draw paints the header, the items, the rules
' and the footer in that order onto a Graphics. The header and footer are built first because the
' rules' top and bottom come from their Height values. Items starts empty and is only read here,
' Index and Key are set by CAnsShtPageCollection when the page is added, and the page number
' passed in reaches only the footer.
Option Explicit On

Imports System.Drawing.Printing
Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix
Public Class CAnsShtPage

    Private m_strModuleName As String = "CAnsShtPage"

    Public Items As New CAnsShtItemCollection
    Public Header As CAnsShtHeader
    Public Footer As CAnsShtFooter
    ''' <summary>
    ''' Holds two horizontal rules followed by five more lines in the order the constructor adds
    ''' them; the constructor treats entries 2 to 6 as the vertical rules.
    ''' </summary>
    Private ColumnLines As New CLineCollection

    ''' <summary>
    ''' Set by CAnsShtPageCollection.Add to the page's position at the time it was added.
    ''' </summary>
    Private _intIndex As Integer = 0
    Private _strKey As String = String.Empty
    Private _left As Integer = 0
    Private _top As Integer = 0
    Private _width As Integer = 0
    Private _height As Integer = 0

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
    ''' intBottom bounds the footer, while intHeight is only stored in Height; the layout itself
    ''' uses intBottom.
    ''' </summary>
    Public Sub New(ByVal intLeft As Integer, _
            ByVal intTop As Integer, ByVal intBottom As Integer, _
            ByVal intWidth As Integer, ByVal intHeight As Integer, _
            ByVal properties As CAnsShtProperties, _
            ByVal intPageNumber As Integer)
        Try
            Left = intLeft
            Top = intTop
            Width = intWidth
            Height = intHeight

            ' Both bands must exist before the column area is measured, because the column area is
            ' derived from their heights.
            Header = New CAnsShtHeader(intLeft, intTop, intWidth, properties)

            Footer = New CAnsShtFooter(intLeft, intBottom, intWidth, _
                properties.Footer, intPageNumber)

            Dim intTopOfColumns As Integer
            Dim intBottomOfColumns As Integer
            ' Each band's Height ends with 20 of padding, so moving 10 back places the rule midway
            ' into that gap. Example: intTop 30 and a header Height of 101 give 121, which is 10
            ' below a border ending at 111. Likewise intBottom 1000 and a footer Height of 50 give
            ' 960, which is 10 above footer labels at 970.
            intTopOfColumns = intTop + Header.Height - 10
            intBottomOfColumns = intBottom - Footer.Height + 10

            Dim newLine As CLine
            newLine = New CLine(intLeft, intWidth + intLeft, intTopOfColumns, _
                intTopOfColumns, 1, properties.MyColumnLineColor)
            ColumnLines.Add(newLine)
            newLine = New CLine(intLeft, intWidth + intLeft, intBottomOfColumns, _
                intBottomOfColumns, 1, properties.MyColumnLineColor)
            ColumnLines.Add(newLine)
            Dim intCtr As Integer
            ' Five lines with only a colour set; their ends and visibility are filled in below.
            For intCtr = 0 To 4
                newLine = New CLine
                newLine.Color = properties.MyColumnLineColor
                ColumnLines.Add(newLine)
            Next
            Dim intColumns As Integer
            ' A Columns value that is not a whole number throws and leaves the vertical rules at
            ' their defaults. A number outside 1 to 4 sets no visibility at all.
            intColumns = Integer.Parse(properties.Columns)
            ' Entries 2 and 6 are the outer edges and are shown for every count from 1 to 4.
            ' Entries 3 to 5 are the inner separators, and a count of n shows n - 1 of them.
            Select Case intColumns
                Case 1
                    ColumnLines.Item(2).Visible = True
                    ColumnLines.Item(3).Visible = False
                    ColumnLines.Item(4).Visible = False
                    ColumnLines.Item(5).Visible = False
                    ColumnLines.Item(6).Visible = True
                Case 2
                    ColumnLines.Item(2).Visible = True
                    ColumnLines.Item(3).Visible = True
                    ColumnLines.Item(4).Visible = False
                    ColumnLines.Item(5).Visible = False
                    ColumnLines.Item(6).Visible = True
                Case 3
                    ColumnLines.Item(2).Visible = True
                    ColumnLines.Item(3).Visible = True
                    ColumnLines.Item(4).Visible = True
                    ColumnLines.Item(5).Visible = False
                    ColumnLines.Item(6).Visible = True
                Case 4
                    ColumnLines.Item(2).Visible = True
                    ColumnLines.Item(3).Visible = True
                    ColumnLines.Item(4).Visible = True
                    ColumnLines.Item(5).Visible = True
                    ColumnLines.Item(6).Visible = True
            End Select
            ' Each vertical rule gets a fixed x and runs from the top rule to the bottom rule.
            ' Example with intLeft 40, width 600 and 4 columns: x values of 40, 190, 340, 490 and
            ' 640.
            For intCtr = 2 To 6
                Select Case intCtr
                    Case 2
                        ColumnLines.Item(intCtr).X1 = intLeft
                        ColumnLines.Item(intCtr).X2 = intLeft
                    Case 3
                        ' Inner rules that the column count does not use keep their default x, but
                        ' the visibility set above hides them.
                        If intColumns = 2 Then
                            ColumnLines.Item(intCtr).X1 = intLeft + CInt(intWidth * 0.5)
                            ColumnLines.Item(intCtr).X2 = intLeft + CInt(intWidth * 0.5)
                        ElseIf intColumns = 3 Then
                            ' Thirds use 0.33 and 0.66, so a width of 600 gives 198 and 396 and
                            ' the right column comes out slightly wider at 204.
                            ColumnLines.Item(intCtr).X1 = intLeft + CInt(intWidth * 0.33)
                            ColumnLines.Item(intCtr).X2 = intLeft + CInt(intWidth * 0.33)
                        ElseIf intColumns = 4 Then
                            ColumnLines.Item(intCtr).X1 = intLeft + CInt(intWidth * 0.25)
                            ColumnLines.Item(intCtr).X2 = intLeft + CInt(intWidth * 0.25)
                        End If
                    Case 4
                        If intColumns = 3 Then
                            ColumnLines.Item(intCtr).X1 = intLeft + CInt(intWidth * 0.66)
                            ColumnLines.Item(intCtr).X2 = intLeft + CInt(intWidth * 0.66)
                        ElseIf intColumns = 4 Then
                            ColumnLines.Item(intCtr).X1 = intLeft + CInt(intWidth * 0.5)
                            ColumnLines.Item(intCtr).X2 = intLeft + CInt(intWidth * 0.5)
                        End If
                    Case 5
                        If intColumns = 4 Then
                            ColumnLines.Item(intCtr).X1 = intLeft + CInt(intWidth * 0.75)
                            ColumnLines.Item(intCtr).X2 = intLeft + CInt(intWidth * 0.75)
                        End If
                    Case 6
                        ColumnLines.Item(intCtr).X1 = intLeft + intWidth
                        ColumnLines.Item(intCtr).X2 = intLeft + intWidth
                End Select
                ColumnLines.Item(intCtr).Y1 = intTopOfColumns
                ColumnLines.Item(intCtr).Y2 = intBottomOfColumns
            Next
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' blnKey is passed on to the header, the items and the footer. blnDrawToPrinter chooses the
    ''' text settings and is passed on to the header and footer.
    ''' </summary>
    Public Sub Draw(ByVal objGraphics As Graphics, _
            ByVal sngZoom As Single, _
            ByVal blnKey As Boolean, _
            ByVal intLeftOffset As Integer, _
            ByVal intTopOffset As Integer, _
            ByVal blnDrawToPrinter As Boolean)

        Dim objLine As CLine
        Dim objItem As CAnsShtItem
        Dim objStringFormat As StringFormat

        Try

            ' The whole surface is cleared to white first, so each call repaints the page from
            ' scratch.
            objGraphics.Clear(Color.White)

            ' Printer output uses typographic spacing with the system text rendering. Screen
            ' output uses the default format with anti-aliased text and shapes. NoClip lets text
            ' draw past its layout box in both cases.
            If blnDrawToPrinter Then
                objStringFormat = StringFormat.GenericTypographic
                objStringFormat.FormatFlags = StringFormatFlags.NoClip
                objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
            Else
                objStringFormat = StringFormat.GenericDefault
                objStringFormat.FormatFlags = StringFormatFlags.NoClip
                objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                objGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                objGraphics.TextContrast = 3
            End If

            ' Both branches share near alignment, so text starts at each label's top-left corner.
            objStringFormat.Alignment = StringAlignment.Near
            objStringFormat.LineAlignment = StringAlignment.Near

            CatchFontError()

            ' Painting order matters: the items paint over the header, the rules over the items,
            ' and the footer is painted last over everything.
            Header.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, _
                objStringFormat, blnDrawToPrinter)

            For Each objItem In Items
                objItem.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, _
                    intTopOffset, objStringFormat)
            Next

            For Each objLine In ColumnLines
                objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            Next

            Footer.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, _
                objStringFormat, blnDrawToPrinter)

        Catch ex As Exception
            HandleException(m_strModuleName, ex)

        End Try

    End Sub
End Class
End Namespace
