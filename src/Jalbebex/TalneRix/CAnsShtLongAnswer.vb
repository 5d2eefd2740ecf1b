Option Explicit On

Imports System.Drawing.Drawing2D

Namespace Jalbebex.TalneRix
''' <summary>
''' A number label with either the written answer (on the key) or a set of blank lines sized from
''' the page height.
''' </summary>
Public Class CAnsShtLongAnswer : Inherits CAnsShtItem

    Public NumberLabel As CLabel
    Public AnswerLabel As CLabel
    Public Lines As New CLineCollection

    Private m_strModuleName As String = "CAnsShtLongAnswer"

    Private _maxnumwidth As Integer
    Public Property MaxNumWidth() As Integer
        Get
            Return _maxnumwidth
        End Get
        Set(ByVal value As Integer)
            _maxnumwidth = value
        End Set
    End Property

    Private _maxwidth As Integer
    Public Property MaxWidth() As Integer
        Get
            Return _maxwidth
        End Get
        Set(ByVal value As Integer)
            _maxwidth = value
        End Set
    End Property

    Sub New(ByVal objDataItem As CDataItem, ByVal intColumnWidth As Integer, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal intMaxNumWidth As Integer, ByVal intElementSpacing As Integer, ByVal intPageHeight As Integer)
        Try
            Type = "Long Answer"
            MaxNumWidth = intMaxNumWidth
            MaxWidth = intColumnWidth
            Dim objSA As CItemLongAnswer
            objSA = objDataItem
            Dim strTemp As String = objSA.QuestionNumber.ToString & "." 'This is the question number and period.
            Dim objLine As CLine

            'Define a string format that is used for all measurements
            Dim objThisStringFormat As New StringFormat


            Dim intAnswerWidth As Integer = 0


            'Define the answer key label and find out how many lines it takes
            Dim strAnswer As String = objSA.Answer
            Dim strNumberText As String = objSA.QuestionNumber.ToString & "."

            NumberLabel = New CLabel(strNumberText, objFont, objColor)         'Set a label


            ' The answer text wraps within the column less the number width and 20: a column of
            ' 300 and a number width of 30 leave 250.
            intColumnWidth -= intMaxNumWidth + 20                                 'Take away the width of the word plus  question number
            AnswerLabel = New CLabel(strAnswer, objFont, objKeyColor)            'Define a label and pass in the answer, make it the col width

            'Get the width of the answer text
            intAnswerWidth = GetStringWidth(AnswerLabel.Text, objFont)
            ' A short answer gets its measured width, so the label is no wider than its text.
            ' Longer text wraps at the column width.
            If intAnswerWidth < intColumnWidth Then
                'draw a box around the answer text that is as high as the answer text only
                'set up answer label height and width
                AnswerLabel.Width = intAnswerWidth
            Else
                'draw a text box that is the width of the column and make the text wrap inside
                'set up answer label width
                AnswerLabel.Width = intColumnWidth
            End If

            'Get the height of the answer text
            AnswerLabel.Height = GetMultiLineStringHeight(AnswerLabel.Text, objFont, AnswerLabel.Width)

            'Define an integer to hold the number of lines to draw (can the answer fit on one page?)
            Dim intLinesToDraw As Integer = 0
            'Define a variable to hold the number of lines that can fit on a page
            Dim intLinesPerPage As Integer = 0
            'Define a variable to hold the height of a line
            Dim intLineHeight As Integer = 0

            'Each page must hold at least 5 lines of answers above the footer
            'For a sheet with three columns, each column is approximately 1/4 of the page height so
            'the number of lines to determine on one page = (pageheight / 4) x page size
            'If column height fits three lines, then the column is 1/3 of the page height.

            intLineHeight = GetSingleLineStringHeight("Aj", objFont)

            ' In VB, * binds tighter than \, so this is ((page height \ 4) * PageSize) \ (line
            ' height + spacing). A page of 1000, PageSize 2, line height 16 and spacing 4 give 500
            ' \ 20 = 25 lines. A PageSize of 0 gives no lines.
            intLinesPerPage = (intPageHeight \ 4) * objSA.PageSize \ (intLineHeight + intElementSpacing)
            'Define a variable to hold the height of the lines on one page
            Dim intLinesHeight As Integer = intLinesPerPage * (intLineHeight + intElementSpacing)


            Dim intIndex As Integer = 0
            'Define as many lines as can fit on one page
            For intIndex = 0 To intLinesPerPage - 1
                'Draw as many lines as specified
                objLine = New CLine(objColor)
                Lines.Add(objLine)
            Next

            ' Height is the taller of the answer text and the lines, so the key and the blank
            ' sheet take the same space. For example, 25 lines of 20 give 500.
            If AnswerLabel.Height > intLinesHeight Then
                Height += AnswerLabel.Height
            Else
                Height += intLinesHeight
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        'Position each line appropriately
        Try
            Dim intIndex As Integer                              'A loop variable


            'Set up the number label
            NumberLabel.Left = intLeft + MaxNumWidth - NumberLabel.Width
            NumberLabel.Top = intTop

            'Set up the Answer label
            AnswerLabel.Left = intLeft + MaxNumWidth + 10
            ' The answer starts level with the number and 10 past its column, over the area where
            ' the lines would be.
            AnswerLabel.Top = intTop

            'Set up the first line
            'Determine if the line will be drawn after the intFooterTop
            'then exit sub

            For intIndex = 0 To Lines.Count - 1
                ' Stops placing lines once the next top is within 10 of the footer. Lines not
                ' reached keep whatever positions they had.
                If intTop > (intFooterTop - 10) Then
                    Exit Sub
                Else
                    If intIndex = 0 Then
                        ' The first line sits one label height below the top. Each later line adds
                        ' the spacing as well.
                        intTop += NumberLabel.Height
                    Else
                        intTop += NumberLabel.Height + intElementSpacing
                    End If

                    Lines.Item(intIndex).X1 = intLeft + MaxNumWidth + 5
                    ' Lines start 5 past the number column and span MaxWidth - MaxNumWidth - 10,
                    ' so MaxWidth 300 and MaxNumWidth 30 give 260.
                    Lines.Item(intIndex).X2 = Lines.Item(intIndex).X1 + (MaxWidth - MaxNumWidth - 10)
                    Lines.Item(intIndex).Y1 = intTop
                    Lines.Item(intIndex).Y2 = intTop
                End If
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        'Draw Item
        'Add the left and top offsets to position item on passed in objGraphics, as specified by the object that calls it (CAnsSht):
        Try
            'Draw the strings and lines for this item:
            NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            ' Only one of the answer or the lines is drawn, never both.
            If blnKey Then
                'Draw the answer Label
                AnswerLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Else
                'Draw the lines
                Dim objLine As CLine
                For Each objLine In Lines
                    objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                Next
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class
End Namespace
