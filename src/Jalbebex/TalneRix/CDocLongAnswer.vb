' Lays out and draws a long-answer question: a number, question text, an optional picture, a marks
' label and line, and a block of ruled writing lines sized to a share of the page. The constructor
' builds these, works out how many lines fit in that share and sets Height to cover the taller of
' the lines and the answer text. SetLocation then positions everything, placing lines only down to
' just above the footer. Draw paints the question parts and either the lines or, in key mode, the
' answer text in their place. Marks placement follows the CMarksZone passed in.
Option Explicit On
Imports System.Drawing.Printing
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class CDocLongAnswer
    Inherits CDocumentItem


    ''' <summary>
    ''' Passed to HandleException so reported errors name this class.
    ''' </summary>
    Private m_strModuleName As String = "CDocLongAnswer"



    ''' <summary>
    ''' Filled in the constructor with one CLine per writing line; SetLocation gives them
    ''' coordinates and Draw paints them outside key mode.
    ''' </summary>
    Public Lines As New CLineCollection

    ''' <summary>
    ''' Keyed "marks", "number", "question" and "answer"; Draw also tells the answer label apart by
    ''' its Key.
    ''' </summary>
    Private Labels As New CLabelCollection
    Private Pictures As New CPictureCollection
    ''' <summary>
    ''' Kept so SetLocation measures line height with the same font the constructor used.
    ''' </summary>
    Private Font As Font
    Private MaxNumWidth As Integer = 0
    Private MaxWidth As Integer = 0
    Private MarksLine As New CLine
    Private MarksZone As CMarksZone
    Private ColumnWidth As Integer = 0
    Private TextWidth As Integer = 0


    Public Sub New(ByVal objDataItem As CDataItem, _
        ByVal intColumnWidth As Integer, _
        ByVal objFont As Font, _
        ByVal objColor As Color, _
        ByVal objLineColor As Color, _
        ByVal objKeyColor As Color, _
        ByVal intMaxNumWidth As Integer, _
        ByVal intElementSpacing As Integer, _
        ByVal intPageHeight As Integer, _
        ByVal objMarksZone As CMarksZone)


        Try

            Me.Type = "Long Answer"
            Me.MaxNumWidth = intMaxNumWidth
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = intColumnWidth

            ' The column width is stored twice: MaxWidth gives the writing width in SetLocation,
            ' and ColumnWidth positions a right-aligned marks zone.
            Me.MaxWidth = intColumnWidth
            Me.Font = objFont

            Dim objItem As CItemLongAnswer = CType(objDataItem, CItemLongAnswer)
            Dim objLabel As CLabel

            'Create marks label

            objLabel = New CLabel(objItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)

            Labels.Add(objLabel, "marks")

            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible

            ' The marks label and line show only for a visible zone with non-empty marks text.
            If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then

                Me.Labels("marks").Visible = True
                Me.MarksLine.Visible = True

            Else

                Me.Labels("marks").Visible = False
                Me.MarksLine.Visible = False

            End If

            Dim objLine As CLine
            Dim strText As String
            Dim intHeight As Integer
            Dim intLineCount As Integer
            Dim intLineHeight As Integer
            Dim intAnswerHeight As Integer
            Dim intCount As Integer

            'Create the number label
            strText = objItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(strText, objFont, objColor)
            Labels.Add(objLabel, "number")

            If Me.MarksZone.Visible Then
                ' TextWidth is the column minus zone, number width and the 3-unit gap after the
                ' number; e.g. 500 - 40 - 30 - 3 = 427.
                Me.TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3
            Else
                Me.TextWidth = intColumnWidth - Me.MaxNumWidth - 3
            End If
            'Create the question text label
            objLabel = New CLabel(objItem.Text, objFont, objColor, Me.TextWidth)
            Labels.Add(objLabel, "question")

            intHeight = 0
            ' The number and question sit side by side, so the first row takes the taller one.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                intHeight += Labels.Item("number").Height
            Else
                intHeight += Labels.Item("question").Height
            End If


            intHeight += intElementSpacing

            'Create the question picture
            If Not objItem.QuestionImage Is Nothing Then

                Dim objPicture As New CPicture(objItem.QuestionImage)

                ' Only images wider than the text area are reduced to TextWidth.
                If objPicture.Image.Width > Me.TextWidth Then

                    objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)

                End If

                Pictures.Add(objPicture, "question")
                intHeight += Pictures.Item("question").Image.Height + intElementSpacing

            End If


            'Create the answer
            objLabel = New CLabel(objItem.Answer, objFont, objKeyColor, Me.TextWidth)
            ' The answer label, in the key colour, is built to TextWidth and drawn only in key
            ' mode, where the lines would be.
            Labels.Add(objLabel, "answer")

            intCount = 0
            intLineCount = 0
            ' "Aj" spans a capital and a descender, so this is one full text line in the item
            ' font; each writing line takes this plus spacing.
            intLineHeight = MUtilities.GetSingleLineStringHeight("Aj", Me.Font)
            ' The question text's height comes off the page height before the share is worked out;
            ' the parameter is ByVal, so only the local copy changes.
            intPageHeight = intPageHeight - Labels("question").Height
            intLineCount = ((intPageHeight \ 4) * objItem.PageSize) \ (intLineHeight + intElementSpacing)
            ' Continuing the example, 24 × 20 = 480 units for the ruled block.
            intAnswerHeight = intLineCount * (intLineHeight + intElementSpacing)


            'Create the lines
            For intCount = 0 To intLineCount - 1

                ' A zero or negative count creates no lines; every line takes the line colour.
                objLine = New CLine(objLineColor)

                Lines.Add(objLine)

            Next intCount



            ' Height covers the taller of the answer text and the ruled block, so the item has
            ' room in either mode.
            If Labels.Item("answer").Height > intAnswerHeight Then
                intHeight += Labels.Item("answer").Height
            Else
                intHeight += intAnswerHeight

            End If

            intHeight += intElementSpacing

            ' Height is first row + spacing + picture height and spacing if present + the taller
            ' of answer and lines + spacing.
            Me.Height = intHeight

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub   'New

    Public Overrides Sub SetLocation( _
        ByVal intLeft As Integer, _
        ByVal intTop As Integer, _
        ByVal intElementSpacing As Integer, _
        ByVal intFooterTop As Integer)

        Try

            Dim i As Integer
            Dim intTmpLeft As Integer
            Dim intTmpTop As Integer
            Dim intWritingWidth As Integer = 0
            Dim intLineHeight As Integer
            Dim objLine As CLine

            intTmpTop = intTop
            intTmpLeft = intLeft


            intWritingWidth = 0
            ' Recomputed from the stored font so the spacing matches what the constructor used to
            ' count lines.
            intLineHeight = MUtilities.GetSingleLineStringHeight("Aj", Me.Font)

            If Me.MarksZone.Visible Then
                ' Alignment 0 puts the zone at the column's left edge with the number column after
                ' it; otherwise the zone goes to the right end of ColumnWidth and the number
                ' column starts at intLeft.
                If Me.MarksZone.Alignment = 0 Then
                    Me.MarksZone.Left = intLeft

                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width

                    Me.Labels("marks").Left = Me.MarksZone.Left + 2

                    intTmpLeft = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                Else

                    Me.MarksZone.Left = intLeft + (Me.ColumnWidth - Me.MarksZone.Width)
                    ' On the right, the marks line and label are right-aligned inside the zone,
                    ' the label 2 units right of the line start.
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width

                    Me.Labels("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width + 2

                    intTmpLeft = intLeft + Me.MaxNumWidth
                End If
            Else
                intTmpLeft = intLeft + Me.MaxNumWidth
            End If

            ' The marks line sits 4 units above the number's bottom, with the marks label one unit
            ' below it.
            Me.MarksLine.Y1 = intTmpTop + Me.Labels("number").Height - 4
            Me.MarksLine.Y2 = intTmpTop + Me.Labels("number").Height - 4

            Me.Labels("marks").Top = intTmpTop + Me.Labels("number").Height - 3

            'Set the location of the number and text label
            Me.Labels.Item("number").Left = intTmpLeft - Me.Labels.Item("number").Width
            Me.Labels.Item("number").Top = intTmpTop

            ' The number's right edge sits at intTmpLeft, and text begins 3 units further right,
            ' the same 3 taken off TextWidth.
            intTmpLeft = intTmpLeft + 3


            'Set the location of the question picture
            If Me.Pictures.Count > 0 AndAlso Not Me.Pictures.Item("question").Image Is Nothing Then

                ' The picture sits level with the number, and the question text goes below it.
                Me.Pictures("question").Left = intTmpLeft
                Me.Pictures("question").Top = intTmpTop

                intTmpTop = intTmpTop + Me.Pictures.Item("question").Image.Height + intElementSpacing

            End If

            Me.Labels.Item("question").Left = intTmpLeft
            Me.Labels.Item("question").Top = intTmpTop

            ' Unlike fill-in-the-blank, the answer text goes below the question, at the top of the
            ' ruled area.
            intTmpTop = intTmpTop + Me.Labels.Item("question").Height + intElementSpacing

            'Set the location of the answer
            Me.Labels.Item("answer").Left = intTmpLeft
            ' The answer and the first line share this area; Draw shows one or the other.
            Me.Labels.Item("answer").Top = intTmpTop

            If Me.MarksZone.Visible Then
                ' Writing lines span the same width as TextWidth.
                intWritingWidth = Me.MaxWidth - (Me.MarksZone.Width + Me.MaxNumWidth + 3)
            Else
                intWritingWidth = Me.MaxWidth - (Me.MaxNumWidth + 3)
            End If

            'Loop through the lines
            For i = 0 To Me.Lines.Count - 1

                ' Placement stops before a line would pass 10 units above the footer, and lines
                ' not reached keep their earlier coordinates.
                If intTmpTop + intLineHeight + If(i = 0, 0, intElementSpacing) > intFooterTop - 10 Then
                    Return
                End If

                If i = 0 Then
                    ' The first line sits one text-line height down and each later one also adds
                    ' spacing, e.g. offsets 16, 36, 56 for line height 16 and spacing 4.
                    intTmpTop = intTmpTop + intLineHeight
                Else
                    intTmpTop = intTmpTop + intElementSpacing + intLineHeight
                End If

                objLine = Me.Lines.Item(i)
                objLine.X1 = intTmpLeft
                objLine.X2 = intTmpLeft + intWritingWidth
                objLine.Y1 = intTmpTop
                objLine.Y2 = intTmpTop


            Next i

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub 'SetLocation 

    Public Overrides Sub Draw( _
       ByVal objGraphics As Graphics, _
       ByVal sngZoom As Single, _
       ByVal blnKey As Boolean, _
       ByVal intLeftOffset As Integer, _
       ByVal intTopOffset As Integer, _
       ByVal objStringFormat As StringFormat)

        Try

            ' Drawing order is marks line, labels, pictures, then lines or the answer.
            Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

            'Loop through the labels
            Dim objLabel As CLabel

            For Each objLabel In Me.Labels

                ' The answer label is left out here and drawn only in key mode below.
                If objLabel.Key <> "answer" Then
                    objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                End If

            Next

            'Loop through the pictures
            Dim objPicture As CPicture

            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            'Draw the lines
            If Not blnKey Then

                Dim objLine As CLine

                ' On question sheets the ruled lines are drawn and the answer text is not.
                For Each objLine In Me.Lines

                    objLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)

                Next

            Else
                ' In key mode the answer text replaces the ruled lines, while the question label
                ' stays visible.
                Me.Labels.Item("answer").Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            End If

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub 'Draw

End Class 'CDocLongAnswer
End Namespace
