' Three question item types built on CDataItem are defined here: long answer, matching and
' multiple choice. Each type moves its data between an editor control (Update), an XmlTextWriter
' (Save), an XPath iterator (Open), a fresh copy (GetCopy) and a spelling pre-check (SpellCheck),
' and the matching and multiple-choice types can also shuffle their own entries. Save writes
' scalar fields as attributes of an Item element and then writes child elements, and Open reads
' them back in that order: attributes first, then children, found by walking the passed iterator.
' Every method passes its exceptions to MExceptionHandler with the class's module name instead of
' letting them propagate, so a failure part way through leaves earlier assignments in place.
Namespace Jalbebex.TalneRix

''' <summary>
''' A free-text question with a model answer and an answer-length setting, plus the Text, Marks,
''' IsActive and QuestionImage members that the shown code uses from CDataItem.
''' </summary>
Public Class CItemLongAnswer

    Inherits CDataItem

    ''' <summary>
    ''' Passed to MExceptionHandler with every caught exception so that a reported error names this
    ''' class, and each class here keeps its own value.
    ''' </summary>
    Private m_strModuleName As String = "CItemLongAnswer"

    Public Property Answer() As String = String.Empty
    ''' <summary>
    ''' Defaults to 1. Update replaces it with a combo box SelectedIndex, which is zero-based and is
    ''' -1 when nothing is selected. Save writes it as text and Open parses it back with
    ''' Integer.Parse.
    ''' </summary>
    Public Property PageSize() As Integer = 1

    Public Sub New()
        MyBase.New()
        ' Type is fixed here rather than loaded. Save writes it as the first attribute, and Open's
        ' attribute loop never reads the first attribute, so a loaded item's Type always comes
        ' from this constructor.
        Type = "Long Answer"
    End Sub

    ''' <summary>
    ''' Writes one Item element holding the scalar fields as attributes, then a QuestionImage child
    ''' that is written even when there is no image, left empty in that case. Type must stay the
    ''' first attribute because Open skips the first one.
    ''' </summary>
    Public Overrides Sub Save(ByRef objXMLTextWriter As System.Xml.XmlTextWriter)
        Try
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            objXMLTextWriter.WriteAttributeString("Answer", Answer)
            objXMLTextWriter.WriteAttributeString("PageSize", PageSize.ToString)
            objXMLTextWriter.WriteAttributeString("Marks", Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            objXMLTextWriter.WriteStartElement("QuestionImage")
            If QuestionImage IsNot Nothing Then
                MUtilities.ImageToXML(QuestionImage, objXMLTextWriter)
            End If
            objXMLTextWriter.WriteEndElement()
            objXMLTextWriter.WriteEndElement()
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads in two passes: attributes of the current Item by name, then child elements, found by
    ''' advancing the passed iterator itself until MoveNext fails, so the iterator is exhausted when
    ''' the method returns.
    ''' </summary>
    Public Overrides Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        Dim strNode As String = String.Empty
        Dim objChildIterator As System.Xml.XPath.XPathNodeIterator
        Try
            If objIterator.Current.HasAttributes Then
                objChildIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                ' The loop calls MoveToNextAttribute before its first read, so the attribute
                ' reached here is never read. The remaining attributes are matched by name and may
                ' come in any order.
                objChildIterator.Current.MoveToFirstAttribute()
                Do While objChildIterator.Current.MoveToNextAttribute
                    Select Case objChildIterator.Current.Name
                        Case "Text"
                            Text = objChildIterator.Current.Value
                        Case "Answer"
                            Answer = objChildIterator.Current.Value
                        Case "PageSize"
                            Dim strPageSize As String = objChildIterator.Current.Value
                            ' Integer.Parse throws on a blank or non-numeric value. Control then
                            ' jumps to the Catch, so attributes after this one stay unread while
                            ' earlier ones keep their loaded values. Boolean.Parse for IsActive
                            ' behaves the same way and accepts the True/False text that
                            ' Boolean.ToString writes in Save.
                            PageSize = Integer.Parse(strPageSize)
                        Case "Marks"
                            Marks = objChildIterator.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(objChildIterator.Current.Value)
                    End Select
                Loop
            End If
            If objIterator.Current.HasChildren Then
                Do While objIterator.MoveNext
                    strNode = objIterator.Current.Name
                    Select Case strNode
                        Case "QuestionImage"
                            ' The element's Value is its text content, which ImageFromXML turns
                            ' back into an image, the reverse of ImageToXML in Save.
                            QuestionImage = MUtilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                Loop
            End If

        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try

    End Sub

    Public Overrides Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)

    End Sub

    ''' <summary>
    ''' Copies edited values from the editor control. The implicit narrowing from UTestItem to
    ''' UItemLongAnswer throws InvalidCastException for any other control type, before any field has
    ''' changed.
    ''' </summary>
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            Dim objUTestItemLongAnswer As UItemLongAnswer = objUTestItem

            Text = objUTestItemLongAnswer.txtQuestion.Text
            Answer = objUTestItemLongAnswer.txtAnswer.Text
            Marks = objUTestItemLongAnswer.txtMarks.Text
            QuestionImage = objUTestItemLongAnswer.QuestionImage
            ' SelectedIndex is stored directly, so the first entry in the combo box gives 0, not
            ' the default of 1.
            PageSize = objUTestItemLongAnswer.cboAnswerLength.SelectedIndex
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new item field by field, IsActive included. On any exception it returns Nothing, so
    ''' callers must check the result before using it.
    ''' </summary>
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objCItemLongAnswer As New CItemLongAnswer
            objCItemLongAnswer.Text = Text
            objCItemLongAnswer.Answer = Answer
            objCItemLongAnswer.PageSize = PageSize
            objCItemLongAnswer.Marks = Marks
            objCItemLongAnswer.IsActive = IsActive
            objCItemLongAnswer.QuestionImage = QuestionImage
            Return objCItemLongAnswer
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns True as soon as PreSpellCheck returns True for the question or the answer. If
    ''' neither does, or an exception is caught, the function runs off its end and returns the
    ''' Boolean default, False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean

        Try
            If MUtilities.PreSpellCheck(Text) Then
                Return True
            End If
            If MUtilities.PreSpellCheck(Answer) Then
                Return True
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Function
End Class

''' <summary>
''' Description of Matching.
''' </summary>
Public Class CItemMatching
    Inherits CDataItem
    ''' <summary>
    ''' Module name passed to MExceptionHandler by every method of this class.
    ''' </summary>
    Private m_strModuleName As String = "CItemMatching"
    ''' <summary>
    ''' Declares 15 elements, 0 to 14. Row i pairs LeftColumn(i) with Match(i) and RightColumn(i),
    ''' and the constructor fills the row with empty strings so that the Trim calls in Save,
    ''' SpellCheck and Randomize never meet Nothing.
    ''' </summary>
    Public LeftColumn(14) As String
    ''' <summary>
    ''' Display label of each row: row i is labelled with i+1 and a trailing period. Randomize
    ''' strips the last character to get the number back, so "12." gives 12.
    ''' </summary>
    Public ItemIndex() As String = {"1.", "2.", "3.", "4.", "5.", "6.", "7.", "8.", "9.", "10.", "11.", "12.", "13.", "14.", "15."}
    Public RightColumn(14) As String
    ''' <summary>
    ''' Match(i) is the one-based number of the right-column row that answers left row i. Because it
    ''' starts as "1" to "15", each row matches itself until Update or Randomize changes it.
    ''' </summary>
    Public Match() As String = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"}
    Public Property Value() As String = String.Empty

    Public Sub New()
        MyBase.New()
        Dim intCounter As Integer

        Try
            Type = "Matching"
            intCounter = 0
            For intCounter = 0 To 14
                LeftColumn(intCounter) = String.Empty
                RightColumn(intCounter) = String.Empty
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only rows with non-blank left text are written, so a right entry beside a blank left entry
    ''' is not saved. Each Match value is saved unchanged and still refers to the row numbers used
    ''' here.
    ''' </summary>
    Public Overrides Sub Save(ByRef objXMLTextWriter As System.Xml.XmlTextWriter)
        Dim intCounter As Integer
        Try
            intCounter = 0
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            objXMLTextWriter.WriteAttributeString("Marks", Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            objXMLTextWriter.WriteStartElement("MatchItems")
            For intCounter = 0 To LeftColumn.Length - 1
                If LeftColumn(intCounter).Trim <> String.Empty Then
                    objXMLTextWriter.WriteStartElement("MatchItem")
                    objXMLTextWriter.WriteAttributeString("LeftColumn", LeftColumn(intCounter))
                    objXMLTextWriter.WriteAttributeString("Match", Match(intCounter))
                    objXMLTextWriter.WriteAttributeString("RightColumn", RightColumn(intCounter))
                    objXMLTextWriter.WriteEndElement()
                End If
            Next
            objXMLTextWriter.WriteEndElement()
            'Save QuestionImage
            objXMLTextWriter.WriteStartElement("QuestionImage")
            If QuestionImage IsNot Nothing Then
                MUtilities.ImageToXML(QuestionImage, objXMLTextWriter)
            End If
            objXMLTextWriter.WriteEndElement()
            objXMLTextWriter.WriteEndElement()
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads attributes by name as CItemLongAnswer.Open does, then fills rows from each MatchItems
    ''' child and the image from QuestionImage.
    ''' </summary>
    Public Overrides Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        Dim intCounter As Integer
        Dim strNode As String = String.Empty
        Dim objChildIterator As System.Xml.XPath.XPathNodeIterator
        Dim objMatchItemsIterator As System.Xml.XPath.XPathNodeIterator
        Try
            intCounter = 0
            If objIterator.Current.HasAttributes Then
                objChildIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                objChildIterator.Current.MoveToFirstAttribute()
                Do While objChildIterator.Current.MoveToNextAttribute
                    Select Case objChildIterator.Current.Name
                        Case "Text"
                            Text = objChildIterator.Current.Value
                        Case "Marks"
                            Marks = objChildIterator.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(objChildIterator.Current.Value)
                    End Select
                Loop
            End If
            If objIterator.Current.HasChildren Then
                Do While objIterator.MoveNext
                    strNode = objIterator.Current.Name
                    Select Case strNode
                        Case "MatchItems"
                            objMatchItemsIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                            Do While objMatchItemsIterator.MoveNext()
                                ' MatchItem attributes are taken by position, first, second and
                                ' third, as LeftColumn, Match and RightColumn in the order Save
                                ' writes them. Their names are never checked.
                                objMatchItemsIterator.Current.MoveToFirstAttribute()
                                ' Rows are filled from 0 in document order whatever their saved
                                ' position. Left text saved from rows 0 and 3 loads into rows 0
                                ' and 1, and rows past the loaded count keep their previous
                                ' content. A sixteenth MatchItem indexes past 14, throws
                                ' IndexOutOfRangeException and ends the load in the Catch.
                                LeftColumn(intCounter) = objMatchItemsIterator.Current.Value
                                objMatchItemsIterator.Current.MoveToNextAttribute()
                                Match(intCounter) = objMatchItemsIterator.Current.Value
                                objMatchItemsIterator.Current.MoveToNextAttribute()
                                RightColumn(intCounter) = objMatchItemsIterator.Current.Value
                                ' Returns from the last attribute to the MatchItem element before
                                ' the iterator moves on to the next sibling.
                                objMatchItemsIterator.Current.MoveToParent()
                                intCounter += 1
                            Loop
                        Case "QuestionImage"
                            QuestionImage = MUtilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                Loop
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
    End Sub

    ''' <summary>
    ''' Copies all 15 rows from fixed text boxes and labels, blank rows included. Match values come
    ''' from the labels, so the pairings are whatever the control currently shows.
    ''' </summary>
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            Dim objUTestItemMatching As UItemMatching = objUTestItem

            Text = objUTestItemMatching.txtQuestion.Text
            Marks = objUTestItemMatching.txtMarks.Text
            'Left Column
            LeftColumn(0) = objUTestItemMatching.txtLeft1.Text
            LeftColumn(1) = objUTestItemMatching.txtLeft2.Text
            LeftColumn(2) = objUTestItemMatching.txtLeft3.Text
            LeftColumn(3) = objUTestItemMatching.txtLeft4.Text
            LeftColumn(4) = objUTestItemMatching.txtLeft5.Text
            LeftColumn(5) = objUTestItemMatching.txtLeft6.Text
            LeftColumn(6) = objUTestItemMatching.txtLeft7.Text
            LeftColumn(7) = objUTestItemMatching.txtLeft8.Text
            LeftColumn(8) = objUTestItemMatching.txtLeft9.Text
            LeftColumn(9) = objUTestItemMatching.txtLeft10.Text
            LeftColumn(10) = objUTestItemMatching.txtLeft11.Text
            LeftColumn(11) = objUTestItemMatching.txtLeft12.Text
            LeftColumn(12) = objUTestItemMatching.txtLeft13.Text
            LeftColumn(13) = objUTestItemMatching.txtLeft14.Text
            LeftColumn(14) = objUTestItemMatching.txtLeft15.Text
            'Match Column
            Match(0) = objUTestItemMatching.lblMatch1.Text
            Match(1) = objUTestItemMatching.lblMatch2.Text
            Match(2) = objUTestItemMatching.lblMatch3.Text
            Match(3) = objUTestItemMatching.lblMatch4.Text
            Match(4) = objUTestItemMatching.lblMatch5.Text
            Match(5) = objUTestItemMatching.lblMatch6.Text
            Match(6) = objUTestItemMatching.lblMatch7.Text
            Match(7) = objUTestItemMatching.lblMatch8.Text
            Match(8) = objUTestItemMatching.lblMatch9.Text
            Match(9) = objUTestItemMatching.lblMatch10.Text
            Match(10) = objUTestItemMatching.lblMatch11.Text
            Match(11) = objUTestItemMatching.lblMatch12.Text
            Match(12) = objUTestItemMatching.lblMatch13.Text
            Match(13) = objUTestItemMatching.lblMatch14.Text
            Match(14) = objUTestItemMatching.lblMatch15.Text
            'Right Column
            RightColumn(0) = objUTestItemMatching.txtRight1.Text
            RightColumn(1) = objUTestItemMatching.txtRight2.Text
            RightColumn(2) = objUTestItemMatching.txtRight3.Text
            RightColumn(3) = objUTestItemMatching.txtRight4.Text
            RightColumn(4) = objUTestItemMatching.txtRight5.Text
            RightColumn(5) = objUTestItemMatching.txtRight6.Text
            RightColumn(6) = objUTestItemMatching.txtRight7.Text
            RightColumn(7) = objUTestItemMatching.txtRight8.Text
            RightColumn(8) = objUTestItemMatching.txtRight9.Text
            RightColumn(9) = objUTestItemMatching.txtRight10.Text
            RightColumn(10) = objUTestItemMatching.txtRight11.Text
            RightColumn(11) = objUTestItemMatching.txtRight12.Text
            RightColumn(12) = objUTestItemMatching.txtRight13.Text
            RightColumn(13) = objUTestItemMatching.txtRight14.Text
            RightColumn(14) = objUTestItemMatching.txtRight15.Text
            'Image
            QuestionImage = objUTestItemMatching.QuestionImage
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Array.Copy fills the clone's own arrays, which its constructor created, so editing a row of
    ''' the copy leaves this item's arrays unchanged.
    ''' </summary>
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objClone As New CItemMatching

            objClone.Text = Text
            objClone.Marks = Marks
            objClone.IsActive = IsActive

            'copy LeftColumn array
            Array.Copy(LeftColumn, objClone.LeftColumn, LeftColumn.Length)

            'copy Match array
            Array.Copy(Match, objClone.Match, Match.Length)

            'copy RightColumn array
            Array.Copy(RightColumn, objClone.RightColumn, RightColumn.Length)
            objClone.QuestionImage = QuestionImage

            Return objClone
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks the question, then all 15 left entries, then all 15 right entries, and stops at the
    ''' first True. Match numbers are not checked. With no hit, or after a caught exception, the
    ''' function returns the default False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean
        Dim intCounter As Integer = 0

        Try
            If MUtilities.PreSpellCheck(Text) Then
                Return True
            End If
            For intCounter = 0 To 14
                If MUtilities.PreSpellCheck(LeftColumn(intCounter)) Then
                    Return True
                End If
            Next
            'spellcheck RightColumn
            For intCounter = 0 To 14
                If MUtilities.PreSpellCheck(RightColumn(intCounter)) Then
                    Return True
                End If
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Function

    ''' <summary>
    ''' Shuffles the right column while the left column keeps its order. First, each right entry is
    ''' realigned so that row i holds the answer to left row i. Next, the non-blank right entries
    ''' are shuffled. Last, they are written back into the non-blank slots and each left row's Match
    ''' is repointed at its answer's new slot.
    ''' </summary>
    Public Overrides Sub Randomize()
        Dim intCounter As Integer
        Dim intCounter2 As Integer
        Dim lstItems As New ListBox
        Dim objItem As CMatchingItem
        Dim strMatch As String = String.Empty
        Dim strIndex As String = String.Empty
        ' A snapshot is needed because realignment overwrites RightColumn while it still reads
        ' other original rows. Reading RightColumn directly would pick up text that had already
        ' been moved.
        Dim strRightCopy(14) As String
        ' Starts at -1 so the first increment lands on 0. It only moves forward, so items fill the
        ' slots from top to bottom.
        Dim intSlot As Integer = -1

        Try
            intCounter = 0
            intCounter2 = 0

            '******************************************************************************************
            'RIGHT COLUMN
            '******************************************************************************************
            'make a copy of rightcolumn
            For intCounter = 0 To 14
                strRightCopy(intCounter) = RightColumn(intCounter)
            Next

            'before randomizing right column first readjust it to fit the left column.
            'This way randomization is done properly, the rigth column is adjusted (swapped and the match field updated.
            'Note: by defnition, left column should remain as is and that's why the right column is adjusted.
            '-------------------------------------------------------------------------------------------
            'OBJECTIVE: Readjust the right column to fit the left column
            'for each item in the right column, look at it's match left column to get it's proper index.
            '---------------------------------------------------------------------------------------------
            For intCounter = 0 To 14
                If LeftColumn(intCounter).Trim <> String.Empty Then
                    ' Integer.Parse throws on a non-numeric Match, which ends Randomize in the
                    ' Catch with the column partly realigned. A number outside 1 to 15 finds no
                    ' row and leaves RightColumn(i) as it was.
                    strMatch = Match(intCounter)
                    'find the matched index for it in the right column
                    For intCounter2 = 0 To 14
                        strIndex = ItemIndex(intCounter2)
                        ' Row j's label number is j+1, so this picks j = Match - 1. For example,
                        ' Match(0) = "3" copies original right row 2 into row 0. Rows whose left
                        ' entry is blank are not realigned and keep their original right text.
                        If Integer.Parse(strMatch) = Integer.Parse(strIndex.Substring(0, strIndex.Length - 1)) Then
                            RightColumn(intCounter) = strRightCopy(intCounter2).Trim
                            Exit For
                        End If
                    Next
                End If
            Next

            'first copy RightColumn items to the listbox, randomize them, then 
            'retreive the randomized items back to the RightColumn array
            For intCounter = 0 To 14
                ' Blank right entries are left out of the shuffle, and the shuffled items are
                ' written back into the slots that held text, in order.
                If RightColumn(intCounter).Trim <> String.Empty Then
                    objItem = New CMatchingItem
                    objItem.Right = RightColumn(intCounter).Trim
                    ' The item records its own row number. After realignment that is the left row
                    ' it answers, so row 0 gives "1".
                    objItem.Match = ItemIndex(intCounter).Substring(0, ItemIndex(intCounter).Length - 1)
                    lstItems.Items.Add(objItem)
                End If
            Next
            'now randomize
            lstItems = MUtilities.RandomizeObjects(lstItems)
            'now retreive them back to the rightcolumn 
            For intCounter = 0 To lstItems.Items.Count - 1
                objItem = lstItems.Items(intCounter)
                'find the matched index for this item from the randomized items, 
                'then put that matched index in it's corresponding element in the Match array
                'each item goes to the next slot that held right text before the shuffle
                Do
                    ' The number of shuffled items equals the number of non-blank slots, and every
                    ' value written back is trimmed non-blank text. The set of non-blank slots
                    ' therefore never changes, and intSlot never passes 14.
                    intSlot += 1
                Loop While RightColumn(intSlot).Trim = String.Empty
                RightColumn(intSlot) = objItem.Right
                For intCounter2 = 0 To 14
                    ' Finds the row whose label number equals the item's recorded row and points
                    ' that row's Match at the new slot. An item from row 0 placed in slot 2 sets
                    ' Match(0) = "3", so left row 0 still pairs with its answer.
                    If Integer.Parse(ItemIndex(intCounter2).Substring(0, ItemIndex(intCounter2).Length - 1)) = Integer.Parse(objItem.Match) Then
                        Match(intCounter2) = ItemIndex(intSlot).Substring(0, ItemIndex(intSlot).Length - 1)
                        Exit For
                    End If
                Next
            Next
            'clean up
            lstItems = Nothing

            'NOTE: At this point notice there is no randomization of the left column. Purposely
            'the left column is always to be first. (in consistency with usage in the printing
            ' code regions)

        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try

    End Sub

End Class

''' <summary>
''' A question with six choices, each holding text and a Selected flag. Update lets any number of
''' choices be selected, while OpenLegacy leaves exactly one selected.
''' </summary>
Public Class CItemMultipleChoice
    Inherits CDataItem
    Private m_strModuleName As String = "CItemMultipleChoice"
    ''' <summary>
    ''' Filled with six CChoice objects by the constructor. Open, OpenLegacy, Update and GetCopy
    ''' write into these objects by index rather than adding new ones.
    ''' </summary>
    Public Choices As New CChoiceCollection

    Public Sub New()
        Dim intCounter As Integer
        Dim objChoice As CChoice

        Try
            Type = "Multiple Choice"
            intCounter = 0
            ' Creates indexes 0 to 5, the range that Update, SpellCheck and OpenLegacy address
            ' directly.
            For intCounter = 0 To 5
                objChoice = New CChoice
                Choices.Add(objChoice)
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every choice in the collection, blank ones included, as a Choice element holding its
    ''' Text and Selected flag.
    ''' </summary>
    Public Overrides Sub Save(ByRef objXMLTextWriter As System.Xml.XmlTextWriter)
        Dim objChoice As CChoice
        Try
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            objXMLTextWriter.WriteAttributeString("Marks", Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            objXMLTextWriter.WriteStartElement("Choices")
            For Each objChoice In Choices
                objXMLTextWriter.WriteStartElement("Choice")
                objXMLTextWriter.WriteAttributeString("Text", objChoice.Text)
                objXMLTextWriter.WriteAttributeString("Selected", objChoice.Selected.ToString)
                objXMLTextWriter.WriteEndElement()
            Next
            objXMLTextWriter.WriteEndElement()

            'Save QuestionImage
            objXMLTextWriter.WriteStartElement("QuestionImage")
            If QuestionImage IsNot Nothing Then
                MUtilities.ImageToXML(QuestionImage, objXMLTextWriter)
            End If
            objXMLTextWriter.WriteEndElement()
            objXMLTextWriter.WriteEndElement()
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads attributes by name as the other types do, then fills choices from the Choices child
    ''' and the image from QuestionImage.
    ''' </summary>
    Public Overrides Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        Dim intCounter As Integer
        Dim strNode As String = String.Empty
        Dim objChildIterator As System.Xml.XPath.XPathNodeIterator
        Dim objChoicesIterator As System.Xml.XPath.XPathNodeIterator

        Try
            intCounter = 0
            If objIterator.Current.HasAttributes Then
                objChildIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                objChildIterator.Current.MoveToFirstAttribute()
                Do While objChildIterator.Current.MoveToNextAttribute
                    Select Case objChildIterator.Current.Name
                        Case "Text"
                            Text = objChildIterator.Current.Value
                        Case "Marks"
                            Marks = objChildIterator.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(objChildIterator.Current.Value)
                    End Select
                Loop
            End If
            If objIterator.Current.HasChildren Then
                Do While objIterator.MoveNext
                    strNode = objIterator.Current.Name
                    Select Case strNode
                        Case "Choices"
                            objChoicesIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                            Do While objChoicesIterator.MoveNext()
                                ' Choice attributes are taken by position, the first as Text and
                                ' the second as Selected, matching Save's order, and their names
                                ' are not checked. Choices fill from index 0, so there must be no
                                ' more Choice elements than choices in the collection.
                                objChoicesIterator.Current.MoveToFirstAttribute()
                                Choices(intCounter).Text = objChoicesIterator.Current.Value
                                objChoicesIterator.Current.MoveToNextAttribute()
                                Choices(intCounter).Selected = Boolean.Parse(objChoicesIterator.Current.Value)
                                objChoicesIterator.Current.MoveToParent()
                                intCounter += 1
                            Loop
                        Case "QuestionImage"
                            QuestionImage = MUtilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                Loop
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a different layout: a one-based answer number, then element children whose second
    ''' attribute holds text, with the question first and the choices after it. With answer "2" and
    ''' children Q, A, B, Text becomes Q, Choices(0) becomes A, Choices(1) becomes B, and only
    ''' Choices(1) is selected.
    ''' </summary>
    Public Overrides Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        Dim intCounter As Integer
        Dim intAnswerCntr As Integer

        Try
            intAnswerCntr = 0
            intCounter = 0
            objIterator.Current.MoveToNextAttribute()
            ' Subtracting one turns the one-based answer number into a Choices index. A
            ' non-numeric value throws before any text is loaded.
            intAnswerCntr = Integer.Parse(objIterator.Current.Value) - 1
            objIterator.Current.MoveToParent()
            objIterator.Current.MoveToFirstChild()
            objIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
            Do While objIterator.MoveNext
                objIterator.Current.MoveToFirstAttribute()
                objIterator.Current.MoveToNextAttribute()
                If intCounter = 0 Then
                    Text = objIterator.Current.Value
                Else
                    Choices(intCounter - 1).Text = objIterator.Current.Value
                End If
                objIterator.Current.MoveToParent()
                intCounter += 1
            Loop
            'initialise selected properties
            For intCounter = 0 To 5
                ' Every flag is cleared first, so the single choice set next is the only one
                ' selected.
                Choices(intCounter).Selected = False
            Next
            Choices(intAnswerCntr).Selected = True
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Choice texts are trimmed but the question text is not. Each check box sets its own choice,
    ''' so several choices can be selected at once.
    ''' </summary>
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            Dim objUTestItemMC As UItemMultipleChoice = objUTestItem

            Text = objUTestItemMC.txtQuestion.Text
            Marks = objUTestItemMC.txtMarks.Text
            Choices(0).Text = objUTestItemMC.txtChoice1.Text.Trim
            Choices(1).Text = objUTestItemMC.txtChoice2.Text.Trim
            Choices(2).Text = objUTestItemMC.txtChoice3.Text.Trim
            Choices(3).Text = objUTestItemMC.txtChoice4.Text.Trim
            Choices(4).Text = objUTestItemMC.txtChoice5.Text.Trim
            Choices(5).Text = objUTestItemMC.txtChoice6.Text.Trim
            Choices(0).Selected = objUTestItemMC.chk1.Checked
            Choices(1).Selected = objUTestItemMC.chk2.Checked
            Choices(2).Selected = objUTestItemMC.chk3.Checked
            Choices(3).Selected = objUTestItemMC.chk4.Checked
            Choices(4).Selected = objUTestItemMC.chk5.Checked
            Choices(5).Selected = objUTestItemMC.chk6.Checked
            QuestionImage = objUTestItemMC.QuestionImage
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies text and flags into the new item's own six choice objects rather than sharing this
    ''' item's objects.
    ''' </summary>
    Public Overrides Function GetCopy() As CDataItem
        Dim intCounter As Integer
        Dim objCItemMC As CItemMultipleChoice

        Try
            objCItemMC = New CItemMultipleChoice
            intCounter = 0
            objCItemMC.Text = Text
            objCItemMC.Marks = Marks
            objCItemMC.IsActive = IsActive
            For intCounter = 0 To Choices.Count - 1
                objCItemMC.Choices(intCounter).Text = Choices(intCounter).Text
                objCItemMC.Choices(intCounter).Selected = Choices(intCounter).Selected
            Next
            objCItemMC.QuestionImage = QuestionImage
            Return objCItemMC
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks the question and then choices 0 to 5, and stops at the first True. Otherwise,
    ''' including after a caught exception, it returns the default False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean
        Dim intCounter As Integer = 0

        Try
            If MUtilities.PreSpellCheck(Text) Then
                Return True
            End If
            For intCounter = 0 To 5
                If MUtilities.PreSpellCheck(Choices(intCounter).Text) Then
                    Return True
                End If
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Function

    ''' <summary>
    ''' Collects the non-blank choices with their flags, clears all six, shuffles, and writes the
    ''' choices back from index 0. For "A", "" and "C" with C selected, A and C land in slots 0 and
    ''' 1 in random order with C still selected, and slots 2 to 5 end up empty and unselected. A
    ''' blank choice that was selected loses its flag.
    ''' </summary>
    Public Overrides Sub Randomize()
        Dim intCounter As Integer
        Dim lstChoices As New ListBox
        Dim objChoice As CMultipleChoiceItem

        Try
            intCounter = 0
            For intCounter = 0 To Choices.Count - 1
                If Choices(intCounter).Text.Trim <> String.Empty Then
                    objChoice = New CMultipleChoiceItem
                    objChoice.Text = Choices(intCounter).Text.Trim
                    objChoice.Checked = Choices(intCounter).Selected
                    lstChoices.Items.Add(objChoice)
                End If
            Next
            ' The clearing must come after collecting and before write-back. Fewer than six items
            ' may come back, and the trailing slots would otherwise keep their old text and flags.
            For intCounter = 0 To Choices.Count - 1
                Choices(intCounter).Text = String.Empty
                Choices(intCounter).Selected = False
            Next
            lstChoices = MUtilities.RandomizeObjects(lstChoices)
            For intCounter = 0 To lstChoices.Items.Count - 1
                objChoice = lstChoices.Items(intCounter)
                Choices(intCounter).Text = objChoice.Text
                Choices(intCounter).Selected = objChoice.Checked
            Next
            lstChoices = Nothing
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class
End Namespace
