' Holds a fill-in-the-blank question: its text, answer, marks and image, plus a word bank kept in
' a ListBox's Items. Save writes an Item element with attributes, then Words and QuestionImage
' children. Open reads the same shape back by attribute name and child element name. Update copies
' the fields from the editor control, and GetCopy builds a new item from the current fields.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Namespace ZallaLor.TalneRix
Public Class ItemFillBlank
  Inherits DataItem
  ''' <summary>
  ''' The ListBox serves only as a list store; its Items collection carries the word bank through
  ''' Save, Open, Update and GetCopy.
  ''' </summary>
  Public Words As New ListBox
  Private _answer As String = String.Empty
  Private _numberOfLines As Integer

  Public Property Answer() As String
    Get
      Return _answer
    End Get
    Set(ByVal Value As String)
      _answer = Value
    End Set
  End Property
  Public Property NumberOfLines() As Integer
    Get
      Return _numberOfLines
    End Get
    Set(ByVal Value As Integer)
      _numberOfLines = Value
    End Set
  End Property

  Public Sub New()
    Type = "Fill-in-the-Blanks"
  End Sub

  Public Overrides Sub Save(ByRef objXmlTextWriter As System.Xml.XmlTextWriter)
    Dim intCount As Integer = 0
    objXmlTextWriter.WriteStartElement("Item")
    objXmlTextWriter.WriteAttributeString("Type", Type)
    objXmlTextWriter.WriteAttributeString("Text", Text)
    objXmlTextWriter.WriteAttributeString("Answer", Answer)
    objXmlTextWriter.WriteAttributeString("Marks", Marks)
    objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
    objXmlTextWriter.WriteStartElement("Words")
    For intCount = 0 To Words.Items.Count - 1
      ' Words whose text is empty are not written, so an empty entry in the list is gone after the
      ' next open.
      If Not Words.Items(intCount).ToString = String.Empty Then
        objXmlTextWriter.WriteStartElement("Word")
        objXmlTextWriter.WriteAttributeString("Value", Words.Items(intCount).ToString)
        objXmlTextWriter.WriteEndElement()
      End If
    Next
    objXmlTextWriter.WriteEndElement()

    ' The QuestionImage element is written even when there is no image, so the saved shape stays
    ' the same. Only its content depends on the image.
    objXmlTextWriter.WriteStartElement("QuestionImage")
    If Not QuestionImage Is Nothing Then
      Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
    End If
    objXmlTextWriter.WriteEndElement()
    objXmlTextWriter.WriteEndElement()
  End Sub

  Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
    Dim intCount As Integer = 0
    Dim strValue As String = String.Empty
    If objIterator.Current.HasAttributes Then
      Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
      ' Advancing before each read skips the first attribute, which Save writes as Type.
      iterSubTrees.Current.MoveToFirstAttribute()
      While iterSubTrees.Current.MoveToNextAttribute()
        Dim strName As String = iterSubTrees.Current.Name
        Select Case strName
          Case "Text"
            Text = iterSubTrees.Current.Value
          Case "Answer"
            Answer = iterSubTrees.Current.Value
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
          Case "Words"
            Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
            ' Each Word child is read by moving to its first attribute, which Save writes as
            ' Value. The navigator then moves back to the element, so the next MoveNext continues
            ' among the sibling Word elements.
            While iterSubTrees.MoveNext
              iterSubTrees.Current.MoveToFirstAttribute()
              Words.Items.Add(iterSubTrees.Current.Value.ToString)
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
    Dim objIItemFillBlank As UItemFillBlank
    Try
      objIItemFillBlank = objUTestItem
    Catch ex As System.InvalidCastException
      Exit Sub
    End Try
    Text = objIItemFillBlank.txtQuestion.Text
    Answer = objIItemFillBlank.txtAnswer.Text
    Marks = objIItemFillBlank.txtMarks.Text
    ' This assigns the editor's ListBox object itself instead of copying its items, so the item
    ' and the editor share one word list afterward.
    Words = objIItemFillBlank.Words
    QuestionImage = objIItemFillBlank.QuestionImage
  End Sub

  Public Overrides Function GetCopy() As DataItem
    Try
      Dim objDuplicate As New ItemFillBlank
      objDuplicate.Text = Text
      objDuplicate.Answer = Answer
      ' AddRange copies the entries into the duplicate's own ListBox. Adding or removing words on
      ' one item afterward does not change the other's list.
      objDuplicate.Words.Items.AddRange(Words.Items)
      objDuplicate.Marks = Marks
      objDuplicate.IsActive = IsActive
      objDuplicate.QuestionImage = QuestionImage
      Return objDuplicate
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Public Overrides Function SpellCheck() As Boolean
    ' Returns True when PreSpellCheck flags the question text. Otherwise the function ends without
    ' a Return and yields the default False. The answer and the words are not checked.
    If Utilities.PreSpellCheck(Text) Then
      Return True
    End If
  End Function
End Class
End Namespace
