' Holds a multiple-choice question with six Choice entries, each a text and a Selected flag, and
' moves it between an editor control, XML and copies. The constructor creates the six choices, and
' the other methods reach them by index 0 to 5 or through Choices.Count. Save writes every choice,
' blank or not, and Open reads them back in document order. OpenLegacy reads a layout where the
' question text is the first child and the answer is a single 1-based number. Randomize reorders
' the non-blank choices, and each keeps its Selected flag.
Imports System.Xml
Imports System.Xml.XPath

Namespace ZallaLor.TalneRix

    Public Class ItemMultipleChoice
        Inherits DataItem

        Public Choices As New CChoiceCollection

        ''' <summary>
        ''' Six empty Choice objects are added here because Open, OpenLegacy, Update, SpellCheck,
        ''' GetCopy and Randomize write into Choices(0) to Choices(5) by index rather than adding
        ''' entries.
        ''' </summary>
        Sub New()

            Type = "Multiple Choice"

            Dim i As Integer = 0 'increment loop through current test objects

            For i = 0 To 5
                Dim objChoice As New Choice()
                Choices.Add(objChoice)
            Next

        End Sub

        ''' <summary>
        ''' Every choice is written, including blank ones, each with Text before Selected. Open
        ''' reads them in that order.
        ''' </summary>
        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            objXmlTextWriter.WriteAttributeString("Marks", Marks)
            Dim objChoice As Choice
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString())
            objXmlTextWriter.WriteStartElement("Choices")
            For Each objChoice In Choices
                objXmlTextWriter.WriteStartElement("Choice")
                objXmlTextWriter.WriteAttributeString("Text", objChoice.Text)
                objXmlTextWriter.WriteAttributeString("Selected", objChoice.Selected.ToString())
                objXmlTextWriter.WriteEndElement()
            Next
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteStartElement("QuestionImage")
            If QuestionImage IsNot Nothing Then
                Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
            End If
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Mirrors Save. Attributes after the first set Text, Marks and IsActive, then child nodes
        ''' are handled by name.
        ''' </summary>
        Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
            Dim i As Integer = 0
            Dim strName As String = String.Empty
            Dim objAttributes, objChildren As XPathNodeIterator

            If objIterator.Current.HasAttributes Then
                objAttributes = objIterator.Current.SelectChildren(XPathNodeType.Element)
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
                        Case "Choices"
                            objChildren = objIterator.Current.SelectChildren(XPathNodeType.Element)
                            ' Choice attributes are read by position, Text and then Selected, and
                            ' rows fill Choices from index 0. Boolean.Parse throws on a Selected
                            ' value that is not true or false.
                            While objChildren.MoveNext()
                                objChildren.Current.MoveToFirstAttribute()
                                Choices(i).Text = objChildren.Current.Value
                                objChildren.Current.MoveToNextAttribute()
                                Choices(i).Selected = Boolean.Parse(objChildren.Current.Value)
                                objChildren.Current.MoveToParent()
                                i += 1
                            End While
                        Case "QuestionImage"
                            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                End While
            End If
        End Sub

        ''' <summary>
        ''' Reads an older layout. An attribute on the current node holds the 1-based number of the
        ''' correct choice. The first element child then supplies the question text, and each later
        ''' child supplies one choice text.
        ''' </summary>
        Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)
            Dim intSelected As Integer
            Dim i As Integer = 0

            intSelected = 0
            objIterator.Current.MoveToNextAttribute()
            ' One is subtracted to get a 0-based index, so a value of 3 selects Choices(2).
            intSelected = Integer.Parse(objIterator.Current.Value) - 1
            objIterator.Current.MoveToParent()
            objIterator.Current.MoveToFirstChild()
            objIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
            While objIterator.MoveNext()
                objIterator.Current.MoveToFirstAttribute()
                objIterator.Current.MoveToNextAttribute()
                ' Child 0 is the question and child k goes to Choices(k - 1). The second attribute
                ' of each child carries the text.
                If i = 0 Then
                    Text = objIterator.Current.Value
                Else
                    Choices(i - 1).Text = objIterator.Current.Value
                End If
                objIterator.Current.MoveToParent()
                i += 1
            End While

            ' Only one choice ends up selected in this layout: all six flags are cleared, then the
            ' one at intSelected is set.
            For i = 0 To 5
                Choices(i).Selected = False
            Next
            Choices(intSelected).Selected = True
        End Sub

        ''' <summary>
        ''' A control of any type other than UIItemMultipleChoice leaves the item unchanged. Choice
        ''' texts are trimmed here. Each check box sets its own flag, so more than one choice can be
        ''' selected. IsActive is not touched.
        ''' </summary>
        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
            Dim objUIItem As UIItemMultipleChoice
            Try
                objUIItem = CType(objUTestItem, UIItemMultipleChoice)
            Catch ex As InvalidCastException
                Return
            End Try

            Text = objUIItem.txtQuestion.Text
            Marks = objUIItem.txtMarks.Text

            Choices(0).Text = objUIItem.txtChoice1.Text.Trim()
            Choices(1).Text = objUIItem.txtChoice2.Text.Trim()
            Choices(2).Text = objUIItem.txtChoice3.Text.Trim()
            Choices(3).Text = objUIItem.txtChoice4.Text.Trim()
            Choices(4).Text = objUIItem.txtChoice5.Text.Trim()
            Choices(5).Text = objUIItem.txtChoice6.Text.Trim()

            Choices(0).Selected = objUIItem.chk1.Checked
            Choices(1).Selected = objUIItem.chk2.Checked
            Choices(2).Selected = objUIItem.chk3.Checked
            Choices(3).Selected = objUIItem.chk4.Checked
            Choices(4).Selected = objUIItem.chk5.Checked
            Choices(5).Selected = objUIItem.chk6.Checked

            QuestionImage = objUIItem.QuestionImage
        End Sub

        ''' <summary>
        ''' Text and Selected are copied into the six choices that the new item's constructor
        ''' created. QuestionImage is assigned, so both items share one Image object. Any exception
        ''' yields Nothing.
        ''' </summary>
        Public Overrides Function GetCopy() As DataItem
            Dim i As Integer
            Dim objCopy As ItemMultipleChoice
            Try
                objCopy = New ItemMultipleChoice()
                i = 0
                objCopy.Text = Text
                objCopy.Marks = Marks
                objCopy.IsActive = IsActive
                For i = 0 To Choices.Count - 1
                    objCopy.Choices(i).Text = Choices(i).Text
                    objCopy.Choices(i).Selected = Choices(i).Selected
                Next
                objCopy.QuestionImage = QuestionImage
                Return objCopy
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns True on the first text for which Utilities.PreSpellCheck returns True, checking
        ''' the question first and then the six choices. Selected flags play no part.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean
            Dim i As Integer = 0
            If Utilities.PreSpellCheck(Text) Then
                Return True
            End If
            For i = 0 To 5
                If Utilities.PreSpellCheck(Choices(i).Text) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Blank choices are dropped, the rest are reordered together with their flags, and they
        ''' are written back from index 0, so blanks gather at the end. For example, choices A,
        ''' blank, C become two entries at 0 and 1 in the returned order, with 2 to 5 empty.
        ''' </summary>
        Public Overrides Sub Randomize()
            Dim i As Integer = 0
            Dim lstItems As New ListBox()
            Dim objItem As CMultipleChoiceItem

            For i = 0 To Choices.Count - 1
                If Choices(i).Text.Trim() <> String.Empty Then
                    objItem = New CMultipleChoiceItem()
                    objItem.Text = Choices(i).Text.Trim()
                    objItem.Checked = Choices(i).Selected
                    lstItems.Items.Add(objItem)
                End If
            Next

            ' All six choices are cleared before refilling, so no text or flag from the old order
            ' survives in slots the reordered list does not reach.
            For i = 0 To Choices.Count - 1
                Choices(i).Text = String.Empty
                Choices(i).Selected = False
            Next

            lstItems = Utilities.RandomizeObjects(lstItems)

            For i = 0 To lstItems.Items.Count - 1
                objItem = CType(lstItems.Items(i), CMultipleChoiceItem)
                Choices(i).Text = objItem.Text
                Choices(i).Selected = objItem.Checked
            Next

            lstItems = Nothing
        End Sub

    End Class

End Namespace
