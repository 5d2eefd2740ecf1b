' Lays out and draws a list question: a number, question text, an optional picture, a marks label
' with its line, and up to fifteen numbered list elements beneath. The constructor builds these,
' skipping blank list entries, and totals Height. SetLocation then gives every part page
' coordinates, handing each element only its top-left corner. Draw paints everything and passes
' blnKey on so each element decides what to show in key mode. Marks placement follows the
' CMarksZone passed in, whose Left SetLocation writes.
Imports System.Drawing.Printing
Imports System.Drawing


Namespace Jalbebex.TalneRix
Public Class CDocList
    Inherits CDocumentItem


    ''' <summary>
    ''' Passed to HandleException so reported errors name this class.
    ''' </summary>
    Private m_strModuleName As String = "CDocList"


    ''' <summary>
    ''' Labels are keyed "marks", "number" and "question", and SetLocation looks them up by these
    ''' keys.
    ''' </summary>
    Private Labels As New CLabelCollection
    ''' <summary>
    ''' Elements keep list order, and SetLocation stacks them in index order.
    ''' </summary>
    Private Elements As New CDocElementsCollection
    Private Pictures As New CPictureCollection
    Private TextWidth As Integer = 0
    Private MarksLine As New CLine
    Private MarksZone As CMarksZone
    Private ColumnWidth As Integer = 0
    ''' <summary>
    ''' Width of the right-aligned number column; the same value is passed to each list element.
    ''' </summary>
    Private _maxnumwidth As Integer
    Private _maxwidth As Integer

    Public Property MaxNumWidth() As Integer
        Get
            Return _maxnumwidth
        End Get
        Set(ByVal value As Integer)
            _maxnumwidth = value
        End Set
    End Property

    Public Property MaxWidth() As Integer
        Get
            Return _maxwidth
        End Get
        Set(ByVal value As Integer)
            _maxwidth = value
        End Set
    End Property


    Public Sub New(ByVal objDataItem As CDataItem, _
        ByVal intColumnWidth As Integer, _
        ByVal objFont As Font, _
        ByVal objColor As Color, _
        ByVal objLineColor As Color, _
        ByVal objKeyColor As Color, _
        ByVal intMaxNumWidth As Integer, _
        ByVal intElementSpacing As Integer, _
        ByVal strElementNumberingStyle As String, _
            ByVal objMarksZone As CMarksZone)

        Try

            Me.Type = "List"
            Me.MaxNumWidth = intMaxNumWidth
            Me.MarksZone = objMarksZone
            Me.ColumnWidth = intColumnWidth

            Dim objItem As CItemList = CType(objDataItem, CItemList)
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


            Dim objElement As CDocElement
            Dim strText As String
            Dim intHeight As Integer
            Dim intCount As Integer
            Dim intElementIndex As Integer

            'Create the number label
            strText = objItem.QuestionNumber.ToString & "."
            objLabel = New CLabel(strText, objFont, objColor)

            Labels.Add(objLabel, "number")

            If Me.MarksZone.Visible Then
                ' TextWidth is the column minus zone, number width and 3; e.g. 500 - 40 - 30 - 3 =
                ' 427. The 3 matches the gap after the number in SetLocation, and every element is
                ' built to this width.
                Me.TextWidth = intColumnWidth - MarksZone.Width - Me.MaxNumWidth - 3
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

            intElementIndex = 0
            intElementIndex = 0

            ' The loop reads ListItems at indices 0 through 14, so entries past the fifteenth are
            ' never read.
            Do

                ' Empty or whitespace-only entries are skipped, and intCount rises only for kept
                ' ones, so numbering has no gaps: entries "a", " ", "c" get counts 1 and 2,
                ' formatted by GetElementNumbering in the chosen style with a trailing period.
                If objItem.ListItems(intElementIndex).Trim <> String.Empty Then
                    intCount = intCount + 1
                    strText = MUtilities.GetElementNumbering(intCount.ToString, strElementNumberingStyle) & "."
                    ' The element gets the untrimmed entry text; trimming is used only for the
                    ' blank test.
                    objElement = New CListElement(strText, _
                        objItem.ListItems(intElementIndex), _
                        Me.TextWidth, objFont, _
                        objColor, objKeyColor, intMaxNumWidth)
                    Elements.Add(objElement)
                    ' Each element adds its height plus spacing, the same step SetLocation uses
                    ' between elements.
                    intHeight += objElement.Height + intElementSpacing
                End If

                intElementIndex = intElementIndex + 1

            Loop While intElementIndex <= 14

            ' Example: first row 40, spacing 5, no picture and three elements 20 high give 45 + 3
            ' × 25 = 120.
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


            intTmpTop = intTop

            ' This value is replaced in every branch below.
            intTmpLeft = 0

            If Me.MarksZone.Visible Then
                ' Alignment 0 puts the zone at the column's left edge with the number column after
                ' it; otherwise the zone sits at the right end of ColumnWidth and the number
                ' column starts at intLeft.
                If Me.MarksZone.Alignment = 0 Then
                    Me.MarksZone.Left = intLeft

                    Me.MarksLine.X1 = Me.MarksZone.Left
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.Labels("marks").Width

                    Me.Labels("marks").Left = Me.MarksZone.Left + 2

                    intTmpLeft = intLeft + Me.MarksZone.Width + Me.MaxNumWidth
                Else

                    Me.MarksZone.Left = intLeft + (Me.ColumnWidth - Me.MarksZone.Width)
                    ' On the right, the marks line and label are right-aligned within the zone,
                    ' with the label 2 units right of the line's start.
                    Me.MarksLine.X1 = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width
                    Me.MarksLine.X2 = Me.MarksZone.Left + Me.MarksZone.Width

                    Me.Labels("marks").Left = Me.MarksZone.Left + Me.MarksZone.Width - Me.Labels("marks").Width + 2

                    intTmpLeft = intLeft + Me.MaxNumWidth
                End If
            Else
                intTmpLeft = intLeft + Me.MaxNumWidth
            End If

            ' The marks line sits 4 units above the number's bottom, with the marks label one unit
            ' below the line.
            Me.MarksLine.Y1 = intTmpTop + Me.Labels("number").Height - 4
            Me.MarksLine.Y2 = intTmpTop + Me.Labels("number").Height - 4

            Me.Labels("marks").Top = intTmpTop + Me.Labels("number").Height - 3

            'Set the location of the number and text label
            Me.Labels.Item("number").Left = intTmpLeft - Me.Labels.Item("number").Width
            Me.Labels.Item("number").Top = intTmpTop


            ' The number's right edge was placed at intTmpLeft, and text begins 3 units further
            ' right.
            intTmpLeft = intTmpLeft + 3


            'Set the location of the question picture
            If Me.Pictures.Count > 0 AndAlso Not Me.Pictures.Item("question").Image Is Nothing Then

                ' The picture sits level with the number, and the question text moves below it.
                Me.Pictures("question").Left = intTmpLeft
                Me.Pictures("question").Top = intTmpTop

                intTmpTop = intTmpTop + Me.Pictures.Item("question").Image.Height + intElementSpacing

            End If


            Me.Labels.Item("question").Left = intTmpLeft
            Me.Labels.Item("question").Top = intTmpTop

            ' Elements start one spacing below the question text.
            intTmpTop = intTmpTop + Me.Labels.Item("question").Height + intElementSpacing


            For i = 0 To Me.Elements.Count - 1

                ' Each element places its own parts from this corner, and its Height, fixed when
                ' it was built, sets the next element's top.
                Me.Elements.Item(i).SetLocation(intTmpLeft, intTmpTop)

                intTmpTop = intTmpTop + Me.Elements.Item(i).Height + intElementSpacing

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

            ' Drawing order is marks line, labels, pictures, then elements.
            Me.MarksLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)


            'Loop through the labels
            Dim objLabel As CLabel

            ' No answer label is created for lists, so every label here is drawn in both modes.
            For Each objLabel In Me.Labels

                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            Next


            'Loop through the pictures
            Dim objPicture As CPicture

            For Each objPicture In Me.Pictures
                objPicture.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next

            Dim objElement As CDocElement

            For Each objElement In Elements

                ' blnKey is passed on, so each element decides what changes in key mode.
                objElement.Draw(objGraphics, sngZoom, blnKey, intLeftOffset, intTopOffset, objStringFormat)

            Next

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub 'Draw

End Class 'CDocList
End Namespace
