' Builds a page's three-slot footer and draws it. The constructor does its work only when the
' footer is visible. It first clears any earlier "Auto Page Numbering" placeholder from the stored
' fields, then, unless numbering is "None", writes the placeholder back into the chosen field
' while that slot shows "- n -". The three texts are laid out left, centred and right-aligned
' along the bottom, with an optional rule above them. When the footer is hidden, Height stays 0
' and Draw has nothing to paint.
Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Document footer for text example document pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DocumentFooter

#Region "Public Collections"

        Public Labels As LabelCollection = New LabelCollection
        Public Lines As LineCollection = New LineCollection

#End Region

#Region "Public Properties"

        Private _height As Integer
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal Value As Integer)
                _height = Value
            End Set
        End Property

#End Region

        Public Sub New(ByVal left As Integer, ByVal bottom As Integer, ByVal width As Integer, ByVal properties As CFooterProperties, ByVal pageNumber As Integer)
            If Utilities.GetBooleanFromYesNo(properties.Visible) Then
                properties.LoadingProperties = True
                If properties.Field1 = "Auto Page Numbering" Then
                    properties.Field1 = String.Empty
                End If
                If properties.Field2 = "Auto Page Numbering" Then
                    properties.Field2 = String.Empty
                End If
                If properties.Field3 = "Auto Page Numbering" Then
                    properties.Field3 = String.Empty
                End If
                properties.LoadingProperties = False

                ' Slots 1 to 3 hold the texts to display; slot 0 is not used.
                Dim strFields(3) As String
                strFields(1) = properties.Field1
                strFields(2) = properties.Field2
                strFields(3) = properties.Field3
                If Not properties.PageNumbering = "None" Then
                    properties.LoadingProperties = True
                    ' GetFieldNumber results 0, 1 and 2 select fields 1, 2 and 3, and any other
                    ' result numbers no slot; on page 4 the chosen slot reads "- 4 -".
                    Select Case Utilities.GetFieldNumber(properties.PageNumbering)
                        Case 0
                            properties.Field1 = "Auto Page Numbering"
                            strFields(1) = "- " + pageNumber.ToString + " -"
                        Case 1
                            properties.Field2 = "Auto Page Numbering"
                            strFields(2) = "- " + pageNumber.ToString + " -"
                        Case 2
                            properties.Field3 = "Auto Page Numbering"
                            strFields(3) = "- " + pageNumber.ToString + " -"
                    End Select
                    properties.LoadingProperties = False
                End If

                Dim iTop As Integer
                Dim iLeft As Integer
                Dim iWidth As Integer
                Dim objLabel As CLabel
                Dim objLine As Line
                Dim intCount As Integer = 0
                Dim iFieldHeight As Integer = 0
                For intCount = 1 To 3
                    iFieldHeight = Utilities.GetMultiLineStringHeight(strFields(intCount), properties.MyFieldFont, width)
                    ' Height becomes the height of the tallest of the three texts wrapped to the
                    ' page width, so all the labels share the top bottom - Height.
                    If iFieldHeight > Height Then
                        Height = iFieldHeight
                    End If
                Next
                iTop = bottom - Height

                objLabel = New CLabel(strFields(1), left, iTop, width, properties.MyFieldFont, Utilities.GetColorFromString(properties.FieldColor))
                Me.Labels.Add(objLabel)
                iWidth = Utilities.GetStringWidth(strFields(2), properties.MyFieldFont)
                ' The centre text is centred on the page width and the right text ends at the
                ' right edge; for example, left 50, width 700 and a 100-pixel text give x = 350
                ' for the centre and x = 650 for the right.
                iLeft = left + width \ 2 - iWidth \ 2
                objLabel = New CLabel(strFields(2), iLeft, iTop, width, properties.MyFieldFont, Utilities.GetColorFromString(properties.FieldColor))
                Me.Labels.Add(objLabel)
                iWidth = Utilities.GetStringWidth(strFields(3), properties.MyFieldFont)
                iLeft = left + width - iWidth
                objLabel = New CLabel(strFields(3), iLeft, iTop, width, properties.MyFieldFont, Utilities.GetColorFromString(properties.FieldColor))
                Me.Labels.Add(objLabel)
                ' The rule sits one line width above the labels, and LineWidth must parse as an
                ' integer.
                iTop -= Integer.Parse(properties.LineWidth)
                If properties.LineVisible = "Yes" Then
                    objLine = New Line(left, width + left, iTop, iTop, Integer.Parse(properties.LineWidth), Utilities.GetColorFromString(properties.LineColor))
                    Lines.Add(objLine)
                End If
                ' This adds a 20-pixel margin to Height; DocPage ends the column divider at bottom
                ' - Height, which is 20 pixels above the labels.
                Height += 20
            End If
        End Sub

        Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As StringFormat)
            For Each objItem As CLabel In Labels
                objItem.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Next
            For Each objItem As Line In Lines
                objItem.Draw(objGraphics, zoom, leftOffset, topOffset)
            Next
        End Sub

    End Class
End Namespace
