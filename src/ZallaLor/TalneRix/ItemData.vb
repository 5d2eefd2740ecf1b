' Defines three test item kinds, a section title, a short-answer question and a true/false
' question, each building on DataItem and moving its data between an XML file, its editing user
' control and copies. Save writes one Item element whose attributes come in a fixed order with
' Type first, and Open reads that element back, skipping the first attribute and matching the
' rest, and the child elements, by name. OpenLegacy reads an older layout by position instead of
' by name. Update pulls values from the matching user control, GetCopy builds a new instance field
' by field, and SpellCheck passes each text to Utilities.PreSpellCheck in turn.
Imports System.Xml

Namespace ZallaLor.TalneRix

    ''' <summary>
    ''' Section Title data item.
    ''' </summary>
    Public Class ItemSectionTitle : Inherits DataItem

        Public StartNewPage As Boolean

        Public Sub New()
            MyBase.New()
            ' Save writes Type as the first attribute, and Open relies on that by skipping the
            ' first attribute it meets.
            Type = "Section Title"
        End Sub

        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            ' Boolean.ToString gives True or False, which Boolean.Parse in Open accepts again.
            objXmlTextWriter.WriteAttributeString("StartNewPage", StartNewPage.ToString)
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            objXmlTextWriter.WriteEndElement()
        End Sub

        Public Overrides Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
            Dim xmlitem As System.Xml.XPath.XPathNodeIterator
            Dim strItem As String = String.Empty
            If (objIterator.Current.HasAttributes) Then
                'This loop gets the item type attribute
                xmlitem = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                ' Reading starts with MoveToFirstAttribute and the loop's first
                ' MoveToNextAttribute steps past it, so the first attribute, Type as Save writes
                ' it, is never matched; attributes not named below are ignored.
                xmlitem.Current.MoveToFirstAttribute()
                Do While (xmlitem.Current.MoveToNextAttribute)
                    Dim strAttribute As String = xmlitem.Current.Name
                    Select Case strAttribute
                        Case "Text"
                            Text = xmlitem.Current.Value
                        Case "StartNewPage"
                            ' Boolean.Parse throws FormatException for any text other than True or
                            ' False (in any case), and nothing here catches it.
                            StartNewPage = Boolean.Parse(xmlitem.Current.Value)
                        Case "IsActive"
                            IsActive = Boolean.Parse(xmlitem.Current.Value)
                    End Select

                Loop
            End If
            ' MoveNext advances the caller's iterator object itself, so the nodes it passes are
            ' used up here; a section title handles no child names.
            If (objIterator.Current.HasChildren) Then
                Do While objIterator.MoveNext
                    strItem = objIterator.Current.Name
                    ' Move through the various item elements
                    Select Case strItem
                        Case Else
                    End Select
                Loop
            End If

        End Sub

        ''' <summary>
        ''' Left empty, so a legacy section title keeps its constructor defaults.
        ''' </summary>
        Public Overrides Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        End Sub

        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)

            Dim uiItem As UItemSectionTitle

            Try
                ' CType throws InvalidCastException for a control of another type; the item then
                ' returns with its data unchanged.
                uiItem = CType(objUTestItem, UItemSectionTitle)
            Catch ex As InvalidCastException
                ' Something wrong with item being passed in
                Exit Sub
            End Try

            ' If we got this far we know the item is valid and we have a valid typecast
            'from User Control so update the Data.
            Me.Text = uiItem.txtSectionTitle.Text
            ' IsActive is not taken from the control and keeps its current value.
            Me.StartNewPage = uiItem.chkNewPage.Checked

        End Sub

        Public Overrides Function GetCopy() As DataItem
            Try
                Dim objItemData As New ItemSectionTitle
                objItemData.Text = Me.Text
                objItemData.StartNewPage = Me.StartNewPage
                objItemData.IsActive = Me.IsActive
                Return objItemData
            Catch ex As Exception
                ' Any exception yields Nothing, so callers must check the result.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns True as soon as Utilities.PreSpellCheck returns True for the title, and False
        ''' otherwise.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean

            ' Spell check section title
            If Utilities.PreSpellCheck(Text) Then Return True

            ' If we've made it here all strings checked out so return false
            Return False

        End Function

    End Class


    ''' <summary>
    ''' Short Answer data item.
    ''' </summary>
    Public Class ItemShortAnswer : Inherits DataItem

        Private _answer As String = String.Empty
        Public Property Answer() As String
            Get
                Return _answer
            End Get
            Set(ByVal Value As String)
                _answer = Value
            End Set
        End Property

        ''' <summary>
        ''' Saved as the Lines attribute; Open and OpenLegacy read it back with Integer.Parse.
        ''' </summary>
        Private _numLines As Integer
        Public Property NumberOfLines() As Integer
            Get
                Return _numLines
            End Get
            Set(ByVal Value As Integer)
                _numLines = Value
            End Set
        End Property


        Public Sub New()
            MyBase.New()
            Type = "Short Answer"
        End Sub

        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            objXmlTextWriter.WriteAttributeString("Answer", Answer)
            objXmlTextWriter.WriteAttributeString("Lines", NumberOfLines.ToString)
            objXmlTextWriter.WriteAttributeString("Marks", Marks)
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            ' Save any image associated with the question
            objXmlTextWriter.WriteStartElement("QuestionImage")
            ' The QuestionImage element is always written, left empty when there is no image, so a
            ' saved item always has the same child layout.
            If Not (QuestionImage Is Nothing) Then
                Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
            End If
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteEndElement()
        End Sub

        Public Overrides Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
            Dim xmlitem As System.Xml.XPath.XPathNodeIterator
            Dim strItem As String = String.Empty
            If (objIterator.Current.HasAttributes) Then
                'This loop gets the item type attribute
                xmlitem = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                xmlitem.Current.MoveToFirstAttribute()
                Do While (xmlitem.Current.MoveToNextAttribute)
                    Dim strAttribute As String = xmlitem.Current.Name
                    Select Case strAttribute
                        Case "Text"
                            Text = xmlitem.Current.Value
                        Case "Answer"
                            Answer = xmlitem.Current.Value
                        Case "Lines"
                            Dim strlines As String = xmlitem.Current.Value
                            ' Integer.Parse throws FormatException on text that is not a whole
                            ' number, for example an empty Lines attribute.
                            NumberOfLines = Integer.Parse(strlines)
                        Case "Marks"
                            Marks = xmlitem.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(xmlitem.Current.Value)
                    End Select

                Loop
            End If
            If (objIterator.Current.HasChildren) Then
                Do While objIterator.MoveNext
                    strItem = objIterator.Current.Name
                    ' Move through the various item elements
                    Select Case strItem
                        Case "QuestionImage"
                            ' The element's whole text content is passed to
                            ' Utilities.ImageFromXML.
                            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
                        Case Else
                    End Select
                Loop
            End If

        End Sub

        ''' <summary>
        ''' Reads an older layout by position rather than by name: the two attributes after the
        ''' navigator's current one are taken as the answer and the line count, so the caller must
        ''' leave Current on the attribute just before them.
        ''' </summary>
        Public Overrides Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
            Dim intCounter As Integer = 0

            ' Assumes the incoming xmlnodeiterator is at the item node
            ' Move through the elements to get the values
            objIterator.Current.MoveToNextAttribute()
            Answer = objIterator.Current.Value
            objIterator.Current.MoveToNextAttribute()
            NumberOfLines = Integer.Parse(objIterator.Current.Value)
            objIterator.Current.MoveToParent()
            objIterator.Current.MoveToFirstChild()
            ' The element children are taken from the node reached by MoveToFirstChild, not from
            ' the item element itself.
            objIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
            Do While objIterator.MoveNext
                objIterator.Current.MoveToFirstAttribute()
                objIterator.Current.MoveToNextAttribute()
                ' Only the first element's second attribute is kept, as the question text;
                ' intCounter tells that element apart from the ones stepped over.
                If (intCounter = 0) Then
                    Text = objIterator.Current.Value
                End If

                ' MoveToParent returns from the attribute to the element before the next MoveNext.
                objIterator.Current.MoveToParent()
                intCounter += 1
            Loop

        End Sub

        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
            Dim uiItem As UIItemShortAnswer

            Try
                uiItem = CType(objUTestItem, UIItemShortAnswer)
            Catch ex As InvalidCastException
                Exit Sub
            End Try

            ' If we got this far we know the item is valid and we already have a valid typecast
            'from User Control so update the Data.
            Me.Text = uiItem.txtQuestion.Text
            Me.Answer = uiItem.txtAnswer.Text
            ' Only InvalidCastException is caught above, so a non-numeric updnAnswerLines text
            ' throws FormatException out of Update.
            Me.NumberOfLines = Integer.Parse(uiItem.updnAnswerLines.Text)
            Me.Marks = uiItem.txtMarks.Text
            Me.QuestionImage = uiItem.QuestionImage

        End Sub

        Public Overrides Function GetCopy() As DataItem
            Try

                Dim objItemData As New ItemShortAnswer
                objItemData.Text = Me.Text
                objItemData.Answer = Me.Answer
                objItemData.NumberOfLines = Me.NumberOfLines
                objItemData.Marks = Me.Marks
                objItemData.IsActive = Me.IsActive
                ' Copy any image associated with the question.
                objItemData.QuestionImage = Me.QuestionImage

                Return objItemData

            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Stops at the first of question, then answer, for which Utilities.PreSpellCheck returns
        ''' True and returns True; False means both were checked without that result.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean

            ' Spell check question
            If Utilities.PreSpellCheck(Text) Then Return True

            ' Spell check answer
            If Utilities.PreSpellCheck(Answer) Then Return True

            ' If we've made it here all strings checked out so return false
            Return False
        End Function

    End Class


    ''' <summary>
    ''' True/False data item.
    ''' </summary>
    Public Class ItemTrueFalse : Inherits DataItem

        ''' <summary>
        ''' Filled with exactly two choices by the constructor; the rest of the class reads or
        ''' writes these slots by position and never adds or removes any.
        ''' </summary>
        Public Choices As CChoiceCollection = New CChoiceCollection

        Public Sub New()
            MyBase.New()
            Type = "True False"
            ' Add enough choice objects for all the choice (user controls) we have on screen
            ' You can figure that out by looking at the UItemTrueFalse control.
            Dim count As Integer = 0
            ' Two iterations, one Choice per option button on the UItemTrueFalse control; Add
            ' numbers them 0 and 1.
            For count = 0 To 1
                Dim newChoice As New Choice
                Choices.Add(newChoice)
            Next
            ' Assign initial values
            Choices.Item(0).Text = My.Resources.stringTrue
            Choices.Item(1).Text = My.Resources.stringFalse
            ' A new item starts with the first choice, the True text, selected and the second not.
            Choices.Item(0).Selected = True
        End Sub

        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            objXmlTextWriter.WriteAttributeString("Marks", Marks)
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            ' Each choice becomes a Choice element with Text then Selected, in list order; Open
            ' reads them back in that same attribute order.
            objXmlTextWriter.WriteStartElement("Choices")
            Dim objChoice As Choice
            For Each objChoice In Me.Choices
                objXmlTextWriter.WriteStartElement("Choice")
                objXmlTextWriter.WriteAttributeString("Text", objChoice.Text)
                objXmlTextWriter.WriteAttributeString("Selected", objChoice.Selected.ToString)
                objXmlTextWriter.WriteEndElement()
            Next
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteStartElement("QuestionImage")
            If Not (QuestionImage Is Nothing) Then
                Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
            End If
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteEndElement()
        End Sub

        Public Overrides Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
            Dim xmlitem As System.Xml.XPath.XPathNodeIterator
            Dim xmlchoices As System.Xml.XPath.XPathNodeIterator
            Dim intCount As Integer = 0
            Dim strItem As String = String.Empty
            If (objIterator.Current.HasAttributes) Then
                'This loop gets the item type attribute
                xmlitem = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                xmlitem.Current.MoveToFirstAttribute()
                Do While (xmlitem.Current.MoveToNextAttribute)
                    Dim strAttribute As String = xmlitem.Current.Name
                    Select Case strAttribute
                        Case "Text"
                            Text = xmlitem.Current.Value
                        Case "Marks"
                            Marks = xmlitem.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(xmlitem.Current.Value)
                    End Select
                Loop
            End If

            'Loop to get each of the questions attributes
            If (objIterator.Current.HasChildren) Then
                Do While objIterator.MoveNext
                    strItem = objIterator.Current.Name
                    ' Move through the various item elements
                    Select Case strItem
                        Case "Choices"
                            xmlchoices = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
                            Do While xmlchoices.MoveNext
                                xmlchoices.Current.MoveToFirstAttribute()
                                ' Choice elements fill the existing slots by position, Text as the
                                ' first attribute and Selected as the second, as Save writes them;
                                ' a third Choice element would reach Choices(2), which Item
                                ' returns as Nothing.
                                Me.Choices(intCount).Text = xmlchoices.Current.Value
                                xmlchoices.Current.MoveToNextAttribute()
                                Me.Choices(intCount).Selected = Boolean.Parse(xmlchoices.Current.Value)
                                ' Back from the attribute to the Choice element so the next
                                ' MoveNext continues among its siblings.
                                xmlchoices.Current.MoveToParent()
                                intCount += 1
                            Loop
                        Case "QuestionImage"
                            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
                        Case Else
                    End Select
                Loop
            End If

        End Sub

        Public Overrides Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
            Dim intCount As Integer = 0
            Dim intSelected As Integer = 0

            ' Move through the elements to get the values
            objIterator.Current.MoveToNextAttribute()
            ' The legacy file counts the selected choice from 1, so subtracting 1 gives the list
            ' slot: a stored 2 gives slot 1, the second choice.
            intSelected = Integer.Parse(objIterator.Current.Value) - 1
            objIterator.Current.MoveToParent()
            objIterator.Current.MoveToFirstChild()
            objIterator = objIterator.Current.SelectChildren(System.Xml.XPath.XPathNodeType.Element)
            Do While objIterator.MoveNext
                objIterator.Current.MoveToFirstAttribute()
                objIterator.Current.MoveToNextAttribute()
                ' The first element holds the question text and each later one the next choice's
                ' text, so the second element fills Choices(0) and the third Choices(1).
                If (intCount = 0) Then
                    Text = objIterator.Current.Value
                Else
                    Choices(intCount - 1).Text = objIterator.Current.Value
                End If
                objIterator.Current.MoveToParent()
                intCount += 1
            Loop
            ' Both flags are cleared before the stored one is set, so one choice ends up selected;
            ' a stored value other than 1 or 2 addresses a slot that Item returns as Nothing.
            For intCount = 0 To 1
                Choices(intCount).Selected = False
            Next
            Choices(intSelected).Selected = True

        End Sub

        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
            Dim uiItem As UItemTrueFalse

            Try
                uiItem = CType(objUTestItem, UItemTrueFalse)
            Catch ex As InvalidCastException
                Exit Sub
            End Try

            ' If we got this far we know the item is valid and we already have a valid typecast
            'from User Control so update the Data.
            Me.Text = uiItem.txtQuestion.Text
            Me.Marks = uiItem.txtMarks.Text
            ' Choice texts are trimmed, while the question text is kept as typed.
            Me.Choices(0).Text = uiItem.txtChoice1.Text.Trim
            Me.Choices(1).Text = uiItem.txtChoice2.Text.Trim
            ' The Selected flags copy the two option buttons' Checked states directly.
            Me.Choices(0).Selected = uiItem.opt1.Checked
            Me.Choices(1).Selected = uiItem.opt2.Checked
            Me.QuestionImage = uiItem.QuestionImage
        End Sub

        Public Overrides Function GetCopy() As DataItem
            Try
                Dim i As Integer
                Dim objItemData As New ItemTrueFalse
                objItemData.Text = Me.Text
                objItemData.Marks = Me.Marks
                objItemData.IsActive = Me.IsActive
                ' The loop writes into the two slots the copy's own constructor made, so it relies
                ' on both items holding the same number of choices.
                For i = 0 To Me.Choices.Count - 1
                    objItemData.Choices(i).Text = Me.Choices(i).Text
                    objItemData.Choices(i).Selected = Me.Choices(i).Selected
                Next
                ' Copy the image if there is one
                objItemData.QuestionImage = Me.QuestionImage
                Return objItemData
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Checks the question and then the two choice texts in order, returning True at the first
        ''' one for which Utilities.PreSpellCheck returns True.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean
            Dim intCounter As Integer = 0

            ' Spell check question
            If Utilities.PreSpellCheck(Text) Then Return True

            ' Spell check choices
            For intCounter = 0 To 1
                ' Spell check choice
                If Utilities.PreSpellCheck(Choices(intCounter).Text) Then Return True
            Next

            ' If we've made it here all strings checked out so return false
            Return False

        End Function

    End Class

End Namespace
