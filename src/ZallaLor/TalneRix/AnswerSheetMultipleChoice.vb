Namespace ZallaLor.TalneRix
Public Class AnswerSheetMultipleChoice
    Inherits AnswerSheetItem

#Region "Declarations"
    Private Labels As New LabelCollection
    Private Ellipses As New CEllipseCollection
    Private EllipseSpacing As Integer
    Private _maxNumberWidth As Integer
#End Region

#Region "Properties"
    Public Property MaxNumberWidth() As Integer
        Get
            Return (Me._maxNumberWidth)
        End Get

        Set(ByVal Value As Integer)
            Me._maxNumberWidth = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New(ByVal objDataItem As DataItem, ByVal objFont As Font, _
     ByVal objColor As Color, ByVal objKeyColor As Color, _
     ByVal maxNumberWidth As Integer, ByVal elementNumberingStyle As String, _
     ByVal objMCLettering As MCAlternateLettering)

        Dim i As Integer
        Dim objChoice As Choice
        Dim objEllipse As Ellipse
        'Set type to multiple choice
        Me.Type = "Multiple Choice"

        'Set the max number width
        Me.MaxNumberWidth = maxNumberWidth

        Dim mcItem As ItemMultipleChoice = CType(objDataItem, ItemMultipleChoice)
        Dim numberLabel As CLabel
        Dim number As String
        Dim label1 As String = String.Empty

        'Create the question number
        number = mcItem.QuestionNumber.ToString + "."
        ' Height becomes 1.3 times this label's height, the same factor used for the bubbles, so a
        ' label 20 tall gives 26. Labels(0) is always this number label; choice i sits in
        ' Labels(i) with its bubble in Ellipses(i - 1).
        numberLabel = New CLabel(number, objFont, objColor)

        'Set the height
        Me.Height = CInt(numberLabel.Height * 1.3)
        'Add it to the labels
        Me.Labels.Add(numberLabel, "number")

        'Set the width of the element spacing
        Me.EllipseSpacing = CInt(Utilities.GetExactStringWidth("M", objFont) * 0.8)
        'Add a label for each of the choices
        For Each objChoice In mcItem.Choices
            ' Choices whose text is empty or Nothing are skipped. i counts only the kept ones, so
            ' the lettering has no gaps.
            If Not objChoice.Text = String.Empty Then
                i = i + 1
                label1 = Utilities.GetMCElementNumbering(i, elementNumberingStyle, objMCLettering)

                'Create new label
                numberLabel = New CLabel(label1, objFont, objColor)
                ' SetLocation centres the bubble on this exact width.
                numberLabel.Width = Utilities.GetExactStringWidth(numberLabel.Text, objFont)
                'Add it to the label collection
                Me.Labels.Add(numberLabel)

                'Add correct ellipses
                objEllipse = New Ellipse()
                ' Bubbles are circles 1.3 times the label height across.
                objEllipse.Height = CInt(numberLabel.Height * 1.3)
                objEllipse.Width = CInt(numberLabel.Height * 1.3)
                objEllipse.Color = objColor
                objEllipse.FillColor = objKeyColor
                ' Only a selected choice is marked Filled; whether the fill shows is left to
                ' Ellipse.Draw, which receives the key flag.
                If objChoice.Selected Then
                    objEllipse.Filled = True
                End If
                Me.Ellipses.Add(objEllipse)
            End If
        Next

    End Sub

#End Region

#Region "Methods"
    Public Overrides Sub SetLocation( _
     ByVal left As Integer, _
     ByVal top As Integer, _
     ByVal elementSpacing As Integer, _
     ByVal footerTop As Integer)

        'Get coordinates of parent sheet elements
        Dim i As Integer = 0
        Dim elementLeft As Integer = 0
        Dim indent As Integer = 0
        Dim elementWidth As Integer
        Dim centerElementX As Integer = 0
        Dim centerElementY As Integer = 0

        elementWidth = 0

        'Do the numbers
        'Set the location of the number
        Me.Labels.Item(0).Left = (left + Me.MaxNumberWidth - Me.Labels.Item(0).Width)
        ' Choices start 30 past the number column. Each next one lies the number label's height
        ' plus EllipseSpacing (0.8 of an "M") further right, whatever its own width: height 20 and
        ' spacing 8 put choices 28 apart.
        Me.Labels.Item(0).Top = top

        'Set indentation of the text
        'Set left of element label
        elementLeft = left + MaxNumberWidth + 30

        'Get width of the element spacing
        elementWidth = Me.Labels.Item(0).Height

        'Do the labels and ellipses
        For i = 1 To Me.Labels.Count - 1
            Me.Labels.Item(i).Left = elementLeft
            Me.Labels.Item(i).Top = top

            'Center ellipse on width of label
            centerElementX = Me.Labels.Item(i).Width \ 2
            ' Shifted left by 0.56 of the bubble width: a label at 100 that is 10 wide, with a
            ' bubble 26 across, gives 100 + 5 - 15 = 90.
            Me.Ellipses.Item(i - 1).Left = _
             Me.Labels.Item(i).Left + centerElementX - CInt(Me.Ellipses.Item(i - 1).Width * 0.56)


            centerElementY = Me.Labels.Item(i).Height \ 2
            ' Centred vertically: a label 20 tall with a bubble 26 across puts the bubble 3 above
            ' the label top.
            Me.Ellipses.Item(i - 1).Top = _
             Me.Labels.Item(i).Top + centerElementY - CInt(Me.Ellipses.Item(i - 1).Height * 0.5)


            'Increment the element left by the width of the element and spacing
            elementLeft = elementLeft + (elementWidth + Me.EllipseSpacing)

        Next
    End Sub

    Public Overrides Sub Draw( _
     ByVal objGraphics As Graphics, _
     ByVal zoom As Single, _
     ByVal key As Boolean, _
     ByVal leftOffset As Integer, _
     ByVal topOffset As Integer, _
     ByVal objStringFormat As StringFormat)

        Dim objEllipse As Ellipse
        Dim objLabel As CLabel
        ' Bubbles are drawn first so the letters print over them.
        For Each objEllipse In Me.Ellipses
            objEllipse.Draw(objGraphics, zoom, leftOffset, topOffset, key)
        Next objEllipse

        For Each objLabel In Me.Labels
            objLabel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
        Next objLabel
    End Sub
#End Region

End Class
End Namespace
