' Holds a long-answer question: its text, model answer, marks, image and a page size. Save writes
' these as attributes of an Item element with a QuestionImage child, and Open reads them back by
' name. Update copies them from the editor and GetCopy clones them. SpellCheck looks at both the
' text and the answer.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Namespace ZallaLor.TalneRix
Public Class ItemLongAnswer
  Inherits DataItem
  Private _answer As String = String.Empty
  ''' <summary>
  ''' Defaults to 1 for a new item. Update replaces it with the editor combo box's zero-based
  ''' selected index.
  ''' </summary>
  Private _pageSize As Integer = 1
  Public Property Answer() As String
    Get
      Return _answer
    End Get
    Set(ByVal Value As String)
      _answer = Value
    End Set
  End Property

  Public Property PageSize() As Integer
    Get
      Return _pageSize
    End Get
    Set(ByVal Value As Integer)
      _pageSize = Value
    End Set
  End Property

  Public Sub New()
    MyBase.New()
    Type = "Long Answer"
  End Sub

  Public Overrides Sub Save(ByRef objXmlTextWriter As System.Xml.XmlTextWriter)
    objXmlTextWriter.WriteStartElement("Item")
    objXmlTextWriter.WriteAttributeString("Type", Type)
    objXmlTextWriter.WriteAttributeString("Text", Text)
    objXmlTextWriter.WriteAttributeString("Answer", Answer)
    ' Stored as its decimal string, so 2 is written as "2"; Open turns it back into a number with
    ' Integer.Parse.
    objXmlTextWriter.WriteAttributeString("PageSize", PageSize.ToString)
    objXmlTextWriter.WriteAttributeString("Marks", Marks)
    objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)

    objXmlTextWriter.WriteStartElement("QuestionImage")
    If Not QuestionImage Is Nothing Then
      Utilities.ImageToXML(QuestionImage, objXmlTextWriter)
    End If
    objXmlTextWriter.WriteEndElement()

    objXmlTextWriter.WriteEndElement()
  End Sub

  Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
    Dim strValue As String = String.Empty

    If objIterator.Current.HasAttributes Then
      Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
      iterSubTrees.Current.MoveToFirstAttribute()
      ' Advancing before each read leaves the first attribute, Type, unhandled.
      While iterSubTrees.Current.MoveToNextAttribute()
        Dim strName As String = iterSubTrees.Current.Name
        Dim strPageSize As String
        Select Case strName
          Case "Text"
            Text = iterSubTrees.Current.Value
          Case "Answer"
            Answer = iterSubTrees.Current.Value
          Case "PageSize"
            strPageSize = iterSubTrees.Current.Value
            ' Integer.Parse throws FormatException when the attribute is not a whole number, and
            ' nothing in this method catches it.
            PageSize = Integer.Parse(strPageSize)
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
          ' The QuestionImage element's text content is passed whole to Utilities.ImageFromXML.
          Case "QuestionImage"
            QuestionImage = Utilities.ImageFromXML(objIterator.Current.Value)
        End Select
      End While
    End If
  End Sub

  Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)

  End Sub

  Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
    Dim objIItemLongAnswer As UItemLongAnswer
    Try
      objIItemLongAnswer = objUTestItem
    Catch ex As System.InvalidCastException
      Exit Sub
    End Try

    Text = objIItemLongAnswer.txtQuestion.Text
    Answer = objIItemLongAnswer.txtAnswer.Text
    Marks = objIItemLongAnswer.txtMarks.Text
    QuestionImage = objIItemLongAnswer.QuestionImage
    ' SelectedIndex is zero-based, so the first length choice stores 0 and no selection stores -1.
    ' Either replaces the default of 1.
    PageSize = objIItemLongAnswer.cboAnswerLength.SelectedIndex
  End Sub

  Public Overrides Function GetCopy() As DataItem
    Try
      Dim objDuplicate As New ItemLongAnswer
      objDuplicate.Text = Text
      objDuplicate.Answer = Answer
      objDuplicate.PageSize = PageSize
      objDuplicate.Marks = Marks
      objDuplicate.IsActive = IsActive
      objDuplicate.QuestionImage = QuestionImage
      Return objDuplicate
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Public Overrides Function SpellCheck() As Boolean
    ' Returns True when PreSpellCheck flags the question text, and otherwise checks the answer. If
    ' neither is flagged, the function ends without a Return and yields False.
    If Utilities.PreSpellCheck(Text) Then
      Return True
    End If

    If Utilities.PreSpellCheck(Answer) Then
      Return True
    End If

  End Function
End Class
End Namespace
