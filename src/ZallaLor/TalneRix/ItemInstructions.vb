' Holds an instruction block for a test, which has text and the active flag but no marks. Save and
' Open use a single Item element with attributes only. OpenLegacy reads the text from an older
' nested layout, and Update takes the text from the editor's instructions box.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports Microsoft.VisualBasic


Namespace ZallaLor.TalneRix
Public Class ItemInstructions
  Inherits DataItem

  Public Sub New()
    Type = "Instructions"
  End Sub

  Public Overrides Sub Save(ByRef objXmlTextWriter As System.Xml.XmlTextWriter)
    objXmlTextWriter.WriteStartElement("Item")
    objXmlTextWriter.WriteAttributeString("Type", Type)
    objXmlTextWriter.WriteAttributeString("Text", Text)
    objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
    objXmlTextWriter.WriteEndElement()
  End Sub

  Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
    Dim strValue As String = String.Empty
    If objIterator.Current.HasAttributes Then
      Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
      iterSubTrees.Current.MoveToFirstAttribute()
      While iterSubTrees.Current.MoveToNextAttribute()
        Dim strName As String = iterSubTrees.Current.Name
        Select Case strName
          Case "Text"
            Text = iterSubTrees.Current.Value
          Case "IsActive"
            IsActive = Boolean.Parse(iterSubTrees.Current.Value)
        End Select
      End While
    End If

    If objIterator.Current.HasChildren Then
      While objIterator.MoveNext()
        strValue = objIterator.Current.Name
        Select Case strValue

        End Select
      End While
    End If
  End Sub

  ''' <summary>
  ''' Reads the legacy layout. The node's next attribute goes into strTypeText, then the navigator
  ''' moves back to the element and into its first child, whose element children are walked. Only
  ''' the first of those children supplies Text. With three children, for example, the second and
  ''' third are visited but ignored.
  ''' </summary>
  Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)
    Dim intCount As Integer = 0
    Dim strTypeText As String = String.Empty
    objIterator.Current.MoveToNextAttribute()
    strTypeText = objIterator.Current.Value
    objIterator.Current.MoveToParent()
    objIterator.Current.MoveToFirstChild()
    objIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
    Do While objIterator.MoveNext
      objIterator.Current.MoveToFirstAttribute()
      ' MoveToFirstAttribute followed by MoveToNextAttribute lands on the child's second
      ' attribute, which is the one read as Text.
      objIterator.Current.MoveToNextAttribute()
      If intCount = 0 Then
        Text = objIterator.Current.Value
      End If
      ' Moving back to the element keeps the next MoveNext among the sibling elements.
      objIterator.Current.MoveToParent()
      intCount = intCount + 1
    Loop
  End Sub

  Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
    Dim objIItemInstructions As UIItemInstructions
    Try
      objIItemInstructions = objUTestItem
    Catch ex As System.InvalidCastException
      Exit Sub
    End Try
    ' Only the text is taken from the editor; IsActive keeps its current value.
    Text = objIItemInstructions.txtInstructions.Text
  End Sub

  Public Overrides Function GetCopy() As DataItem
    Try
      Dim objDuplicate As New ItemInstructions
      objDuplicate.Text = Text
      objDuplicate.IsActive = IsActive
      Return objDuplicate
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Public Overrides Function SpellCheck() As Boolean
    If Utilities.PreSpellCheck(Text) Then
      Return True
    End If
  End Function
End Class
End Namespace
