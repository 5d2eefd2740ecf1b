' Builds one true/false row of an answer sheet: a right-aligned question number, then one bubble
' per choice that has text, each with a numbering label. The constructor makes the number label
' (keyed "number"), then a label and an ellipse for each non-empty choice, and fills the ellipse
' when that choice is selected. SetLocation must place everything before Draw paints it. Labels
' and Ellipses run in parallel: label 0 is the question number, and label i (from 1) pairs with
' ellipse i-1.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math

#End Region

Namespace Jalbebex.TalneRix

Public Class CAnsShtTrueFalse
    Inherits CAnsShtItem

    Private m_strModuleName As String = "CAnsShtTrueFalse"

#Region " Data Members "

    Private Labels As New CLabelCollection
    Private Ellipses As New CEllipseCollection
    ''' <summary>
    ''' Horizontal gap between bubbles, set in the constructor to 0.8 of the width of "M" in the
    ''' item font.
    ''' </summary>
    Private EllipseSpacing As Integer = 0


#End Region

#Region " Properties "

    Private _maxnumwidth As Integer
    Public Property MaxNumWidth() As Integer
        Get
            Return _maxnumwidth
        End Get
        Set(ByVal Value As Integer)
            _maxnumwidth = Value
        End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal objDataItem As CDataItem, _
                   ByVal intWidth As Integer, _
                   ByVal objFont As Font, _
                   ByVal objColor As Color, _
                   ByVal objKeyColor As Color, _
                   ByVal intMaxNumWidth As Integer, _
                   ByVal strElementNumberingStyle As String)

        Try

            Me.Type = "True False"
            MaxNumWidth = intMaxNumWidth

            Dim objItemTF As CItemTrueFalse = DirectCast(objDataItem, CItemTrueFalse)
            Dim i As Integer = 0
            Dim objChoice As CChoice
            Dim objSF As New StringFormat
            Dim strNumber As String = String.Empty
            Dim strText As String = objItemTF.QuestionNumber.ToString & "."
            Dim objLabel As New CLabel(strText, objFont, objColor)
            ' Row height is 1.3 times the label height, matching the bubbles' size so they fit in
            ' the row.
            Height = CInt(objLabel.Height * 1.3)
            Labels.Add(objLabel, "number")

            EllipseSpacing = CInt(MUtilities.GetExactStringWidth("M", objFont) * 0.8)
            For Each objChoice In objItemTF.Choices
                ' Choices with empty text are skipped and do not advance i, so the numbering of
                ' the remaining choices stays consecutive.
                If objChoice.Text <> String.Empty Then
                    i += 1
                    ' Numbering uses the general element style on the count as a string, with no
                    ' multiple-choice lettering table.
                    strNumber = MUtilities.GetElementNumbering(i.ToString, strElementNumberingStyle)
                    objLabel = New CLabel(strNumber, objFont, objColor)
                    ' The exact text width is stored so that SetLocation can centre the bubble on
                    ' the label.
                    objLabel.Width = MUtilities.GetExactStringWidth(objLabel.Text, objFont)
                    Labels.Add(objLabel)

                    Dim objEllipse As New CEllipse
                    ' The bubble is a square 1.3 times the label height, so it surrounds the label
                    ' text.
                    objEllipse.Height = CInt(objLabel.Height * 1.3)
                    objEllipse.Width = CInt(objLabel.Height * 1.3)
                    objEllipse.Color = objColor
                    objEllipse.FillColor = objKeyColor

                    ' Only a selected choice is marked Filled; drawing later gets blnKey together
                    ' with this flag and FillColor.
                    If objChoice.Selected Then
                        objEllipse.Filled = True
                    End If

                    Ellipses.Add(objEllipse)
                End If
            Next

        Catch ex As Exception
            ' Any exception is passed to HandleException, so the item can be left with only some
            ' of its labels and ellipses.
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

#Region " Methods "

    '*******************************************************************
    'SetLocation()
    'Purpose:   Sets top left location of elements.  Base class has 
    '           abstract method:  SetLocation().
    '
    'Inputs:    intLeft -- Top left corner of category object
    '           intTop
    '           intElementSpacing
    '           intFooterTop -- Top of the footer
    'Returns:   N/A
    '
    '*******************************************************************
    Public Overrides Sub SetLocation(ByVal intLeft As Integer, _
                                     ByVal intTop As Integer, _
                                     ByVal intElementSpacing As Integer, _
                                     ByVal intFooterTop As Integer)

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim intLeftCoord As Integer = 0
        Dim intSpacing As Integer = 1
        Dim intHalfWidth As Integer = 0
        Dim intHalfHeight As Integer = 0
        Dim intMaxHeight As Integer = 0

        Try
            ' Right-aligns the number so that it ends at intLeft + MaxNumWidth; for example, left
            ' 50, MaxNumWidth 30 and width 20 give Left 60.
            Labels(0).Left = intLeft + MaxNumWidth - Labels(0).Width
            Labels(0).Top = intTop
            intLeftCoord = intLeft + MaxNumWidth + 5
            ' The step uses the first choice label's height, so at least one non-empty choice must
            ' exist; otherwise the index fails and the exception goes to HandleException.
            intMaxHeight = Labels(1).Height
            For i = 1 To Labels.Count - 1
                Labels(i).Left = intLeftCoord
                Labels(i).Top = intTop
                intHalfWidth = Labels(i).Width \ 2
                ' Centres the bubble horizontally using 0.56 of its width, slightly left of true
                ' centre; for example, label left 85 and width 10 with a 20-wide ellipse give
                ' ellipse left 79.
                Ellipses(i - 1).Left = Labels(i).Left + intHalfWidth - CInt(Ellipses(i - 1).Width * 0.56)
                intHalfHeight = Labels(i).Height \ 2
                ' Centres the bubble vertically; label height 15 and ellipse height 20 put its top
                ' 3 above the label's top.
                Ellipses(i - 1).Top = Labels(i).Top + intHalfHeight - CInt(Ellipses(i - 1).Height * 0.5)
                ' Moves right by the label height plus EllipseSpacing; for example, 15 + 8 puts
                ' each choice 23 further right.
                intLeftCoord += intMaxHeight + EllipseSpacing
            Next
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
            Dim objEllipse As CEllipse
            ' Bubbles are drawn first, so the labels are painted over them.
            For Each objEllipse In Ellipses
                objEllipse.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, blnKey)
            Next
            Dim objLabel As CLabel
            For Each objLabel In Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

End Class

End Namespace
