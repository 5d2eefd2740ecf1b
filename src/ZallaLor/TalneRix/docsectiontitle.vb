' Renders a section heading as one label wrapped across the full column, and carries over the
' source item's StartNewPage flag. The constructor measures the label, SetLocation places it at
' the given point, and Draw paints it.
Namespace ZallaLor.TalneRix
    Public Class DocSectionTitle
        Inherits DocumentItem

#Region "Properties"

        Private TextLabel As CLabel
        Private Width As Integer

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
            ByVal objColor As Color)

            Type = "Section Title"
            Width = columnWidth
            Dim objItem As ItemSectionTitle
            ' CType throws InvalidCastException if the item passed in is not an ItemSectionTitle.
            objItem = CType(objDataItem, ItemSectionTitle)

            ' The flag is copied so that code handling document items can read it from this
            ' object.
            StartNewPage = objItem.StartNewPage

            TextLabel = New CLabel(objItem.Text, objFont, objColor, columnWidth)
            Height += TextLabel.Height

        End Sub

        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, _
            ByVal footerTop As Integer)

            '   Note that footerTop is not currently used for section titles

            TextLabel.Left = left
            TextLabel.Top = top

        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, _
            ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As Drawing.StringFormat)
            TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        End Sub

    End Class
End Namespace
