Option Explicit On

Namespace Jalbebex.TalneRix
''' <summary>
''' Horizontal rule across the column. Its height is 2 above, the line width, and 2 below, so a
''' width of 1 gives 5.
''' </summary>
Public Class CAnsShtDivider
    Inherits CAnsShtItem
    Private m_strModuleName As String = "CAnsShtDivider"
    Private Line As New CLine         'Used to hold the divider
    Private Length As Integer = 0      'Length of Divider

    Sub New(ByVal objDataItem As CDataItem, ByVal intLength As Integer, ByVal intLineWidth As Integer, ByVal objColor As Color)

        Try
            Type = "Divider"   'Set property type = divider

            Length = intLength 'Length to draw divider


            Dim objDivider As CItemDivider
            objDivider = objDataItem

            Height = Height + 2

            Line.Width = intLineWidth
            Line.Color = objColor

            Height = Height + Line.Width 'Increment the height to draw the divider
            Height = Height + 2     'Increment the height to make more space when zoom is 1

        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        'Position each line appropriately
        'intElementSpacing is not used for this item type (CAnsShtItem)
        Try
            ' Moves down by the same 2 reserved above the line in the constructor, so the line
            ' sits inside the item's height.
            intTop += 2

            Line.X1 = intLeft
            Line.X2 = intLeft + Length
            Line.Y1 = intTop
            Line.Y2 = intTop
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        Try
            ' blnKey is not used, so the rule looks the same on the key and on the blank sheet.
            Line.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class
End Namespace
