' Builds a page footer of three text slots (left-aligned, centered and right-aligned) along a
' bottom edge, and can put the page number into one chosen slot. The constructor does all the
' layout once. It measures the texts to size the footer and stores the results as labels. Draw
' then only replays the stored labels and lines at a given zoom and offset. The page reads Height
' afterwards to place its lower rule.
Namespace ZallaLor.TalneRix
Public Class AnswerSheetFooter

    ''' <summary>
    ''' The constructor fills this in slot order: item 0 is left, item 1 is centered and item 2 is
    ''' right, matching fieldstrings(1) to fieldstrings(3).
    ''' </summary>
    Public Labels As New LabelCollection
    Public Lines As New LineCollection 'not currently used

    ''' <summary>
    ''' Starts at zero and is raised only by the constructor's measuring loop, so an invisible
    ''' footer keeps height zero.
    ''' </summary>
    Private _height As Integer
#Region "Properties"
    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property
#End Region

    Public Sub New(ByVal left As Integer, ByVal bottom As Integer, ByVal width As Integer, ByVal properties As AnswerSheetFooterProperties, ByVal pageNumber As Integer)
        'get the properties
        If (GetBooleanFromYesNo(properties.Visible) = True) Then
            'make sure we don't have an auto page numbering issue
            properties.LoadingProperties = True
            If (properties.Field1 = "Auto Page Numbering") Then properties.Field1 = String.Empty
            If (properties.Field2 = "Auto Page Numbering") Then properties.Field2 = String.Empty
            If (properties.Field3 = "Auto Page Numbering") Then properties.Field3 = String.Empty
            properties.LoadingProperties = False
            ' Element 0 is unused; slots 1 to 3 are left, center and right.
            Dim fieldstrings(3) As String
            fieldstrings(1) = properties.Field1
            fieldstrings(2) = properties.Field2
            fieldstrings(3) = properties.Field3
            'see if we are to set auto page numbering
            If (properties.PageNumbering <> "None") Then
                properties.LoadingProperties = True
                ' Results 0, 1 and 2 choose slots 1, 2 and 3. The properties keep the marker text
                ' while the label shows the number; for example, page 4 prints "- 4 -".
                Select Case GetFieldNumber(properties.PageNumbering)
                    Case -1 'this is none, so we do nothing
                    Case 0
                        properties.Field1 = "Auto Page Numbering"
                        fieldstrings(1) = "- " & pageNumber.ToString & " -"
                    Case 1
                        properties.Field2 = "Auto Page Numbering"
                        fieldstrings(2) = "- " & pageNumber.ToString & " -"
                    Case 2
                        properties.Field3 = "Auto Page Numbering"
                        fieldstrings(3) = "- " & pageNumber.ToString & " -"
                End Select
                properties.LoadingProperties = False
            End If
            Dim i As Integer = 0
            Dim myheight As Integer = 0
            Dim mytop As Integer = 0
            Dim mywidth As Integer = 0
            Dim myleft As Integer = 0
            ' Height becomes the tallest of the three measured texts. For example, heights 14, 30
            ' and 18 give 30, and all labels share a top of bottom minus 30.
            For i = 1 To 3
                myheight = GetMultiLineStringHeight(fieldstrings(i), properties.MyFieldFont, width)
                If (myheight > Me.Height) Then Me.Height = myheight
            Next
            mytop = bottom - Me.Height
            Dim l As New CLabel(fieldstrings(1), left, mytop, width, properties.MyFieldFont, properties.MyFieldColor)
            Me.Labels.Add(l)
            mywidth = GetStringWidth(fieldstrings(2), properties.MyFieldFont)
            ' Centers the text within the width: left 50, width 700 and text 100 wide give 50 +
            ' (350 - 50) = 350.
            myleft = left + ((width \ 2) - (mywidth \ 2))
            l = New CLabel(fieldstrings(2), myleft, mytop, width, properties.MyFieldFont, properties.MyFieldColor)
            Me.Labels.Add(l)
            mywidth = GetStringWidth(fieldstrings(3), properties.MyFieldFont)
            ' Right-aligns the text: with the same numbers it starts at 750 - 100 = 650.
            myleft = (left + width) - mywidth
            l = New CLabel(fieldstrings(3), myleft, mytop, width, properties.MyFieldFont, properties.MyFieldColor)
            Me.Labels.Add(l)
            ' Adds 20 of padding to the measured height, so the example ends at 50; the page
            ' subtracts part of this back when placing its rule.
            Me.Height += 20
        End If
    End Sub

    Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer, _
                    ByVal objStringFormat As StringFormat)
        Dim l As CLabel
        Dim line As Line
        ' Labels are drawn before Lines, so any lines paint over the text.
        For Each l In Labels
            l.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Next
        For Each line In Lines
            line.Draw(objGraphics, zoom, leftOffset, topOffset)
        Next
    End Sub

End Class
End Namespace
