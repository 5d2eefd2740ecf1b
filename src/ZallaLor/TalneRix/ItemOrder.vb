' Holds an ordering question of up to fifteen rows, each a list text in ListItems paired by index
' with an order value in OrderItems, and moves it between an editor control, XML and copies.
' Update copies both columns from a UIItemOrder. Save writes each row whose list text is non-blank
' as an OrderItem element, and Open reads those rows back into indexes 0 upward. Randomize
' reorders the rows as pairs, so each text keeps its order value. Both arrays are indexed 0 to 14
' and are read together by row.
Imports System.Xml
Imports System.Xml.XPath

Namespace ZallaLor.TalneRix

    Public Class ItemOrder
        Inherits DataItem

        ''' <summary>
        ''' Both arrays have 15 slots, indexes 0 to 14, and slot i of OrderItems belongs to slot i
        ''' of ListItems.
        ''' </summary>
        Public OrderItems(14) As String, ListItems(14) As String

        Private _value As String = String.Empty
        ''' <summary>
        ''' Value is not written by Save, read by Open or copied by GetCopy, so it does not survive
        ''' a save or a copy.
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
        ''' Every slot starts blank so that the Trim calls in Save and Randomize never meet Nothing.
        ''' </summary>
        Sub New()

            Type = "Order"

            Dim i As Integer = 0
            For i = 0 To 14
                OrderItems(i) = String.Empty
                ListItems(i) = String.Empty
            Next

        End Sub

        ''' <summary>
        ''' Rows with blank list text are skipped along with their order value, so saved rows close
        ''' up. For example, after Open a row that sat at index 5 behind one blank row comes back at
        ''' index 4. Each OrderItem carries Order before Text.
        ''' </summary>
        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            Dim i As Integer = 0
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            objXmlTextWriter.WriteAttributeString("Marks", Marks)
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString())
            objXmlTextWriter.WriteStartElement("OrderItems")
            For i = 0 To ListItems.Length - 1
                If ListItems(i).Trim() <> String.Empty Then
                    objXmlTextWriter.WriteStartElement("OrderItem")
                    objXmlTextWriter.WriteAttributeString("Order", OrderItems(i))
                    objXmlTextWriter.WriteAttributeString("Text", ListItems(i))
                    objXmlTextWriter.WriteEndElement()
                End If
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
                        Case "OrderItems"
                            objChildren = objIterator.Current.SelectChildren(XPathNodeType.Element)
                            ' Order items are read by attribute position, Order and then Text,
                            ' into consecutive indexes from 0. A sixteenth OrderItem would index
                            ' past 14 and throw.
                            While objChildren.MoveNext()
                                objChildren.Current.MoveToFirstAttribute()
                                OrderItems(i) = objChildren.Current.Value
                                objChildren.Current.MoveToNextAttribute()
                                ListItems(i) = objChildren.Current.Value
                                objChildren.Current.MoveToParent()
                                i += 1
                            End While
                        Case "QuestionImage"
                            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                End While
            End If
        End Sub

        Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)

        End Sub

        ''' <summary>
        ''' A control of any type other than UIItemOrder leaves the item unchanged. Both columns are
        ''' copied untrimmed, and IsActive is not touched.
        ''' </summary>
        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
            Dim objUIItem As UIItemOrder
            Try
                objUIItem = CType(objUTestItem, UIItemOrder)
            Catch ex As InvalidCastException
                Return
            End Try

            Text = objUIItem.txtQuestion.Text
            Marks = objUIItem.txtMarks.Text

            OrderItems(0) = objUIItem.txtOrder1.Text
            OrderItems(1) = objUIItem.txtOrder2.Text
            OrderItems(2) = objUIItem.txtOrder3.Text
            OrderItems(3) = objUIItem.txtOrder4.Text
            OrderItems(4) = objUIItem.txtOrder5.Text
            OrderItems(5) = objUIItem.txtOrder6.Text
            OrderItems(6) = objUIItem.txtOrder7.Text
            OrderItems(7) = objUIItem.txtOrder8.Text
            OrderItems(8) = objUIItem.txtOrder9.Text
            OrderItems(9) = objUIItem.txtOrder10.Text
            OrderItems(10) = objUIItem.txtOrder11.Text
            OrderItems(11) = objUIItem.txtOrder12.Text
            OrderItems(12) = objUIItem.txtOrder13.Text
            OrderItems(13) = objUIItem.txtOrder14.Text
            OrderItems(14) = objUIItem.txtOrder15.Text

            ListItems(0) = objUIItem.txtListItem1.Text
            ListItems(1) = objUIItem.txtListItem2.Text
            ListItems(2) = objUIItem.txtListItem3.Text
            ListItems(3) = objUIItem.txtListItem4.Text
            ListItems(4) = objUIItem.txtListItem5.Text
            ListItems(5) = objUIItem.txtListItem6.Text
            ListItems(6) = objUIItem.txtListItem7.Text
            ListItems(7) = objUIItem.txtListItem8.Text
            ListItems(8) = objUIItem.txtListItem9.Text
            ListItems(9) = objUIItem.txtListItem10.Text
            ListItems(10) = objUIItem.txtListItem11.Text
            ListItems(11) = objUIItem.txtListItem12.Text
            ListItems(12) = objUIItem.txtListItem13.Text
            ListItems(13) = objUIItem.txtListItem14.Text
            ListItems(14) = objUIItem.txtListItem15.Text

            QuestionImage = objUIItem.QuestionImage
        End Sub

        ''' <summary>
        ''' String references are copied into the new arrays, which is enough because strings cannot
        ''' change. The image reference is shared between the two items, and any exception gives
        ''' Nothing.
        ''' </summary>
        Public Overrides Function GetCopy() As DataItem
            Try
                Dim objCopy As New ItemOrder()
                objCopy.Text = Text
                objCopy.Marks = Marks
                objCopy.IsActive = IsActive
                Array.Copy(ListItems, objCopy.ListItems, ListItems.Length)
                Array.Copy(OrderItems, objCopy.OrderItems, OrderItems.Length)
                objCopy.QuestionImage = QuestionImage
                Return objCopy
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns True on the first text for which Utilities.PreSpellCheck returns True: the
        ''' question, then all fifteen order values, then all fifteen list texts.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean
            Dim i As Integer = 0
            If Utilities.PreSpellCheck(Text) Then
                Return True
            End If
            For i = 0 To 14
                If Utilities.PreSpellCheck(OrderItems(i)) Then
                    Return True
                End If
            Next
            For i = 0 To 14
                If Utilities.PreSpellCheck(ListItems(i)) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Rows with non-blank list text are packed, trimmed, as text and order pairs and reordered
        ''' together, so each order value stays attached to its text. Rows with blank list text are
        ''' dropped even if they had an order value.
        ''' </summary>
        Public Overrides Sub Randomize()
            Dim i As Integer = 0
            Dim lstItems As New ListBox()
            i = 0
            Dim objItem As COrderItem

            For i = 0 To 14
                If ListItems(i).Trim() <> String.Empty Then
                    objItem = New COrderItem()
                    objItem.Text = ListItems(i).Trim()
                    objItem.Order = OrderItems(i).Trim()
                    lstItems.Items.Add(objItem)
                End If
            Next

            ' Both arrays are cleared first, so after refilling from index 0 every slot past the
            ' reordered count is blank. For example, three rows at 0, 4 and 9 end up at 0 to 2 in
            ' the returned order.
            For i = 0 To 14
                ListItems(i) = String.Empty
                OrderItems(i) = String.Empty
            Next

            lstItems = Utilities.RandomizeObjects(lstItems)

            For i = 0 To lstItems.Items.Count - 1
                objItem = CType(lstItems.Items(i), COrderItem)
                ListItems(i) = objItem.Text
                OrderItems(i) = objItem.Order
            Next

            lstItems = Nothing
        End Sub

    End Class

End Namespace
