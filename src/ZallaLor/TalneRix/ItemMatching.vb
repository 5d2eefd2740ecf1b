' Holds a matching question of up to fifteen rows, each pairing a left-column text with a
' right-column text through a letter in Match, and moves it between an editor control, XML and
' copies. Update fills the three parallel arrays from a UIItemMatching. Save writes each row with
' non-blank left text as a MatchItem element, and Open reads those rows back in document order
' into indexes 0 upward. Randomize reorders the right column and rewrites the Match letters so
' each left row still points at the same right text. LeftColumn, Match, RightColumn and ItemIndex
' are all indexed 0 to 14 and are read together by row.
Imports System.Xml
Imports System.Xml.XPath

Namespace ZallaLor.TalneRix

    Public Class ItemMatching
        Inherits DataItem

        ''' <summary>
        ''' LeftColumn(14) declares 15 slots, indexes 0 to 14. ItemIndex holds the fifteen row
        ''' labels a. to o., and the code compares only the first character of each label with Match
        ''' letters.
        ''' </summary>
        Public LeftColumn(14) As String, ItemIndex() As String = {"a.", "b.", "c.", "d.", "e.", "f.", "g.", "h.", "i.", "j.", "k.", "l.", "m.", "n.", "o."}
        ''' <summary>
        ''' Match starts as a to o, so by default row i is paired with the right text in the same
        ''' row. Open, Update and Randomize replace these letters.
        ''' </summary>
        Public RightColumn(14) As String, Match() As String = {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o"}
        Private _value As String = String.Empty
        ''' <summary>
        ''' Value is not written by Save, read by Open or copied by GetCopy, so it does not survive
        ''' a save, an open or a copy.
        ''' </summary>
        Public Property Value() As String
            Get
                Return Me._value
            End Get
            Set(ByVal Value As String)
                _value = Value
            End Set
        End Property

        ''' <summary>
        ''' Every slot is set blank so that the Trim calls in Save and Randomize never meet Nothing.
        ''' </summary>
        Sub New()
            Type = "Matching"
            Dim i As Integer = 0
            For i = 0 To 14
                LeftColumn(i) = String.Empty
                RightColumn(i) = String.Empty
            Next
        End Sub

        ''' <summary>
        ''' Rows are written only when their left text is non-blank, and a skipped row drops its
        ''' Match letter and right text as well. Because Open refills from index 0, a blank left row
        ''' at index 2 means the row saved from index 3 loads back at index 2. Each MatchItem
        ''' carries its attributes in the order LeftColumn, Match, RightColumn, and Open reads them
        ''' by that position.
        ''' </summary>
        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            Dim i As Integer = 0
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            objXmlTextWriter.WriteAttributeString("Marks", Marks)
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString())
            objXmlTextWriter.WriteStartElement("MatchItems")
            For i = 0 To LeftColumn.Length - 1
                If LeftColumn(i).Trim() <> String.Empty Then
                    objXmlTextWriter.WriteStartElement("MatchItem")
                    objXmlTextWriter.WriteAttributeString("LeftColumn", LeftColumn(i))
                    objXmlTextWriter.WriteAttributeString("Match", Match(i))
                    objXmlTextWriter.WriteAttributeString("RightColumn", RightColumn(i))
                    objXmlTextWriter.WriteEndElement()
                End If
            Next
            objXmlTextWriter.WriteEndElement()
            ' The QuestionImage element is always written, left empty when there is no image, so
            ' Open finds the same element name either way.
            objXmlTextWriter.WriteStartElement("QuestionImage")
            If QuestionImage IsNot Nothing Then
                Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
            End If
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Reads the Item element's scalar attributes first, then advances objIterator and handles
        ''' each node by name, loading MatchItems rows and the question image.
        ''' </summary>
        Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
            Dim i As Integer = 0
            Dim intNumber As Integer
            Dim strName As String = String.Empty
            Dim objAttributes, objChildren As XPathNodeIterator

            If objIterator.Current.HasAttributes Then
                objAttributes = objIterator.Current.SelectChildren(XPathNodeType.Element)
                ' MoveToNextAttribute runs before each read, so the attribute reached by
                ' MoveToFirstAttribute is passed over; Save writes Type first, and the constructor
                ' has already set Type. Unknown attribute names are ignored. Boolean.Parse throws
                ' on an IsActive value that is not true or false in some letter case.
                objAttributes.Current.MoveToFirstAttribute()
                While objAttributes.Current.MoveToNextAttribute()
                    Select Case objAttributes.Current.Name
                        Case "Text"
                            Text = objAttributes.Current.Value
                        Case "Marks"
                            Marks = objAttributes.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(objAttributes.Current.Value)
                    End Select
                End While
            End If

            If objIterator.Current.HasChildren Then
                While objIterator.MoveNext()
                    strName = objIterator.Current.Name
                    Select Case strName
                        Case "MatchItems"
                            objChildren = objIterator.Current.SelectChildren(XPathNodeType.Element)
                            ' Each MatchItem is read by attribute position, not by name: first
                            ' LeftColumn, then Match, then RightColumn, in Save's order. The
                            ' counter i has no upper bound, so a sixteenth MatchItem would index
                            ' past 14 and throw.
                            While objChildren.MoveNext()
                                objChildren.Current.MoveToFirstAttribute()
                                LeftColumn(i) = objChildren.Current.Value
                                objChildren.Current.MoveToNextAttribute()
                                ' A numeric Match attribute is turned into a letter by
                                ' Utilities.GetLetterForNumber. A non-numeric value such as c is
                                ' kept as written.
                                If Integer.TryParse(objChildren.Current.Value, intNumber) Then
                                    Match(i) = Utilities.GetLetterForNumber(intNumber)
                                Else
                                    Match(i) = objChildren.Current.Value
                                End If
                                objChildren.Current.MoveToNextAttribute()
                                RightColumn(i) = objChildren.Current.Value
                                objChildren.Current.MoveToParent()
                                i += 1
                            End While
                        Case "QuestionImage"
                            ' The element's text value is handed to Utilities.ImageFromXML, the
                            ' counterpart of the Utilities.ImageToXML call in Save.
                            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                End While
            End If
        End Sub

        Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)

        End Sub

        ''' <summary>
        ''' A control of any type other than UIItemMatching ends the update with no change. Texts
        ''' are copied untrimmed, Match letters come from the row labels, and IsActive is left as it
        ''' is.
        ''' </summary>
        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
            Dim objUIItem As UIItemMatching = Nothing
            Try
                objUIItem = CType(objUTestItem, UIItemMatching)
            Catch ex As InvalidCastException
                Return
            End Try

            Text = objUIItem.txtQuestion.Text
            Marks = objUIItem.txtMarks.Text

            LeftColumn(0) = objUIItem.txtLeft1.Text
            LeftColumn(1) = objUIItem.txtLeft2.Text
            LeftColumn(2) = objUIItem.txtLeft3.Text
            LeftColumn(3) = objUIItem.txtLeft4.Text
            LeftColumn(4) = objUIItem.txtLeft5.Text
            LeftColumn(5) = objUIItem.txtLeft6.Text
            LeftColumn(6) = objUIItem.txtLeft7.Text
            LeftColumn(7) = objUIItem.txtLeft8.Text
            LeftColumn(8) = objUIItem.txtLeft9.Text
            LeftColumn(9) = objUIItem.txtLeft10.Text
            LeftColumn(10) = objUIItem.txtLeft11.Text
            LeftColumn(11) = objUIItem.txtLeft12.Text
            LeftColumn(12) = objUIItem.txtLeft13.Text
            LeftColumn(13) = objUIItem.txtLeft14.Text
            LeftColumn(14) = objUIItem.txtLeft15.Text

            Match(0) = objUIItem.lblMatch1.Text
            Match(1) = objUIItem.lblMatch2.Text
            Match(2) = objUIItem.lblMatch3.Text
            Match(3) = objUIItem.lblMatch4.Text
            Match(4) = objUIItem.lblMatch5.Text
            Match(5) = objUIItem.lblMatch6.Text
            Match(6) = objUIItem.lblMatch7.Text
            Match(7) = objUIItem.lblMatch8.Text
            Match(8) = objUIItem.lblMatch9.Text
            Match(9) = objUIItem.lblMatch10.Text
            Match(10) = objUIItem.lblMatch11.Text
            Match(11) = objUIItem.lblMatch12.Text
            Match(12) = objUIItem.lblMatch13.Text
            Match(13) = objUIItem.lblMatch14.Text
            Match(14) = objUIItem.lblMatch15.Text

            RightColumn(0) = objUIItem.txtRight1.Text
            RightColumn(1) = objUIItem.txtRight2.Text
            RightColumn(2) = objUIItem.txtRight3.Text
            RightColumn(3) = objUIItem.txtRight4.Text
            RightColumn(4) = objUIItem.txtRight5.Text
            RightColumn(5) = objUIItem.txtRight6.Text
            RightColumn(6) = objUIItem.txtRight7.Text
            RightColumn(7) = objUIItem.txtRight8.Text
            RightColumn(8) = objUIItem.txtRight9.Text
            RightColumn(9) = objUIItem.txtRight10.Text
            RightColumn(10) = objUIItem.txtRight11.Text
            RightColumn(11) = objUIItem.txtRight12.Text
            RightColumn(12) = objUIItem.txtRight13.Text
            RightColumn(13) = objUIItem.txtRight14.Text
            RightColumn(14) = objUIItem.txtRight15.Text

            QuestionImage = objUIItem.QuestionImage
        End Sub

        ''' <summary>
        ''' Array.Copy copies the string references into the new arrays, which is enough because
        ''' strings cannot be changed. QuestionImage is assigned, so both items refer to the same
        ''' Image object. Any exception makes the method return Nothing.
        ''' </summary>
        Public Overrides Function GetCopy() As DataItem
            Try
                Dim objCopy As New ItemMatching()
                objCopy.Text = Text
                objCopy.Marks = Marks
                objCopy.IsActive = IsActive
                Array.Copy(LeftColumn, objCopy.LeftColumn, LeftColumn.Length)
                Array.Copy(Match, objCopy.Match, Match.Length)
                Array.Copy(RightColumn, objCopy.RightColumn, RightColumn.Length)
                objCopy.QuestionImage = QuestionImage
                Return objCopy
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns True as soon as Utilities.PreSpellCheck returns True for the question, then for
        ''' any left text, then for any right text, in that order. Match letters are never passed to
        ''' it.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean
            Dim i As Integer = 0
            If Utilities.PreSpellCheck(Text) Then
                Return True
            End If
            For i = 0 To 14
                If Utilities.PreSpellCheck(LeftColumn(i)) Then
                    Return True
                End If
            Next
            For i = 0 To 14
                If Utilities.PreSpellCheck(RightColumn(i)) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Reorders the right column through Utilities.RandomizeObjects while keeping each left row
        ''' paired with the same right text. The Items collection of a ListBox serves as the list
        ''' that is handed over and read back.
        ''' </summary>
        Public Overrides Sub Randomize()
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim lstItems As New ListBox()
            Dim objItem As CMatchingItem
            Dim strMatch As String = String.Empty
            Dim strIndex As String = String.Empty
            ' arrRight snapshots the right column, so the realignment below reads the original
            ' positions while RightColumn is being overwritten.
            Dim arrRight(14) As String

            For i = 0 To 14
                arrRight(i) = RightColumn(i)
            Next

            ' The first pass lines up the right column with the left. For each row with left text,
            ' its Match letter picks the original right row; for example, Match(0) = c copies
            ' arrRight(2) into RightColumn(0). Rows with blank left text, or with a letter outside
            ' a to o, keep their current right text.
            For i = 0 To 14
                If LeftColumn(i).Trim() <> String.Empty Then
                    strMatch = Match(i)
                    For j = 0 To 14
                        strIndex = ItemIndex(j)
                        If strMatch = strIndex.Substring(0, 1) Then
                            RightColumn(i) = arrRight(j).Trim()
                            Exit For
                        End If
                    Next
                End If
            Next

            ' Each non-blank right text is packed with the letter of its row. After the first
            ' pass, that letter names the left row the text belongs to.
            For i = 0 To 14
                If RightColumn(i).Trim() <> String.Empty Then
                    objItem = New CMatchingItem()
                    objItem.Right = RightColumn(i).Trim()
                    objItem.Match = ItemIndex(i).Substring(0, 1)
                    lstItems.Items.Add(objItem)
                End If
            Next

            lstItems = Utilities.RandomizeObjects(lstItems)

            ' The second pass writes the reordered texts from index 0 and points the owning left
            ' row at the new position. For example, an item tagged a that lands at position 3 sets
            ' RightColumn(3) to its text and Match(0) to d.
            For i = 0 To lstItems.Items.Count - 1
                objItem = CType(lstItems.Items(i), CMatchingItem)
                RightColumn(i) = objItem.Right
                For j = 0 To 14
                    If ItemIndex(j).Substring(0, 1) = objItem.Match Then
                        Match(j) = ItemIndex(i).Substring(0, 1)
                        Exit For
                    End If
                Next
            Next

            ' Positions past the last reordered item are blanked. When all 15 rows were filled,
            ' this loop does not run.
            For i = lstItems.Items.Count To 14
                RightColumn(i) = String.Empty
            Next

            lstItems = Nothing
        End Sub
    End Class

End Namespace
