' Answer-sheet item for a section heading: one label holding the title text, sized to the column
' width, placed at the given top-left and drawn the same way on both the student sheet and the
' key. The item's height is the label's height, set in the constructor.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math

#End Region

Namespace Jalbebex.TalneRix

Public Class CAnsShtSectionTitle
    Inherits CAnsShtItem

    Private m_strModuleName As String = "CAnsShtSectionTitle"

#Region " Data Members "

    Private SectionNumber As CLabel
    Private TextLabel As CLabel
    Private MaxNumWidth As Integer = 0

    ''' <summary>
    ''' Holds the column width passed to the constructor.
    ''' </summary>
    Private Width As Integer = 0

#End Region

#Region " Constructors "

    Public Sub New(ByVal objDataItem As CDataItem, _
                   ByVal intColumnWidth As Integer, _
                   ByVal objFont As Font, _
                   ByVal objColor As Color)

        Try

            Me.Type = "Section Title"

            Width = intColumnWidth

            Dim objItemSectionTitle As CItemSectionTitle = DirectCast(objDataItem, CItemSectionTitle)
            ' The label is given the column width, so a long title is laid out within the column
            ' and its Height reflects that.
            TextLabel = New CLabel(objItemSectionTitle.Text, objFont, objColor, intColumnWidth)

            ' Adds to the current Height rather than assigning it.
            Height += TextLabel.Height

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
            ' The title sits at the column's left edge, with no number-column offset like the
            ' question items.
            TextLabel.Left = intLeft
            TextLabel.Top = intTop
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
            ' blnKey plays no part here, so the title looks the same on the key and on the student
            ' sheet.
            TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

End Class

End Namespace
