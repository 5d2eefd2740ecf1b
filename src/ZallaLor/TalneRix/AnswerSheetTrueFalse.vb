' Builds the answer-sheet entry for a true/false item: a question number followed by one numbering
' label and one circle per choice that has text. The constructor stores the number label first
' under the key "number", so Labels(i) pairs with Ellipses(i - 1) for each choice. SetLocation
' spaces the choices evenly to the right of the number, and Draw fills the circles of selected
' choices only when key is True.
Imports System.Drawing

Namespace ZallaLor.TalneRix
    Public Class AnswerSheetTrueFalse
        Inherits AnswerSheetItem

#Region "Private Variables"
        ''' <summary>
        ''' Index 0 is the question number; the rest follow the choices in order.
        ''' </summary>
        Private Labels As New LabelCollection
        Private Ellipses As New CEllipseCollection
        Private EllipseSpacing As Integer
        Private _maxNumberWidth As Integer
#End Region

#Region "Public Properties"
        Public Property MaxNumberWidth() As Integer
            Get
                Return _maxNumberWidth
            End Get
            Set(ByVal Value As Integer)
                _maxNumberWidth = Value
            End Set
        End Property
#End Region

#Region "Public Methods"
        Public Sub New(ByVal objDataItem As DataItem, ByVal objFont As System.Drawing.Font, ByVal objColor As System.Drawing.Color, ByVal objKeyColor As System.Drawing.Color, ByVal maxNumberWidth As Integer, ByVal elementNumberingStyle As String)
            MyBase.New()
            Type = "True False"
            Me.MaxNumberWidth = maxNumberWidth
            Dim idx As Integer
            Dim objChoice As Choice
            Dim objEllipse As Ellipse
            Dim strNumber As String = String.Empty
            Dim strElementNumber As String
            Dim objItemTrueFalse As ItemTrueFalse = CType(objDataItem, ItemTrueFalse)
            Dim objLabel As CLabel
            strElementNumber = objItemTrueFalse.QuestionNumber.ToString & "."
            objLabel = New CLabel(strElementNumber, objFont, objColor)
            ' Height is 1.3 times the number label's height, and CType rounds a tie to the even
            ' integer: a 15-pixel label gives 19.5, stored as 20.
            Me.Height = CType((objLabel.Height * 1.3), Integer)
            Labels.Add(objLabel, "number")
            ' Gap between neighbouring choices, set to 0.8 of the width of "M" in this font.
            EllipseSpacing = CInt((Utilities.GetExactStringWidth("M", objFont) * 0.8))
            For Each objChoice In objItemTrueFalse.Choices
                ' Choices with empty text get no label or circle and do not advance the numbering.
                If objChoice.Text <> String.Empty Then
                    idx += 1
                    strNumber = Utilities.GetElementNumberingFromNumber(idx.ToString, elementNumberingStyle)
                    objLabel = New CLabel(strNumber, objFont, objColor)
                    objLabel.Width = Utilities.GetExactStringWidth(objLabel.Text, objFont)
                    Labels.Add(objLabel)
                    objEllipse = New Ellipse
                    objEllipse.Height = CType((objLabel.Height * 1.3), Integer)
                    objEllipse.Width = CType((objLabel.Height * 1.3), Integer)
                    objEllipse.Color = objColor
                    objEllipse.FillColor = objKeyColor
                    If objChoice.Selected Then
                        objEllipse.Filled = True
                    End If
                    Ellipses.Add(objEllipse)
                End If
            Next
        End Sub
        Public Overrides Sub SetLocation(ByVal left As Integer, ByVal top As Integer, ByVal elementSpacing As Integer, ByVal footerTop As Integer)
            Dim halfWidth As Integer
            Dim halfHeight As Integer
            Dim idx As Integer
            Labels.Item(0).Left = left + Me.MaxNumberWidth - Labels.Item(0).Width
            Labels.Item(0).Top = top
            Dim nLeft As Integer = left + Me.MaxNumberWidth + 30
            ' Each choice is stepped by the first choice's label height plus the spacing, so at
            ' least one choice with text is expected here.
            Dim maxHeight As Integer = Labels.Item(1).Height
            For idx = 1 To Labels.Count - 1
                Labels.Item(idx).Left = nLeft
                Labels.Item(idx).Top = top
                halfWidth = Labels.Item(idx).Width \ 2
                ' Centers the circle on its label horizontally, nudged left by using 0.56 of its
                ' width: a label at 200 with width 10 and a circle 20 wide gives 200 + 5 - 11 =
                ' 194.
                Ellipses.Item(idx - 1).Left = Labels.Item(idx).Left + halfWidth - CType((Ellipses.Item(idx - 1).Width * 0.56), Integer)
                halfHeight = Labels.Item(idx).Height \ 2
                Ellipses.Item(idx - 1).Top = Labels.Item(idx).Top + halfHeight - CType((Ellipses.Item(idx - 1).Height * 0.5), Integer)
                nLeft = nLeft + (maxHeight + EllipseSpacing)
            Next
        End Sub
        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
            ' Circles are drawn before labels so each label's text stays on top; passing key means
            ' a selected circle is filled only on the key sheet.
            For Each objEllipse As Ellipse In Ellipses
                objEllipse.Draw(objGraphics, zoom, leftOffset, topOffset, key)
            Next
            For Each objLAbel As CLabel In Labels
                objLAbel.Draw(objGraphics, zoom, leftOffset, topOffset, objStringFormat)
            Next
        End Sub
#End Region

    End Class
End Namespace
