' Answer-sheet item for a short-answer question: a right-aligned number, then either blank answer
' lines (student sheet) or the answer text in the key colour (key). The constructor sizes the
' answer label, creates NumberOfLines lines and sets Height to the larger of the answer's height
' and the space the lines need. SetLocation places the number, the answer and each line one below
' another, and Draw picks the lines or the answer from blnKey. MaxNumWidth and MaxWidth must be
' set in the constructor before SetLocation uses them.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math

#End Region

Namespace Jalbebex.TalneRix

Public Class CAnsShtShortAnswer
    Inherits CAnsShtItem

#Region " Data Members "

    Public NumberLabel As CLabel
    Public AnswerLabel As CLabel
    Public Lines As New CLineCollection

    Private m_strModuleName As String = "CAnsShtShortAnswer"

#End Region

#Region " Properties "

    Private _maxnumwidth As Integer
    Public Property MaxNumWidth() As Integer
        Get
            Return _maxnumwidth
        End Get
        Set(ByVal Value As Integer)
            _maxnumwidth = Value
        End Set
    End Property

    Private _maxwidth As Integer
    Public Property MaxWidth() As Integer
        Get
            Return _maxwidth
        End Get
        Set(ByVal Value As Integer)
            _maxwidth = Value
        End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal objDataItem As CDataItem, _
                   ByVal intColumnWidth As Integer, _
                   ByVal objFont As Font, _
                   ByVal objColor As Color, _
                   ByVal objKeyColor As Color, _
                   ByVal intMaxNumWidth As Integer, _
                   ByVal intElementSpacing As Integer)

        Try

            Me.Type = "Short Answer"
            MaxNumWidth = intMaxNumWidth
            MaxWidth = intColumnWidth

            Dim objItemShortAnswer As CItemShortAnswer = DirectCast(objDataItem, CItemShortAnswer)
            Dim strNumber As String = objItemShortAnswer.QuestionNumber.ToString & "."
            Dim objSF As New StringFormat
            Dim intStringWidth As Integer = 0
            Dim strAnswerText As String = objItemShortAnswer.Answer
            Dim intNumLines As Integer = objItemShortAnswer.NumberOfLines

            'Create the number label
            Dim strNumberText As String = objItemShortAnswer.QuestionNumber.ToString & "."
            NumberLabel = New CLabel(strNumberText, objFont, objColor)

            'Prepare to create the list of CLines that will draw dotted lines for the answer space
            intColumnWidth = intColumnWidth - intMaxNumWidth - 20

            'Create the answer label
            AnswerLabel = New CLabel(strAnswerText, objFont, objKeyColor)
            ' The answer width is its measured width, capped at the column minus the number width
            ' minus 20; for example, column 300 and number width 30 cap it at 250, so a 400-wide
            ' answer is laid out at 250.
            intStringWidth = MUtilities.GetStringWidth(AnswerLabel.Text, objFont)
            If intStringWidth < intColumnWidth Then
                AnswerLabel.Width = intStringWidth
            Else
                AnswerLabel.Width = intColumnWidth
            End If
            ' The height is measured at the chosen width, so an answer that needs more than one
            ' row gets the full height.
            AnswerLabel.Height = MUtilities.GetMultiLineStringHeight(AnswerLabel.Text, objFont, AnswerLabel.Width)

            'Create the list of Lines that will be dotted lines for the answer space
            Dim objLine As CLine
            Dim i As Integer = 0
            ' Creates one line per NumberOfLines, or none when it is 0; only the colour is set
            ' here, and the coordinates come from SetLocation.
            For i = 0 To objItemShortAnswer.NumberOfLines - 1
                objLine = New CLine
                objLine.Color = objColor
                Lines.Add(objLine)
            Next

            Dim intCount As Integer = 1
            ' Each line is given a number-label height plus the spacing; for example, 3 lines with
            ' label height 15 and spacing 5 need 60.
            Dim intLinesHeight As Integer = Lines.Count * (NumberLabel.Height + intElementSpacing)

            ' Height takes the larger value, so both the key answer and the student lines fit in
            ' the same slot.
            If AnswerLabel.Height > intLinesHeight Then
                Height += AnswerLabel.Height
            Else
                Height += intLinesHeight
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

#Region " Methods "

    Public Overrides Sub SetLocation(ByVal intLeft As Integer, _
                                     ByVal intTop As Integer, _
                                     ByVal intElementSpacing As Integer, _
                                     ByVal intFooterTop As Integer)

        Try
            NumberLabel.Left = intLeft + MaxNumWidth - NumberLabel.Width
            NumberLabel.Top = intTop
            ' The answer text starts 10 units past the number column, while the lines start 5 past
            ' it.
            AnswerLabel.Left = intLeft + MaxNumWidth + 10
            AnswerLabel.Top = intTop

            Dim i As Integer = 0
            For i = 0 To Lines.Count - 1
                ' The first line sits one label height below the top, and each later line adds the
                ' spacing; for example, top 100, height 15 and spacing 5 put the lines at 115, 135
                ' and 155.
                If i = 0 Then
                    intTop += NumberLabel.Height
                Else
                    intTop += (NumberLabel.Height + intElementSpacing)
                End If
                Lines(i).X1 = intLeft + MaxNumWidth + 5
                ' Each line spans MaxWidth - MaxNumWidth - 10 units; for example, left 50,
                ' MaxNumWidth 30 and MaxWidth 300 give X1 85 and X2 345.
                Lines(i).X2 = Lines(i).X1 + MaxWidth - MaxNumWidth - 10
                Lines(i).Y1 = intTop
                Lines(i).Y2 = intTop
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

    Public Overrides Sub Draw(ByVal objGraphics As Graphics, _
                              ByVal sngZoom As Single, _
                              ByVal blnKey As Boolean, _
                              ByVal intLeftOffset As Integer, _
                              ByVal intTopOffset As Integer, _
                              ByVal objStringFormat As StringFormat)

        Try

            NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            ' The number is always drawn; the student sheet shows only the blank lines, and the
            ' key shows only the answer text.
            If blnKey = False Then
                Dim objLine As CLine
                For Each objLine In Lines
                    objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                Next
            Else
                AnswerLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            End If

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

End Class

End Namespace
