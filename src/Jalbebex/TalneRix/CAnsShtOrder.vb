' Lays out an ordering question: a right-aligned question number beside a vertical stack of order
' elements, one for each non-blank list entry. The constructor builds each CAnsShtOrderElement
' from the matching ListItems and OrderItems slot and adds its height plus the spacing to Height.
' SetLocation stacks the elements from the top with the same spacing, and Draw paints the number
' and then each element. The item Height therefore matches the stack only when the constructor and
' SetLocation get the same intElementSpacing.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math

#End Region

Namespace Jalbebex.TalneRix

Public Class CAnsShtOrder
    Inherits CAnsShtItem

#Region " Data Members "

    Public NumberLabel As CLabel
    ''' <summary>
    ''' Filled in slot order by the constructor; SetLocation and Draw both walk it in that order.
    ''' </summary>
    Public Elements As New CAnsShtElementsCollection

    Private m_strModuleName As String = "CAnsShtOrder"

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
                   ByVal intElementSpacing As Integer, _
                   ByVal strElementNumberingStyle As String)

        Try

            Me.Type = "Order"
            MaxNumWidth = intMaxNumWidth
            MaxWidth = intColumnWidth

            Dim objItemOrder As CItemOrder = DirectCast(objDataItem, CItemOrder)

            Dim objElement As CAnsShtElement
            Dim objSF As New StringFormat
            ' Element width is the column width minus the number column, less a 10-unit margin.
            Dim intElementWidth As Integer = intColumnWidth - intMaxNumWidth - 10
            Dim strElementNumber As String
            Dim strNumber As String = objItemOrder.QuestionNumber.ToString & "."
            NumberLabel = New CLabel(strNumber, objFont, objColor)
            intColumnWidth = intColumnWidth - intMaxNumWidth - 20
            ' The parameter is reused here to hold the width of "a" in the item font; this value,
            ' not MaxNumWidth, is the last argument given to each element.
            intMaxNumWidth = MUtilities.GetStringWidth("a", objFont)
            Dim i As Integer = 0
            Dim j As Integer = 0
            ' Exactly 15 slots, 0 to 14, are read, so ListItems and OrderItems must each hold at
            ' least 15 entries or the exception goes to HandleException. Blank or whitespace-only
            ' entries are skipped, and j numbers the rest consecutively.
            For i = 0 To 14
                If objItemOrder.ListItems(i).Trim <> String.Empty Then
                    j += 1
                    strElementNumber = MUtilities.GetElementNumbering(j.ToString, strElementNumberingStyle)
                    objElement = New CAnsShtOrderElement(strElementNumber, objItemOrder.OrderItems(i), intElementWidth, objFont, objColor, objKeyColor, intMaxNumWidth)
                    Elements.Add(objElement)

                    ' Each element adds its height plus the spacing, including after the last one;
                    ' for example, three 20-high elements with spacing 5 give Height 75.
                    Height += objElement.Height + intElementSpacing
                End If
            Next
            ' With no elements, or very short ones, the number label's height sets the minimum
            ' height of the item.
            If NumberLabel.Height > Height Then
                Height = NumberLabel.Height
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

        Dim i As Integer
        Dim intElementLeft As Integer
        Dim intTopStart As Integer = intTop

        Try
            NumberLabel.Left = intLeft + MaxNumWidth - NumberLabel.Width
            NumberLabel.Top = intTop
            ' Elements start 5 units past the right-aligned number column, in line with the other
            ' question types.
            intElementLeft = intLeft + MaxNumWidth + 5

            For i = 0 To Elements.Count - 1
                ' Each element gets the running top, which then moves down by that element's
                ' height plus the spacing, the same sum the constructor used for Height.
                Elements(i).SetLocation(intElementLeft, intTopStart)
                intTopStart += Elements(i).Height + intElementSpacing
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
            Dim objElement As CAnsShtElement
            For Each objElement In Elements
                objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)
            Next
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

End Class

End Namespace
