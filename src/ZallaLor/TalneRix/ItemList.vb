' Holds a list question with text, marks, an image and up to 15 entries in a fixed array. Save
' writes the non-blank entries as ListItem children under ListItems. Open fills the array back
' from slot 0 in document order. Update copies the editor's 15 entry boxes into the array, GetCopy
' clones the fields, and SpellCheck scans the text and then each entry.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Namespace ZallaLor.TalneRix
Public Class ItemList
  Inherits DataItem
  ''' <summary>
  ''' Fifteen slots, indices 0 to 14. The constructor, Update and SpellCheck all address exactly
  ''' that range.
  ''' </summary>
  Public ListItems(14) As String
  Private _value As String = String.Empty


  Public Property Value() As String
    Get
      Return _value
    End Get
    Set(ByVal Value As String)
      _value = Value
    End Set
  End Property

  Public Sub New()
    MyBase.New()
    Type = "List"
    ' Every slot starts as an empty string, so Save can call Trim on any slot without meeting
    ' Nothing.
    Dim count As Integer = 0
    For count = 0 To 14
      ListItems(count) = String.Empty
    Next
  End Sub

  Public Overrides Sub Save(ByRef objXmlTextWriter As System.Xml.XmlTextWriter)
    Dim intCount As Integer = 0
    objXmlTextWriter.WriteStartElement("Item")
    objXmlTextWriter.WriteAttributeString("Type", Type)
    objXmlTextWriter.WriteAttributeString("Text", Text)
    objXmlTextWriter.WriteAttributeString("Marks", Marks)
    objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
    objXmlTextWriter.WriteStartElement("ListItems")
    For intCount = 0 To ListItems.Length - 1
      ' Entries that are empty or only whitespace are skipped, so positions close up. Entries in
      ' slots 0 and 3 are saved as two ListItem elements and reopen in slots 0 and 1.
      If Not ListItems(intCount).Trim = String.Empty Then
        objXmlTextWriter.WriteStartElement("ListItem")
        objXmlTextWriter.WriteAttributeString("Text", ListItems(intCount))
        objXmlTextWriter.WriteEndElement()
      End If
    Next
    objXmlTextWriter.WriteEndElement()
    objXmlTextWriter.WriteStartElement("QuestionImage")
    If Not QuestionImage Is Nothing Then
      Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
    End If
    objXmlTextWriter.WriteEndElement()
    objXmlTextWriter.WriteEndElement()
  End Sub

  Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
    'object method used to read information from XML and populate object that are passed to it
    Dim intCount As Integer = 0
    Dim strValue As String = String.Empty
    If objIterator.Current.HasAttributes Then
      Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
      iterSubTrees.Current.MoveToFirstAttribute()
      While iterSubTrees.Current.MoveToNextAttribute()
        Dim strName As String = iterSubTrees.Current.Name
        Select Case strName
          Case "Text"
            Text = iterSubTrees.Current.Value
          Case "Marks"
            Marks = iterSubTrees.Current.Value
          Case "IsActive"
            IsActive = Boolean.Parse(iterSubTrees.Current.Value)
        End Select
      End While
    End If

    If objIterator.Current.HasChildren Then
      While objIterator.MoveNext()
        strValue = objIterator.Current.Name
        Select Case strValue
          Case "ListItems"
            Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
            ' Each ListItem's first attribute, its Text, goes into the next slot in order. The
            ' array holds 15, so the file is expected to carry no more ListItem elements than
            ' that.
            While iterSubTrees.MoveNext
              iterSubTrees.Current.MoveToFirstAttribute()
              ListItems(intCount) = iterSubTrees.Current.Value
              iterSubTrees.Current.MoveToParent()
              intCount = intCount + 1
            End While
          Case "QuestionImage"
            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
        End Select
      End While
    End If
  End Sub

  Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)

  End Sub

  Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
    Dim objIItemList As UIItemList
    Try
      objIItemList = objUTestItem
    Catch ex As System.InvalidCastException
      Exit Sub
    End Try

    Text = objIItemList.txtQuestion.Text
    Marks = objIItemList.txtMarks.Text
    ' Editor boxes 1 to 15 map to slots 0 to 14 in order. Blank boxes are stored as they are until
    ' Save leaves them out.
    ListItems(0) = objIItemList.txtListItem1.Text
    ListItems(1) = objIItemList.txtListItem2.Text
    ListItems(2) = objIItemList.txtListItem3.Text
    ListItems(3) = objIItemList.txtListItem4.Text
    ListItems(4) = objIItemList.txtListItem5.Text
    ListItems(5) = objIItemList.txtListItem6.Text
    ListItems(6) = objIItemList.txtListItem7.Text
    ListItems(7) = objIItemList.txtListItem8.Text
    ListItems(8) = objIItemList.txtListItem9.Text
    ListItems(9) = objIItemList.txtListItem10.Text
    ListItems(10) = objIItemList.txtListItem11.Text
    ListItems(11) = objIItemList.txtListItem12.Text
    ListItems(12) = objIItemList.txtListItem13.Text
    ListItems(13) = objIItemList.txtListItem14.Text
    ListItems(14) = objIItemList.txtListItem15.Text

    QuestionImage = objIItemList.QuestionImage

  End Sub

  Public Overrides Function GetCopy() As DataItem
    Try
      Dim objDuplicate As New ItemList
      objDuplicate.Text = Text
      objDuplicate.Marks = Marks
      ' Array.Copy fills the duplicate's own 15-slot array, so later edits to one item's entries
      ' do not change the other's.
      Array.Copy(ListItems, objDuplicate.ListItems, ListItems.Length)
      objDuplicate.QuestionImage = QuestionImage
      objDuplicate.IsActive = IsActive
      Return objDuplicate
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Public Overrides Function SpellCheck() As Boolean
    Dim x As Integer = 0
    ' Checks the question text first, then slots 0 to 14, and returns True on the first one
    ' PreSpellCheck flags. If none is flagged, the function falls through and returns False.
    If Utilities.PreSpellCheck(Text) Then
      Return True
    End If

    For x = 0 To 14
      If Utilities.PreSpellCheck(ListItems(x)) Then
        Return True
      End If
    Next

  End Function
End Class
End Namespace
