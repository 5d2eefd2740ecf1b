' Builds and draws the footer band at the bottom of one answer-sheet page. The constructor turns
' the three footer fields into labels placed left, centred and right along one row, and can put a
' page number into the field that PageNumbering names. Draw paints those labels and then the Lines
' collection. CAnsShtPage reads Height after construction to decide where the column area ends.
' The constructor writes back into the shared CAnsShtFooterProperties object to mark the
' page-numbered field, so each call sees what the previous page left there.
Option Explicit On

Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix
Public Class CAnsShtFooter

    ''' <summary>
    ''' Passed to HandleException so that errors are reported against this class.
    ''' </summary>
    Private m_strModuleName As String = "CAnsShtFooter"

    Public Labels As New CLabelCollection
    Public Lines As New CLineCollection

    ''' <summary>
    ''' Stays 0 when the footer is not visible; otherwise it is the tallest field height plus 20.
    ''' </summary>
    Private _height As Integer = 0

    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    ''' <summary>
    ''' intBottom is the lowest y the footer may use, and the labels are placed upward from it, so
    ''' Height has to be final before any label is made.
    ''' </summary>
    Public Sub New(ByVal intLeft As Integer, _
            ByVal intBottom As Integer, ByVal intWidth As Integer, _
            ByVal properties As CAnsShtFooterProperties, _
            ByVal intPageNumber As Integer)
        Try
            If GetBooleanFromYesNo(properties.Visible) Then
                properties.LoadingProperties = True
                ' A field still holding the marker from an earlier page is emptied before the
                ' texts are copied below. This keeps the marker from being printed as text and
                ' from staying on a field that PageNumbering no longer selects.
                If properties.Field1 = "Auto Page Numbering" Then
                    properties.Field1 = String.Empty
                End If
                If properties.Field2 = "Auto Page Numbering" Then
                    properties.Field2 = String.Empty
                End If
                If properties.Field3 = "Auto Page Numbering" Then
                    properties.Field3 = String.Empty
                End If
                properties.LoadingProperties = False

                Dim intField As Integer
                Dim intFieldHeight As Integer
                Dim intBottomOfFooter As Integer
                Dim newLabel As CLabel

                ' Declared with upper bound 3 so the fields can use indices 1 to 3; index 0 is
                ' unused.
                Dim strText(3) As String
                strText(1) = properties.Field1
                strText(2) = properties.Field2
                strText(3) = properties.Field3
                Dim strPageNumber As String = String.Empty

                If properties.PageNumbering <> "None" Then
                    properties.LoadingProperties = True
                    ' Results 0, 1 and 2 pick Field 1, 2 and 3, and any other result adds no page
                    ' number. The marker goes into the properties while strText gets the printed
                    ' form, so page 7 shows "- 7 -".
                    Select Case GetFieldNumber(properties.PageNumbering)
                        Case 0
                            properties.Field1 = "Auto Page Numbering"
                            strText(1) = "- " & intPageNumber.ToString & " -"
                        Case 1
                            properties.Field2 = "Auto Page Numbering"
                            strText(2) = "- " & intPageNumber.ToString & " -"
                        Case 2
                            properties.Field3 = "Auto Page Numbering"
                            strText(3) = "- " & intPageNumber.ToString & " -"
                    End Select
                    properties.LoadingProperties = False
                End If

                ' Height becomes the tallest of the three fields when wrapped to intWidth, so all
                ' three labels can share one top edge.
                For intField = 1 To 3
                    intFieldHeight = GetMultiLineStringHeight(strText(intField), _
                        properties.MyFieldFont, intWidth)
                    If intFieldHeight > Height Then Height = intFieldHeight
                Next

                ' Example: intBottom 1000 and a tallest field of 30 give a label top of 970.
                intBottomOfFooter = intBottom - Height
                newLabel = New CLabel(strText(1), intLeft, intBottomOfFooter, intWidth, _
                    properties.MyFieldFont, properties.MyFieldColor)
                Labels.Add(newLabel)

                Dim intStringWidth As Integer
                Dim intLeftOfString As Integer

                intStringWidth = GetStringWidth(strText(2), _
                    properties.MyFieldFont)
                ' Centres the text on the band: left 40, width 600 and text width 80 give 40 + 300
                ' - 40 = 300.
                intLeftOfString = intLeft + (intWidth \ 2) - (intStringWidth \ 2)
                newLabel = New CLabel(strText(2), intLeftOfString, intBottomOfFooter, _
                    intWidth, properties.MyFieldFont, properties.MyFieldColor)
                Labels.Add(newLabel)

                intStringWidth = GetStringWidth(strText(3), _
                    properties.MyFieldFont)
                ' Right-aligns the text so it ends at the band's right edge: 40 + 600 - 80 = 560.
                intLeftOfString = intLeft + intWidth - intStringWidth
                newLabel = New CLabel(strText(3), intLeftOfString, intBottomOfFooter, _
                    intWidth, properties.MyFieldFont, properties.MyFieldColor)
                Labels.Add(newLabel)

                ' The 20 is added after the labels are placed, so it becomes space above them.
                ' With the 30 from the example above, Height is 50 and the labels still start at
                ' 970.
                Height = Height + 20
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Paints the labels and then the lines with the same zoom and offsets. An error in any of them
    ''' skips the rest and goes to HandleException.
    ''' </summary>
    Public Sub Draw(ByVal objGraphics As Graphics, _
            ByVal sngZoom As Single, _
            ByVal blnKey As Boolean, _
            ByVal intLeftOffset As Integer, _
            ByVal intTopOffset As Integer, _
            ByVal objStringFormat As StringFormat, _
            ByVal blnDrawToPrinter As Boolean)
        Try
            Dim objLabel As CLabel
            Dim objLine As CLine

            For Each objLabel In Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, _
                    objStringFormat)
            Next

            For Each objLine In Lines
                objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)

        End Try
    End Sub

End Class
End Namespace
