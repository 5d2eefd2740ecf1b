' Lays out a captioned picture item for the print preview. The constructor scales the image to the
' column and sums the caption and image heights. SetLocation puts the image first with the caption
' below it, and Draw paints both.
Namespace Jalbebex.TalneRix
Public Class CDocPicture
    Inherits CDocumentItem

    ' MODULE: CDocumentItemPicture - Document object for pictures
    Private m_strModuleName As String = "CDocPicture"

    ''' <summary>
    ''' Starts with no image. The constructor sets one only when the data item has a picture, and
    ''' SetLocation checks for it.
    ''' </summary>
    Private Picture As New CPicture()
    ''' <summary>
    ''' The caption label, wrapped to the full column width.
    ''' </summary>
    Public TextLabel As CLabel

    Public Sub New(ByVal objDataItem As CDataItem, _
                   ByVal intColumnWidth As Integer, _
                   ByVal objFont As Font, _
                   ByVal objColor As Color, _
                   ByVal intElementSpacing As Integer)

        Try
            Me.Type = "Picture"

            Dim intHeight As Integer = 0

            ' Set picture
            Dim objPictureItem As CItemPicture = objDataItem

            Me.TextLabel = New CLabel(objPictureItem.Text, objFont, objColor, intColumnWidth)
            ' The caption height is always counted. The image adds its height plus one spacing
            ' only when present; for example, a caption of 40 and an image of 200 with spacing 10
            ' give 250.
            intHeight = Me.TextLabel.Height

            If objPictureItem.Picture IsNot Nothing Then
                Me.Picture.Image = objPictureItem.Picture

                ' Reduce width of image if it is wider than page
                If Me.Picture.Image.Width > intColumnWidth Then
                    ' The image is reduced to the column width, so the height added below matches
                    ' what is drawn.
                    Me.Picture.Image = MUtilities.ImageReduceWidth(Me.Picture.Image, intColumnWidth)
                End If

                intHeight += Me.Picture.Image.Height + intElementSpacing
            End If

            Me.Height = intHeight

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)
        Try

            Dim intNewTop As Integer = intTop

            If Me.Picture.Image IsNot Nothing Then
                Me.Picture.Left = intLeft
                Me.Picture.Top = intTop
                ' The caption starts below the image plus spacing, matching the constructor's sum.
                ' With no image, it sits at intTop.
                intNewTop += Me.Picture.Image.Height + intElementSpacing
            End If

            Me.TextLabel.Left = intLeft
            Me.TextLabel.Top = intNewTop

        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

    Public Overloads Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        Try
            Me.Picture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Me.TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
        Catch ex As Exception
            HandleException(Me.m_strModuleName, ex)
        End Try
    End Sub

End Class

End Namespace
