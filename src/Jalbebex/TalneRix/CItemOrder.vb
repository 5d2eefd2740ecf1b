' Holds an ordering question as up to 15 paired slots, where OrderItems(i) is the order value for
' the list entry in ListItems(i), plus the inherited question text, marks and optional question
' image. Update fills the slots from the editing form, Save writes them to XML and Open reads them
' back, keeping each pair together. Randomize shuffles the non-blank pairs and packs them from
' index 0, and GetCopy builds a new item with its own copies of both arrays. Exceptions in these
' methods go to MExceptionHandler under this class's module name instead of escaping.
Option Strict On
Imports System.Xml
Imports System.Xml.XPath
Imports System.Array
Namespace Jalbebex.TalneRix
Public Class CItemOrder
    Inherits CDataItem
    ''' <summary>
    ''' Module label passed to MExceptionHandler with each caught exception, so the report names
    ''' this class.
    ''' </summary>
    Private m_strModuleName As String = "CItemOrder"
    ''' <summary>
    ''' A bound of 14 gives 15 slots, indices 0 to 14; index i here pairs with index i of ListItems,
    ''' and every loop in the class assumes this fixed size.
    ''' </summary>
    Public OrderItems(14) As String
    Public ListItems(14) As String
    Private _value As String = String.Empty

    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property

    Public Sub New()
        Try
            ' Type is the value Save writes as the first attribute of the Item element.
            Type = "Order"
            Dim intTemp As Integer = 0
            ' Filling every slot with String.Empty lets Save and Randomize call Trim on any slot
            ' without hitting Nothing.
            For intTemp = 0 To 14
                OrderItems(intTemp) = String.Empty
                ListItems(intTemp) = String.Empty
            Next
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            Dim intTemp As Integer = 0
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            objXMLTextWriter.WriteAttributeString("Marks", Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)

            objXMLTextWriter.WriteStartElement("OrderItems")
            ' Only pairs whose list text is non-blank after trimming are written, so blank slots
            ' are dropped and Open reloads the rest packed from index 0; for example, non-blank
            ' entries at indices 0, 1 and 4 come back at 0, 1 and 2.
            For intTemp = 0 To ListItems.Length - 1
                If ListItems(intTemp).Trim <> String.Empty Then
                    objXMLTextWriter.WriteStartElement("OrderItem")
                    ' Open reads these two attributes by position rather than by name, so Order
                    ' must stay first and Text second.
                    objXMLTextWriter.WriteAttributeString("Order", OrderItems(intTemp))
                    objXMLTextWriter.WriteAttributeString("Text", ListItems(intTemp))
                    objXMLTextWriter.WriteEndElement()
                End If
            Next
            objXMLTextWriter.WriteEndElement()

            ' The QuestionImage element is written even when there is no image, leaving it empty;
            ' Open passes its text value back through ImageFromXML.
            objXMLTextWriter.WriteStartElement("QuestionImage")
            If Not QuestionImage Is Nothing Then
                Call MUtilities.ImageToXML(QuestionImage, objXMLTextWriter)
            End If
            objXMLTextWriter.WriteEndElement()

            objXMLTextWriter.WriteEndElement()
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
        Try
            Dim intTemp As Integer = 0
            Dim strElement As String = String.Empty
            'get the element's attributes and child objects.
            If objIterator.Current.HasAttributes Then
                Dim objElementIterator As XPathNodeIterator
                objElementIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
                ' The loop advances before its first test, so the attribute reached by
                ' MoveToFirstAttribute is never matched; in Save's order that is Type, which the
                ' constructor already sets.
                objElementIterator.Current.MoveToFirstAttribute()
                Do While objElementIterator.Current.MoveToNextAttribute
                    Select Case objElementIterator.Current.Name
                        Case "Text"
                            Text = objElementIterator.Current.Value
                        Case "Marks"
                            Marks = objElementIterator.Current.Value
                        Case "IsActive"
                            ' Boolean.Parse accepts the True or False text that IsActive.ToString
                            ' writes; any other text throws, and the Catch then leaves the
                            ' remaining attributes and children unread.
                            IsActive = Boolean.Parse(objElementIterator.Current.Value)
                    End Select
                Loop
            End If

            If objIterator.Current.HasChildren Then
                Dim objOrdersIterator As XPathNodeIterator
                ' This advances the caller's iterator and dispatches each node by name; nodes
                ' named other than OrderItems or QuestionImage are skipped.
                While objIterator.MoveNext
                    strElement = objIterator.Current.Name
                    Select Case strElement
                        Case "OrderItems"
                            ' intTemp is not reset here, so slots fill from 0 in document order; a
                            ' sixteenth OrderItem would index past 14 and throw into the Catch
                            ' after the first 15 pairs are stored.
                            objOrdersIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
                            Do While objOrdersIterator.MoveNext
                                objOrdersIterator.Current.MoveToFirstAttribute()
                                OrderItems(intTemp) = objOrdersIterator.Current.Value
                                objOrdersIterator.Current.MoveToNextAttribute()
                                ListItems(intTemp) = objOrdersIterator.Current.Value
                                ' MoveToParent takes the navigator from the attribute back to the
                                ' OrderItem element before the iterator advances.
                                objOrdersIterator.Current.MoveToParent()
                                intTemp = intTemp + 1
                            Loop
                        Case "QuestionImage"
                            QuestionImage = MUtilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                End While
            End If
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)

    End Sub
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            ' CType throws InvalidCastException if the form is not a UItemOrder, which the Catch
            ' handles with nothing assigned.
            Dim objOrderItem As UItemOrder = CType(objUTestItem, UItemOrder)
            Text = objOrderItem.txtQuestion.Text
            Marks = objOrderItem.txtMarks.Text
            ' Text box n feeds slot n minus 1 in both arrays, so txtOrder1 and txtListItem1 form
            ' the pair at index 0; Update leaves IsActive unchanged.
            OrderItems(0) = objOrderItem.txtOrder1.Text
            OrderItems(1) = objOrderItem.txtOrder2.Text
            OrderItems(2) = objOrderItem.txtOrder3.Text
            OrderItems(3) = objOrderItem.txtOrder4.Text
            OrderItems(4) = objOrderItem.txtOrder5.Text
            OrderItems(5) = objOrderItem.txtOrder6.Text
            OrderItems(6) = objOrderItem.txtOrder7.Text
            OrderItems(7) = objOrderItem.txtOrder8.Text
            OrderItems(8) = objOrderItem.txtOrder9.Text
            OrderItems(9) = objOrderItem.txtOrder10.Text
            OrderItems(10) = objOrderItem.txtOrder11.Text
            OrderItems(11) = objOrderItem.txtOrder12.Text
            OrderItems(12) = objOrderItem.txtOrder13.Text
            OrderItems(13) = objOrderItem.txtOrder14.Text
            OrderItems(14) = objOrderItem.txtOrder15.Text
            ListItems(0) = objOrderItem.txtListItem1.Text
            ListItems(1) = objOrderItem.txtListItem2.Text
            ListItems(2) = objOrderItem.txtListItem3.Text
            ListItems(3) = objOrderItem.txtListItem4.Text
            ListItems(4) = objOrderItem.txtListItem5.Text
            ListItems(5) = objOrderItem.txtListItem6.Text
            ListItems(6) = objOrderItem.txtListItem7.Text
            ListItems(7) = objOrderItem.txtListItem8.Text
            ListItems(8) = objOrderItem.txtListItem9.Text
            ListItems(9) = objOrderItem.txtListItem10.Text
            ListItems(10) = objOrderItem.txtListItem11.Text
            ListItems(11) = objOrderItem.txtListItem12.Text
            ListItems(12) = objOrderItem.txtListItem13.Text
            ListItems(13) = objOrderItem.txtListItem14.Text
            ListItems(14) = objOrderItem.txtListItem15.Text
            QuestionImage = objOrderItem.QuestionImage
        Catch e As Exception
            MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Function GetCopy() As CDataItem
        Try
            ' The new instance's constructor sets Type and the empty slots that Array.Copy then
            ' overwrites.
            Dim objCopy As New CItemOrder
            objCopy.Text = Text
            objCopy.Marks = Marks
            objCopy.IsActive = IsActive
            ' Array.Copy fills the copy's own arrays, so later changes to one item's slots do not
            ' show in the other; QuestionImage, by contrast, is the same Image object in both.
            Array.Copy(ListItems, objCopy.ListItems, ListItems.Length)
            Array.Copy(OrderItems, objCopy.OrderItems, OrderItems.Length)
            objCopy.QuestionImage = QuestionImage
            Return objCopy
        Catch e As Exception
            MExceptionHandler.HandleException(m_strModuleName, e)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns True as soon as PreSpellCheck returns True for the question text, any order value or
    ''' any list text, checked in that order; otherwise, or after a handled exception, the function
    ''' ends without a Return and yields the default False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean
        Try
            Dim intTemp As Integer = 0
            If MUtilities.PreSpellCheck(Text) Then
                Return True
            End If
            For intTemp = 0 To 14
                If MUtilities.PreSpellCheck(OrderItems(intTemp)) Then
                    Return True
                End If
            Next

            For intTemp = 0 To 14
                If MUtilities.PreSpellCheck(ListItems(intTemp)) Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Function
    Public Overloads Overrides Sub Randomize()
        Try
            Dim intTemp As Integer = 0
            ' The ListBox serves only as a container of COrderItem objects for RandomizeObjects
            ' and is not placed on any form here.
            Dim objOrderItemList As New ListBox
            Dim objOrderItem As COrderItem
            For intTemp = 0 To 14
                ' Blank list entries are skipped even when their order value is not blank, so such
                ' an order value is lost by the clearing loop below.
                If ListItems(intTemp).Trim = String.Empty Then
                Else
                    objOrderItem = New COrderItem()
                    ' Text and order travel together in one COrderItem, so each pair stays matched
                    ' through the shuffle; both are stored trimmed.
                    objOrderItem.Text = ListItems(intTemp).Trim
                    objOrderItem.Order = OrderItems(intTemp).Trim
                    objOrderItemList.Items.Add(objOrderItem)
                End If
            Next
            ' All slots are cleared first so that positions beyond the shuffled count end up
            ' empty.
            For intTemp = 0 To 14
                ListItems(intTemp) = String.Empty
                OrderItems(intTemp) = String.Empty
            Next
            objOrderItemList = MUtilities.RandomizeObjects(objOrderItemList)
            ' Pairs are written back from index 0; with non-blank entries at 0, 1 and 4, the three
            ' shuffled pairs land at 0 to 2 and slots 3 to 14 stay empty.
            For intTemp = 0 To objOrderItemList.Items.Count - 1
                objOrderItem = CType(objOrderItemList.Items(intTemp), COrderItem)
                ListItems(intTemp) = objOrderItem.Text
                OrderItems(intTemp) = objOrderItem.Order
            Next
            objOrderItemList = Nothing
        Catch ex As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class
End Namespace
