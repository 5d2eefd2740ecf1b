' Lays out and draws one fill-in-the-blank question on a page as a set of labels, an optional
' picture, a marks line and any writing lines in Lines. The constructor builds the labels and
' picture, sizes the text to the column and totals Height. SetLocation must then run to give each
' part page coordinates, and Draw paints the parts at those coordinates. In answer-key mode Draw
' swaps the question text for the answer text, which SetLocation puts at the same position. Marks
' settings come from the CMarksZone handed in, and SetLocation writes that zone's Left.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class CDocFillBlank
    Inherits CDocumentItem


    ''' <summary>
    ''' Passed to HandleException so that reported errors name this class.
    ''' </summary>
    Private m_strModuleName As String = "CDocFillBlank"

    Public NumberLabel As CLabel
    Public QuestionLabel As CLabel
    Public AnswerLabel As CLabel
    ''' <summary>
    ''' SetLocation spaces whatever lines this collection holds one text line apart, each spanning
    ''' the writing width.
    ''' </summary>
    Public Lines As New CLineCollection

    ''' <summary>
    ''' Labels are stored under the keys "marks", "number", "question" and "answer", and the other
    ''' methods look them up by these exact keys.
    ''' </summary>
    Private Labels As New CLabelCollection
    Private Pictures As New CPictureCollection
    Private Font As Font
    ''' <summary>
    ''' Width of the column the number is right-aligned in, so question text of items built with the
    ''' same value starts at the same x.
    ''' </summary>
    Private MaxNumWidth As Integer = 0
    Private MaxWidth As Integer = 0
    Private MarksLine As New CLine
    Private TextWidth As Integer = 0
    Private MarksZone As CMarksZone
    Private ColumnWidth As Integer = 0

    Public Sub New(ByVal objDataItem As CDataItem, _
        ByVal intColumnWidth As Integer, _
        ByVal objFont As Font, _
        ByVal objColor As Color, _
        ByVal objLineColor As Color, _
        ByVal objKeyColor As Color, _
        ByVal intMaxNumWidth As Integer, _
        ByVal intElementSpacing As Integer, _
            ByVal objMarksZone As CMarksZone)


        Try

            Me.Type = "Fill-in-the-Blanks"
            Me.MaxNumWidth = intMaxNumWidth
            ' MaxWidth and ColumnWidth both hold the column width; SetLocation uses MaxWidth for
            ' the writing width and ColumnWidth to place a right-aligned marks zone.
            Me.MaxWidth = intColumnWidth
            Me.Font = objFont
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = intColumnWidth


            Dim objItem As CItemFillBlank = CType(objDataItem, CItemFillBlank)
            Dim objLabel As CLabel


            'Create marks label
            objLabel = New CLabel(objItem.Marks, Me.MarksZone.Font, Me.MarksZone.Color)
            ' The marks label is built with the marks zone's font and colour, not the question's.
            Labels.Add(objLabel, "marks")

            Me.MarksLine.Color = Me.MarksZone.Color
            Me.MarksLine.Visible = Me.MarksZone.Visible


            ' The marks label and its line show only when the zone is visible and the item has
            ' marks text, so an empty marks string hides both even in a visible zone.
            If Me.MarksZone.Visible And objLabel.Text <> String.Empty Then

                Labels("marks").Visible = True
                Me.MarksLine.Visible = True

            Else

                Labels("marks").Visible = False
                Me.MarksLine.Visible = False

            End If

            Dim strText As String
            Dim intHeight As Integer

            'Create the number label
            strText = objItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(strText, objFont, objColor)
            Labels.Add(objLabel, "number")


            If Me.MarksZone.Visible Then
                ' Text width leaves room for the marks zone, the number column and the 3-unit gap
                ' SetLocation adds after the number; e.g. column 500, zone 40 and number width 30
                ' give 500 - 40 - 30 - 3 = 427.
                Me.TextWidth = intColumnWidth - Me.MarksZone.Width - Me.MaxNumWidth - 3
            Else
                Me.TextWidth = intColumnWidth - Me.MaxNumWidth - 3
            End If

            'Create the question text label
            objLabel = New CLabel(objItem.Text, objFont, objColor, Me.TextWidth)
            ' The question label is built against TextWidth, and its Height feeds the item height
            ' below.
            Labels.Add(objLabel, "question")

            intHeight = 0

            ' The number and question sit side by side, so the first row is as tall as the taller
            ' of the two.
            If Labels.Item("number").Height > Labels.Item("question").Height Then
                intHeight += Labels.Item("number").Height
            Else
                intHeight += Labels.Item("question").Height
            End If

            intHeight += intElementSpacing

            'Create the question picture
            If Not objItem.QuestionImage Is Nothing Then

                Dim objPicture As New CPicture(objItem.QuestionImage)

                ' Only images wider than the text area are reduced to TextWidth; narrower ones
                ' keep their size.
                If objPicture.Image.Width > Me.TextWidth Then

                    objPicture.Image = MUtilities.ImageReduceWidth(objPicture.Image, Me.TextWidth)

                End If

                Pictures.Add(objPicture, "question")
                ' The picture's height after any reduction is added, matching how far SetLocation
                ' moves the question text down.
                intHeight += Pictures.Item("question").Image.Height + intElementSpacing

            End If

            'Create the answer label
            objLabel = New CLabel(objItem.Answer, objFont, objKeyColor, Me.TextWidth)
            ' The answer label uses the key colour and is drawn only in key mode, in place of the
            ' question.
            Labels.Add(objLabel, "answer")


            intHeight += intElementSpacing

            ' Height is the first row + spacing + picture height + spacing when there is a picture
            ' + spacing; e.g. question 40, spacing 5 and picture 100 give 45 + 105 + 5 = 155.
            Me.Height = intHeight

        Catch Ex As Exception

            ' Any failure while building is handed to HandleException rather than leaving the
            ' constructor, so the item may be left partly built.
            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub   'New

    ''' <summary>
    ''' Places parts top-down from (intLeft, intTop): marks zone, right-aligned number, then
    ''' picture, question and lines; intFooterTop plays no part here.
    ''' </summary>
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
            ' "Aj" has a capital and a descender, so its height spans a full text line in the item
            ' font and sets the step between writing lines.
            intLineHeight = MUtilities.GetSingleLineStringHeight("Aj", Me.Font)


            If Me.MarksZone.Visible Then
                ' Alignment 0 puts the marks zone at the column's left edge with the number column
                ' after it; any other value puts the zone at the right edge and starts the number
                ' column at intLeft.
                If Me.MarksZone.Alignment = 0 Then
                    Me.MarksZone.Left = intLeft

                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width

                    Me.Labels("marks").Left = Me.MarksZone.Left + 2

                    intTmpLeft = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                Else

                    ' Example: intLeft 50, column 500, zone 40 and a marks label 20 wide give zone
                    ' left 510, a line from 530 to 550 and label left 532, flush with the column's
                    ' right edge.
                    Me.MarksZone.Left = intLeft + (Me.ColumnWidth - Me.MarksZone.Width)
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width

                    Me.Labels("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width + 2

                    intTmpLeft = intLeft + Me.MaxNumWidth
                End If
            Else
                intTmpLeft = intLeft + Me.MaxNumWidth
            End If

            ' The marks line sits 4 units above the number label's bottom, and the marks label
            ' starts one unit below that line, level with the bottom of the number.
            Me.MarksLine.Y1 = intTmpTop + Me.Labels("number").Height - 4
            Me.MarksLine.Y2 = intTmpTop + Me.Labels("number").Height - 4

            Me.Labels("marks").Top = intTmpTop + Me.Labels("number").Height - 3

            'Set the location of the number and text label
            Me.Labels.Item("number").Left = intTmpLeft - Me.Labels.Item("number").Width
            ' Left was set to intTmpLeft minus the label width, so the number's right edge lands
            ' on intTmpLeft.
            Me.Labels.Item("number").Top = intTmpTop

            ' This 3-unit gap is the same 3 subtracted when TextWidth was computed.
            intTmpLeft = intTmpLeft + 3

            'Set the location of the question picture
            If Me.Pictures.Count > 0 AndAlso Not Me.Pictures.Item("question").Image Is Nothing Then

                Me.Pictures("question").Left = intTmpLeft
                ' The picture takes the first row's top, level with the number, and pushes the
                ' question text below it.
                Me.Pictures("question").Top = intTmpTop

                intTmpTop = intTmpTop + Me.Pictures.Item("question").Image.Height + intElementSpacing

            End If


            Me.Labels.Item("question").Left = intTmpLeft
            Me.Labels.Item("question").Top = intTmpTop

            'Set the location of the answer
            Me.Labels.Item("answer").Left = intTmpLeft
            ' The answer shares the question's position; Draw shows one or the other.
            Me.Labels.Item("answer").Top = intTmpTop

            intTmpTop = intTmpTop + Me.Labels.Item("question").Height + intElementSpacing

            If Me.MarksZone.Visible Then
                ' Writing lines span the same width as TextWidth, both taken from the column
                ' width.
                intWritingWidth = Me.MaxWidth - (Me.MarksZone.Width + Me.MaxNumWidth + 3)
            Else
                intWritingWidth = Me.MaxWidth - (Me.MaxNumWidth + 3)

            End If

            'Loop through the lines
            For i = 0 To Me.Lines.Count - 1

                ' The first line sits one text-line height below the start and each later one also
                ' adds spacing; line height 16 and spacing 4 give offsets 16, 36, 56.
                If i = 0 Then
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
            ' Later drawing covers earlier, so the marks line and picture go under the labels.
            Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)


            'Loop through the pictures
            Dim objPicture As CPicture

            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next


            Me.Labels("marks").Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            Me.Labels("number").Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            ' blnKey chooses between question and answer text, which occupy the same spot.
            If Not blnKey Then

                Me.Labels("question").Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            Else

                Me.Labels("answer").Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            End If

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try


    End Sub 'Draw

End Class 'CDocFillBlank
End Namespace
