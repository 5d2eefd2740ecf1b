' Shows a picture with a caption below it, scaling the picture down to the column width when it is
' wider. The constructor measures the caption and the picture into Height. SetLocation places the
' picture at top and the caption beneath it, and Draw paints both.
Namespace ZallaLor.TalneRix
    Public Class DocPicture
        Inherits DocumentItem

#Region "Properties"

        Private Picture As New Picture
        Public TextLabel As CLabel

#End Region

        Public Sub New(ByVal objDataItem As DataItem, ByVal columnWidth As Integer, ByVal objFont As Font, _
            ByVal objColor As Color, ByVal elementSpacing As Integer)

            Dim t As Integer
            Dim objItem As ItemPicture

            Type = "Picture"

            t = 0

            objItem = objDataItem
            ' The caption wraps to the full column width, because this item has no number column
            ' or marks zone.
            TextLabel = New CLabel(objItem.Text, objFont, objColor, columnWidth)

            t = TextLabel.Height

            If objItem.Picture IsNot Nothing Then

                ' If assigning or scaling throws ArgumentException, Image is cleared, so
                ' SetLocation treats the item as caption only. No picture height has been added at
                ' that point.
                Try

                    ' Addresses BZ #3782 ArgumentException thrown
                    Picture.Image = objItem.Picture

                    If Picture.Image.Width > columnWidth Then
                        Picture.Image = Utilities.ImageReduceWidth(Picture.Image, columnWidth)
                    End If

                    ' The spacing separates the picture from the caption, and SetLocation applies
                    ' the same step.
                    t += Picture.Image.Height + elementSpacing

                Catch x As ArgumentException
                    Picture.Image = Nothing

                Catch x As NullReferenceException

                End Try

            End If

            Height = t

        End Sub

        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, _
            ByVal footerTop As Integer)

            '   Note footerTop not currently used for pictures

            Dim t As Integer = top

            ' Without an image, the caption starts at top itself.
            If Picture.Image IsNot Nothing Then
                Picture.Left = left
                Picture.Top = top
                t += Picture.Image.Height + elementSpacing
            End If

            TextLabel.Left = left
            TextLabel.Top = t

        End Sub

        Public Overrides Sub Draw(ByVal objGraphics As Drawing.Graphics, ByVal zoom As Single, _
            ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As Drawing.StringFormat)
            Picture.Draw(objGraphics, zoom, leftOffset, topOffset)
            TextLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        End Sub

    End Class
End Namespace
