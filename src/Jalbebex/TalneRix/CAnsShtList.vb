Option Explicit On

Imports System.Drawing.Drawing2D

Namespace Jalbebex.TalneRix
''' <summary>
''' One answer element per non-blank entry of ListItems, up to 15.
''' </summary>
Public Class CAnsShtList : Inherits CAnsShtItem

    Public NumberLabel As CLabel
    Public Elements As New CAnsShtElementsCollection


    Private m_strModuleName As String = "CAnsShtList"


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
            Type = "List"
            MaxNumWidth = intMaxNumWidth
            MaxWidth = intColumnWidth
            Dim objLIST As CItemList
            objLIST = objDataItem

            'Define a string format that is used for all measurements
            Dim objThisStringFormat As New StringFormat

            ' Uses the caller's number width, before it is reassigned below: a column of 300 and a
            ' number width of 30 give 260.
            Dim intElementColumnWidth As Integer = intColumnWidth - intMaxNumWidth - 10

            Dim strTemp As String = objLIST.QuestionNumber.ToString & "." 'This is the question number and period.
            NumberLabel = New CLabel(strTemp, objFont, objColor)          'Set a label
            intColumnWidth -= intMaxNumWidth + 20                       'Take away the width of the word plus  question number
            ' From here on, intMaxNumWidth is the width of one "a" in objFont. Elements get this
            ' value, while MaxNumWidth keeps the caller's value.
            intMaxNumWidth = GetStringWidth("a", objFont)                     'Set a maximum number of alphabet characters to underline

            'Define the question number letters
            Dim strElementNumber As String 'The element number a., b.,...
            Dim intElementCount As Integer = 0 'The actual element count, to be determined as empties are skipped
            'Create each element
            Dim intIndex As Integer = 0
            ' Slots 0 to 14 are fixed. ListItems needs at least 15 entries, or the exception
            ' handler is reached and the item stays partly built.
            For intIndex = 0 To 14
                'Only create a list item when there is text in it:
                If objLIST.ListItems(intIndex).Trim <> String.Empty Then
                    intElementCount += 1 'Increment the actual element count
                    ' Blank slots take no number. Text in slots 0 and 2 with slot 1 blank gives
                    ' elements 1 and 2, formatted in the chosen numbering style.
                    strElementNumber = GetElementNumbering(intElementCount.ToString, strElementNumberingStyle) 'Only increment the element number when text present in list item

                    Dim objElement As CAnsShtElement
                    objElement = New CAnsShtListElement(strElementNumber, objLIST.ListItems(intIndex), intElementColumnWidth, objFont, objColor, objKeyColor, intMaxNumWidth)
                    Elements.Add(objElement)
                    ' Spacing is added after each element, the last one too.
                    Height += objElement.Height + intElementSpacing

                End If
            Next

            ' With every slot blank, Height is still at least the number label's height.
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
            ' Elements start 5 past the right-aligned number label, which ends at intLeft +
            ' MaxNumWidth.
            Dim intElementLeft As Integer = intLeft + MaxNumWidth + 5             'The left of each element

            NumberLabel.Left = intLeft + MaxNumWidth - NumberLabel.Width         'Set up the number label
            NumberLabel.Top = intTop                                              'Set up the number label

            'Define the placement of each element
            For intIndex = 0 To Elements.Count - 1
                ' Uses the same height plus spacing steps as the constructor, so the layout fills
                ' Height exactly.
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
