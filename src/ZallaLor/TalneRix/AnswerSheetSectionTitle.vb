' Places a section heading on the answer sheet. The constructor builds one label from the title
' text with the column width and takes the label's height as the item's height. SetLocation
' anchors that label at the given corner, and Draw paints it.
Namespace ZallaLor.TalneRix
Public Class AnswerSheetSectionTitle
    Inherits AnswerSheetItem

#Region "Declarations"
    Private TextLabel As CLabel
    Private Width As Integer

#End Region

#Region "Constructor"

    Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, _
     ByVal objFont As Font, ByVal objColor As Color)

        'Set Type
        Me.Type = "Section Title"
        'Set width
        Me.Width = columnWidth

        ' The cast requires an ItemSectionTitle; any other DataItem type throws
        ' InvalidCastException here.
        Dim objSectionTitle As ItemSectionTitle = _
         CType(objDataItem, ItemSectionTitle)

        Me.TextLabel = _
         New CLabel(objSectionTitle.Text, objFont, objColor, columnWidth)

        'Set height
        Me.Height += Me.TextLabel.Height

    End Sub

#End Region

#Region "Functions"

    Public Overrides Sub SetLocation( _
     ByVal left As Integer, _
     ByVal top As Integer, _
     ByVal elementSpacing As Integer, _
     ByVal footerTop As Integer)

        Me.TextLabel.Left = left
        Me.TextLabel.Top = top
    End Sub

    Public Overrides Sub Draw( _
     ByVal objGraphics As Graphics, _
     ByVal zoom As Single, _
     ByVal key As Boolean, _
     ByVal leftOffset As Integer, _
     ByVal topOffset As Integer, _
     ByVal objStringFormat As StringFormat)

        Me.TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
    End Sub

#End Region

End Class
End Namespace
