Option Explicit On

Imports System.Drawing.Drawing2D

Namespace Jalbebex.TalneRix
''' <summary>
''' One answer element per entry in Words, numbered 1, 2, 3 in list order with plain numbers.
''' </summary>
Public Class CAnsShtFillBlank : Inherits CAnsShtItem

    Public NumberLabel As CLabel
    Public AnswerLabel As CLabel
    Public Lines As New CLineCollection
    Public Elements As New CAnsShtElementsCollection

    Private m_strModuleName As String = "CAnsShtFillBlank"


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

    Sub New(ByVal objDataItem As CDataItem, ByVal intColumnWidth As Integer, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal intMaxNumWidth As Integer, ByVal intElementSpacing As Integer, ByVal strElementNumberingStyle As String)

        Try
            Type = "Fill-in-the-Blanks"
            ' Stored before the parameter is reassigned below. SetLocation aligns the number and
            ' the elements on this value.
            MaxNumWidth = intMaxNumWidth
            MaxWidth = intColumnWidth
            Dim objFILL As CItemFillBlank
            objFILL = objDataItem

            'Define a string format that is used for all measurements
            Dim objThisStringFormat As New StringFormat

            ' Worked out while intMaxNumWidth still holds the caller's value: a column of 300 and
            ' a number width of 30 give 260.
            Dim intElementColumnWidth As Integer = intColumnWidth - intMaxNumWidth - 10

            Dim strTemp As String = objFILL.QuestionNumber.ToString & "." 'This is the question number and period.
            NumberLabel = New CLabel(strTemp, objFont, objColor)          'Set a label
            intColumnWidth -= intMaxNumWidth + 20                       'Take away the width of the word plus  question number
            ' After this, intMaxNumWidth is the width of one "a" in objFont, and that is the value
            ' each element receives.
            intMaxNumWidth = GetStringWidth("a", objFont)                     'Set a maximum number of alphabet characters to underline

            'Define the question number letters
            Dim strElementNumber As String
            'Create each element
            Dim intIndex As Integer = 0
            For intIndex = 0 To objFILL.Words.Items.Count - 1
                strElementNumber = (intIndex + 1).ToString
                Dim strFirstPartText As String = objFILL.Words.Items(intIndex).ToString
                Dim objElement As CAnsShtElement = New CAnsShtListElement(strElementNumber, strFirstPartText, intElementColumnWidth, objFont, objColor, objKeyColor, intMaxNumWidth)
                Elements.Add(objElement)
                ' Every element adds its spacing, the last one too, so three elements of 20 with
                ' spacing 4 give 72.
                Height += objElement.Height + intElementSpacing

            Next

            ' With no words, Height is still at least the number label's height.
            If NumberLabel.Height > Height Then Height = NumberLabel.Height


        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        'Position each element appropriately

        Try
            Dim intIndex As Integer                                               'A loop variable
            Dim intElementTop As Integer = intTop                                 'The top of the current element
            ' The number label is right-aligned to end at intLeft + MaxNumWidth, and elements
            ' start 5 past it. With left 50, MaxNumWidth 30 and a label 18 wide, the label sits at
            ' 62 and the elements at 85.
            Dim intElementLeft As Integer = intLeft + MaxNumWidth + 5             'The left of each element

            NumberLabel.Left = intLeft + MaxNumWidth - NumberLabel.Width         'Set up the number label
            NumberLabel.Top = intTop                                              'Set up the number label

            'Define the placement of each element
            For intIndex = 0 To Elements.Count - 1
                ' Steps down by the same height plus spacing used for Height in the constructor,
                ' so the layout fills exactly that height.
                Elements(intIndex).SetLocation(intElementLeft, intElementTop)
                'Continue working with the top variable, always adding the element spacing
                intElementTop += Elements(intIndex).Height + intElementSpacing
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

            Dim objElement As CAnsShtElement
            For Each objElement In Elements
                objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)
            Next

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class
End Namespace
