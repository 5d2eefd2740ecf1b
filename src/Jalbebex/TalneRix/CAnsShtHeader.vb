' Lays out and draws the header band at the top of an answer-sheet page from the Header part of
' CAnsShtProperties. The constructor stacks a row of two fields over an optional instructions
' block, with an optional separating rule and border rectangle, and builds up Height as it goes.
' CAnsShtPage reads that Height to set where its columns start. Draw paints the labels, then the
' border, then the rule, scaling each by the zoom and shifting it by the offsets.
Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix
Public Class CAnsShtHeader

    ''' <summary>
    ''' Passed to HandleException so that errors are reported against this class.
    ''' </summary>
    Private m_strModuleName As String

    Private Labels As CLabelCollection
    Private Lines As CLineCollection
    Private LineColor As Color
    Private LineWidth As Integer
    ''' <summary>
    ''' Left empty unless lines are visible; Draw checks IsEmpty to decide whether to paint the
    ''' border.
    ''' </summary>
    Private Rect As Rectangle

    Private _height As Integer

    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    ''' <summary>
    ''' Lays out the header of one answer-sheet page from properties.Header: Field 1 on the left and
    ''' Field 2 centred on one row, then the instructions below them. With lines visible, a rule
    ''' separates the fields from the instructions and a border goes round the whole header. When
    ''' the header is not visible nothing is added and Height stays 0, as in CAnsShtFooter.
    ''' </summary>
    Public Sub New(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer, ByVal properties As CAnsShtProperties)
        ' The inset pads the text from the border on each side, so the inner width is 10 less than
        ' intWidth and each field gets half of it.
        Const intInset As Integer = 5
        Dim objHeader As CAnsShtHeaderProperties
        Dim intInnerLeft As Integer = intLeft + intInset
        Dim intInnerWidth As Integer = intWidth - 2 * intInset
        Dim intStringWidth As Integer
        Dim blnLines As Boolean

        m_strModuleName = "CAnsShtHeader"
        Labels = New CLabelCollection
        Lines = New CLineCollection
        Try
            objHeader = properties.Header
            If GetBooleanFromYesNo(objHeader.Visible) Then
                ' Only the exact text "Yes" turns the lines on here.
                blnLines = (objHeader.LinesVisible = "Yes")
                LineColor = objHeader.MyLineColor
                ' A LineWidth that is not a whole number throws, which skips the rest of the
                ' layout and goes to HandleException.
                LineWidth = Integer.Parse(objHeader.LineWidth)

                Labels.Add(New CLabel(objHeader.Field1, intInnerLeft, intTop + intInset, intInnerWidth \ 2, objHeader.MyFieldFont, objHeader.MyFieldColor))
                ' Field 2 is centred: left 50, width 700 and text width 100 give 50 + 350 - 50 = 350.
                intStringWidth = GetStringWidth(objHeader.Field2, objHeader.MyFieldFont)
                Labels.Add(New CLabel(objHeader.Field2, intInnerLeft + intInnerWidth \ 2 - intStringWidth \ 2, intTop + intInset, intInnerWidth \ 2, objHeader.MyFieldFont, objHeader.MyFieldColor))
                ' Labels(0) and Labels(1) are the two fields just added, and the row is as tall as
                ' the taller one. Example: heights 20 and 24 give 5 + 24 = 29.
                Height = intInset + Math.Max(Labels(0).Height, Labels(1).Height)

                If objHeader.Instructions <> String.Empty Then
                    If blnLines Then
                        ' The rule spans the full width rather than the inset width and sits at
                        ' the current bottom of the field row. Height then grows by the rule's
                        ' thickness: 29 + 2 = 31.
                        Lines.Add(New CLine(intLeft, intLeft + intWidth, intTop + Height, intTop + Height, LineWidth, LineColor))
                        Height += LineWidth
                    End If
                    Labels.Add(New CLabel(objHeader.Instructions, intInnerLeft, intTop + Height + intInset, intInnerWidth, objHeader.MyInstructionsFont, objHeader.MyInstructionsColor))
                    ' Labels(2) exists only in this branch, because it is the instructions label
                    ' added just above. With a height of 40: 31 + 5 + 40 = 76.
                    Height += intInset + Labels(2).Height
                End If

                Height += intInset
                ' The border is taken before the 20 of padding is added, so it encloses only the
                ' content: 76 + 5 = 81 high, after which Height becomes 101.
                If blnLines Then Rect = New Rectangle(intLeft, intTop, intWidth, Height)
                ' The padding below the header, as in the other headers and footers.
                Height += 20
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Sub Draw(ByVal objGraphics As Graphics, _
            ByVal sngZoom As Single, _
            ByVal blnKey As Boolean, _
            ByVal intLeftOffset As Integer, _
            ByVal intTopOffset As Integer, _
            ByVal objStringFormat As StringFormat, _
            ByVal blnDrawToPrinter As Boolean)

        Dim objLabel As CLabel
        Dim objLine As CLine
        Dim objPen As Pen
        Dim sngHeight As Single
        Dim sngLeft As Single
        Dim sngTop As Single
        Dim sngWidth As Single

        Try
            For Each objLabel In Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, _
                    objStringFormat)
            Next

            If Not Rect.IsEmpty Then
                ' Page coordinates are scaled by the zoom first and then shifted by the offsets.
                sngLeft = Rect.Left * sngZoom - intLeftOffset
                sngTop = Rect.Top * sngZoom - intTopOffset
                sngWidth = Rect.Width * sngZoom
                sngHeight = Rect.Height * sngZoom
                objPen = New Pen(LineColor, LineWidth)
                ' The Finally disposes the pen even if DrawRectangle throws.
                Try
                    objGraphics.DrawRectangle(objPen, sngLeft, sngTop, sngWidth, sngHeight)
                Finally
                    objPen.Dispose()
                End Try
            End If

            ' The rule is drawn after the border, so it lies on top of the border where the two
            ' meet.
            For Each objLine In Lines
                objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)

        End Try
    End Sub

End Class
End Namespace
