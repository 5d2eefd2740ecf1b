' Builds one multiple-choice row of an answer sheet: a right-aligned question number, then one
' bubble per choice that has text, each with its letter label. The constructor makes the number
' label (keyed "number"), then a label and an ellipse for each non-empty choice, and fills the
' ellipse when that choice is selected. SetLocation must run before Draw, because only SetLocation
' gives the labels and ellipses their coordinates. Labels and Ellipses run in parallel: label 0 is
' the question number, and label i (from 1) pairs with ellipse i-1.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math

#End Region

Namespace Jalbebex.TalneRix

Public Class CAnsShtMultipleChoice
    Inherits CAnsShtItem

    Private m_strModuleName As String = "CAnsShtMultipleChoice"

#Region " Data Members "

    Private Labels As New CLabelCollection
    Private Ellipses As New CEllipseCollection

    ''' <summary>
    ''' Horizontal gap between neighbouring bubbles, set in the constructor to 0.8 of the width of
    ''' "M" in the item font.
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
                   ByVal strElementNumberingStyle As String, _
                   ByVal objMCLettering As CMCAlternateLettering)

        Try

            Me.Type = "Multiple Choice"
            MaxNumWidth = intMaxNumWidth

            Dim objItemMC As CItemMultipleChoice = DirectCast(objDataItem, CItemMultipleChoice)
            Dim i As Integer = 0
            Dim objChoice As CChoice
            Dim objSF As New StringFormat
            Dim strNumber As String = String.Empty
            Dim strText As String = objItemMC.QuestionNumber.ToString & "."
            Dim objLabel As New CLabel(strText, objFont, objColor)
            ' The row is 1.3 times the label height because each bubble is also 1.3 times the
            ' label height, so the bubbles fit inside the row.
            Height = CInt(objLabel.Height * 1.3)
            Labels.Add(objLabel, "number")

            EllipseSpacing = CInt(MUtilities.GetExactStringWidth("M", objFont) * 0.8)
            For Each objChoice In objItemMC.Choices
                ' Choices with empty text are skipped and do not advance i, so lettering stays
                ' consecutive: if choice 2 of 4 is blank, the other three are numbered 1, 2 and 3.
                If objChoice.Text <> String.Empty Then
                    i += 1

                    strNumber = MUtilities.GetMCElementNumbering(i, strElementNumberingStyle, objMCLettering)

                    objLabel = New CLabel(strNumber, objFont, objColor)
                    ' The exact measured text width is stored so that SetLocation can centre the
                    ' bubble on the letter.
                    objLabel.Width = MUtilities.GetExactStringWidth(objLabel.Text, objFont)
                    Labels.Add(objLabel)

                    Dim objEllipse As New CEllipse
                    ' The bubble is a square box 1.3 times the label height, so the letter sits
                    ' inside the circle.
                    objEllipse.Height = CInt(objLabel.Height * 1.3)
                    objEllipse.Width = CInt(objLabel.Height * 1.3)
                    objEllipse.Color = objColor
                    objEllipse.FillColor = objKeyColor

                    ' Only a selected choice is marked Filled; each ellipse keeps FillColor and
                    ' gets blnKey when it is drawn.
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
            ' 50, MaxNumWidth 30 and label width 20 give Left 60.
            Labels(0).Left = intLeft + MaxNumWidth - Labels(0).Width
            Labels(0).Top = intTop
            ' Choice letters start 5 units past the number column.
            intLeftCoord = intLeft + MaxNumWidth + 5
            ' The step between choices is the number label's height plus EllipseSpacing; for
            ' example, height 15 and spacing 8 move each choice 23 to the right.
            intMaxHeight = Labels(0).Height
            For i = 1 To Labels.Count - 1
                Labels(i).Left = intLeftCoord
                Labels(i).Top = intTop
                intHalfWidth = Labels(i).Width \ 2
                ' Centres the bubble on the letter, using 0.56 of its width so it sits slightly
                ' left of true centre; for example, label left 85 and width 10 put the centre at
                ' 90, and a 20-wide ellipse then gets left 90 - 11 = 79.
                Ellipses(i - 1).Left = Labels(i).Left + intHalfWidth - CInt(Ellipses(i - 1).Width * 0.56)
                intHalfHeight = Labels(i).Height \ 2
                ' Centres the bubble vertically on the letter; for example, label height 15 and
                ' ellipse height 20 put its top 7 - 10 = 3 above the label's top.
                Ellipses(i - 1).Top = Labels(i).Top + intHalfHeight - CInt(Ellipses(i - 1).Height * 0.5)
                intLeftCoord += (intMaxHeight + EllipseSpacing)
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
            ' Ellipses are drawn before labels, so the letters are painted on top of the bubbles.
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
