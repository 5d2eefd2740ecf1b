' Represents a divider line between test items. It holds only a line width and the active flag.
' Save writes it as one Item element with attributes only, and Open reads those attributes back.
' Update takes the width from its editor control, GetCopy clones it, and spell checking never
' applies.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Namespace ZallaLor.TalneRix
Public Class ItemDivider
  Inherits DataItem
  Public LineWidth As String = "1"
  Public Sub New()
    MyBase.New()
    Type = "Divider"
  End Sub

  ''' <summary>
  ''' Writes a self-closing Item element. LineWidth is already a string, and IsActive is written as
  ''' "True" or "False".
  ''' </summary>
  Public Overrides Sub Save(ByRef objXmlTextWriter As System.Xml.XmlTextWriter)
    objXmlTextWriter.WriteStartElement("Item")
    objXmlTextWriter.WriteAttributeString("Type", Type)
    objXmlTextWriter.WriteAttributeString("LineWidth", LineWidth)
    objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
    objXmlTextWriter.WriteEndElement()
  End Sub

  Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
    Dim strValue As String = String.Empty
    If objIterator.Current.HasAttributes Then
      Dim iterSubTrees As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
      iterSubTrees.Current.MoveToFirstAttribute()
      ' MoveToFirstAttribute runs first, and the loop then advances before each read, so the first
      ' attribute is skipped. Save writes Type there, and no case here handles it.
      While iterSubTrees.Current.MoveToNextAttribute()
        Dim strName As String = iterSubTrees.Current.Name
        Select Case strName
          Case "LineWidth"
            LineWidth = iterSubTrees.Current.Value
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

  Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
    Dim objIItemDivider As UItemDivider
    Try
      ' The implicit conversion throws InvalidCastException when another editor type is passed in,
      ' and the item is then left unchanged.
      objIItemDivider = objUTestItem
    Catch ex As System.InvalidCastException
      Exit Sub
    End Try
    ' The panel's pixel height becomes the stored width, so a height of 3 is saved as "3".
    LineWidth = objIItemDivider.pnlLine.Size.Height.ToString
  End Sub

  Public Overrides Function GetCopy() As DataItem
    Try
      Dim objDuplicate As New ItemDivider
      objDuplicate.LineWidth = LineWidth
      objDuplicate.IsActive = IsActive
      Return objDuplicate
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Public Overrides Function SpellCheck() As Boolean
    Return False
  End Function
End Class
End Namespace
