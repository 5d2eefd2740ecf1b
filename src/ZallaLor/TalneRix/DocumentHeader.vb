' Builds and draws a page's header, which takes one of two forms. The first constructor serves the
' first page: four fields in a two-by-two grid above a title, each row followed by an optional
' rule, with a total-marks text placed in the chosen field. The second serves later pages: three
' fields across one row, left, centred and right-aligned, one of which can carry the page number.
' Both do their work only when the header is visible, stack their parts downward from top, and set
' Height, which DocPage uses to start the column divider.
Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Document header for text example document pane.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DocumentHeader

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

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal properties As CDocumentHeaderProperties)
            If Utilities.GetBooleanFromYesNo(properties.Visible) Then

                'label 1 left is always left
                'label 2 left is always center
                'label 3 left is always left
                'label 4 left is always center
                Dim leftCenter As Integer = left + width \ 2
                ' iHeight adds up the header's height from top as the rows, rules and title are
                ' stacked.
                Dim iHeight As Integer = 0
                Dim iTop As Integer = top
                Dim objLabel As CLabel
                Dim objLine As Line

                ' The total-marks text may still be in a field from an earlier build, so it is
                ' cleared from all four fields before being written into the one chosen now; this
                ' keeps it from appearing twice.
                properties.LoadingProperties = True
                If properties.Field1 = properties.TotalMarksText + " " + properties.TotalMarks Then
                    properties.Field1 = String.Empty
                End If
                If properties.Field2 = properties.TotalMarksText + " " + properties.TotalMarks Then
                    properties.Field2 = String.Empty
                End If
                If properties.Field3 = properties.TotalMarksText + " " + properties.TotalMarks Then
                    properties.Field3 = String.Empty
                End If
                If properties.Field4 = properties.TotalMarksText + " " + properties.TotalMarks Then
                    properties.Field4 = String.Empty
                End If
                properties.LoadingProperties = False

                ' Only the values "Field 1" to "Field 4" place the text; any other value except
                ' "None" leaves every field without it.
                If properties.TotalMarksField <> "None" Then
                    properties.LoadingProperties = True
                    Select Case properties.TotalMarksField
                        Case Is = "Field 1"
                            properties.Field1 = properties.TotalMarksText + " " + properties.TotalMarks
                        Case Is = "Field 2"
                            properties.Field2 = properties.TotalMarksText + " " + properties.TotalMarks
                        Case Is = "Field 3"
                            properties.Field3 = properties.TotalMarksText + " " + properties.TotalMarks
                        Case Is = "Field 4"
                            properties.Field4 = properties.TotalMarksText + " " + properties.TotalMarks
                    End Select
                    properties.LoadingProperties = False
                End If
                ' Labels are added in the order Field1, Field2, Field3, Field4, Title, and the
                ' Labels(0) to Labels(4) lookups below rely on that order.
                objLabel = New CLabel(properties.Field1, left, top, width, properties.MyFieldFont, properties.MyFieldColor)
                Me.Labels.Add(objLabel)
                objLabel = New CLabel(properties.Field2, leftCenter, top, width, properties.MyFieldFont, properties.MyFieldColor)
                Me.Labels.Add(objLabel)
                ' Each row is as tall as its taller label.
                If Labels(0).Height >= Labels(1).Height Then
                    iHeight = Labels(0).Height
                Else
                    iHeight = Me.Labels(1).Height
                End If
                iTop = top + iHeight
                If properties.LinesVisible = "Yes" Then
                    ' A rule follows a row only when at least one of the row's fields has text,
                    ' and the rule's width is added to the height so the next row starts below it.
                    If properties.Field1 <> String.Empty Or properties.Field2 <> String.Empty Then
                        objLine = New Line(left, width + left, iTop, iTop, Integer.Parse(properties.LineWidth), properties.MyLineColor)
                        iHeight += objLine.Width
                        Me.Lines.Add(objLine)
                    End If
                End If
                iTop = top + iHeight
                objLabel = New CLabel(properties.Field3, left, iTop, width, properties.MyFieldFont, properties.MyFieldColor)
                Me.Labels.Add(objLabel)
                objLabel = New CLabel(properties.Field4, leftCenter, iTop, width, properties.MyFieldFont, properties.MyFieldColor)
                Me.Labels.Add(objLabel)
                If Labels(2).Height >= Labels(3).Height Then
                    iHeight += Me.Labels(2).Height
                Else
                    iHeight += Me.Labels(3).Height
                End If
                iTop = top + iHeight
                If properties.LinesVisible = "Yes" Then
                    If properties.Field3 <> String.Empty Or properties.Field4 <> String.Empty Then
                        objLine = New Line(left, width + left, iTop, iTop, Integer.Parse(properties.LineWidth), properties.MyLineColor)
                        iHeight += objLine.Width
                        Me.Lines.Add(objLine)
                    End If
                End If
                iTop = top + iHeight
                objLabel = New CLabel(properties.Title, left, iTop, width, properties.MyTitleFont, properties.MyTitleColor)
                Me.Labels.Add(objLabel)
                iHeight += Labels(4).Height
                iTop = top + iHeight
                If properties.LinesVisible = "Yes" Then
                    If properties.Title <> String.Empty Then
                        objLine = New Line(left, width + left, iTop, iTop, Integer.Parse(properties.LineWidth), properties.MyLineColor)
                        iHeight += objLine.Width
                        Me.Lines.Add(objLine)
                    End If
                End If
                ' Height is the stacked total plus a 20-pixel margin; for example, rows of 18 and
                ' 15 pixels, a 24-pixel title and 1-pixel rules under all three give 18 + 1 + 15 +
                ' 1 + 24 + 1 = 60, so Height is 80.
                Height = iHeight + 20
            End If
        End Sub

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal properties As CPageHeaderProperties, ByVal pageNumber As Integer)
            If Utilities.GetBooleanFromYesNo(properties.Visible) Then
                ' As in the footer, any earlier "Auto Page Numbering" placeholder is cleared from
                ' the fields before one is written back.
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

                Dim iWidth As Integer = 0
                Dim strFields(3) As String
                strFields(1) = properties.Field1
                strFields(2) = properties.Field2
                strFields(3) = properties.Field3
                ' A page number appears only when pageNumber is greater than 1; GetFieldNumber
                ' results 0 to 2 select fields 1 to 3, and the chosen slot reads, for example, "-
                ' 3 -".
                If pageNumber > 1 Then
                    If Not properties.PageNumbering = "None" Then
                        properties.LoadingProperties = True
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
                End If
                Dim objLabel As CLabel = New CLabel(strFields(1), left, top, width, properties.MyFieldFont, properties.MyFieldColor)
                Dim iLeft As Integer = 0
                Dim objLine As Line
                Me.Labels.Add(objLabel)
                iWidth = Utilities.GetStringWidth(strFields(2), properties.MyFieldFont)
                ' The centre text is centred on the page width and the right text ends at the
                ' right edge; for example, left 50, width 700 and a 100-pixel text give x = 350
                ' for the centre and x = 650 for the right.
                iLeft = left + width \ 2 - iWidth \ 2
                objLabel = New CLabel(strFields(2), iLeft, top, width, properties.MyFieldFont, properties.MyFieldColor)
                Me.Labels.Add(objLabel)
                iWidth = Utilities.GetStringWidth(strFields(3), properties.MyFieldFont)
                iLeft = left + width - iWidth
                objLabel = New CLabel(strFields(3), iLeft, top, width, properties.MyFieldFont, properties.MyFieldColor)
                Me.Labels.Add(objLabel)

                ' Height is the height of the tallest of the three labels; when the rule is shown
                ' it sits right at that bottom edge, and the 20-pixel margin is added afterwards.
                For Each lblHeader As CLabel In Labels
                    If lblHeader.Height > Height Then
                        Height = lblHeader.Height
                    End If
                Next
                If properties.LineVisible = "Yes" Then
                    objLine = New Line(left, width + left, top + Height, top + Height, Integer.Parse(properties.LineWidth), properties.MyLineColor)
                    Lines.Add(objLine)
                End If
                Height += 20
            End If
        End Sub

        ''' <summary>
        ''' Labels are drawn before rules, so a rule paints over any text that reaches it.
        ''' </summary>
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
