' Represents a section title item: the inherited Text holds the title, and StartNewPage holds the
' state of the form's new-page check box. Save writes a single Item element with no children, Open
' reads its attributes back by name, Update takes both values from the UItemSectionTitle form, and
' GetCopy clones them with IsActive.
Option Strict On
Imports System.Xml
Imports System.Xml.XPath
Namespace Jalbebex.TalneRix
Public Class CItemSectionTitle
    Inherits CDataItem
    ''' <summary>
    ''' Module label passed to MExceptionHandler with each caught exception.
    ''' </summary>
    Private m_strModuleName As String = "CItemSectionTitle"
    ''' <summary>
    ''' Saved as its True or False text and restored with Boolean.Parse; a new item starts with
    ''' False and keeps it if the attribute is absent.
    ''' </summary>
    Public StartNewPage As Boolean = False

    Public Sub New()
        Type = "Section Title"
    End Sub
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            ' Open matches StartNewPage and IsActive by name, so their order does not matter; only
            ' Type must stay first, because Open's loop never tests the first attribute.
            objXMLTextWriter.WriteAttributeString("StartNewPage", StartNewPage.ToString)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            objXMLTextWriter.WriteEndElement()
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
        Try
            Dim strElement As String = String.Empty
            'get the element's attributes and child objects.
            If objIterator.Current.HasAttributes Then
                Dim objElementIterator As XPathNodeIterator
                objElementIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
                objElementIterator.Current.MoveToFirstAttribute()
                Do While objElementIterator.Current.MoveToNextAttribute
                    Select Case objElementIterator.Current.Name
                        Case "Text"
                            Text = objElementIterator.Current.Value
                        Case "StartNewPage"
                            ' Text other than True or False, ignoring case and surrounding spaces,
                            ' makes Boolean.Parse throw; the Catch then leaves IsActive and any
                            ' later attributes unset.
                            StartNewPage = Boolean.Parse(objElementIterator.Current.Value)
                        Case "IsActive"
                            IsActive = Boolean.Parse(objElementIterator.Current.Value)
                    End Select
                Loop
            End If

            If objIterator.Current.HasChildren Then
                While objIterator.MoveNext
                    strElement = objIterator.Current.Name
                    ' Save writes no child elements for this type, so no names are matched here
                    ' and child nodes change no state.
                    Select Case strElement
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
            Dim objSectionItem As UItemSectionTitle = CType(objUTestItem, UItemSectionTitle)
            Text = objSectionItem.txtSectionTitle.Text
            ' The check box state is copied directly, and IsActive is left as it was.
            StartNewPage = objSectionItem.chkNewPage.Checked
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objCopy As New CItemSectionTitle
            objCopy.Text = Text
            objCopy.StartNewPage = StartNewPage
            objCopy.IsActive = IsActive
            Return objCopy
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Only the title is checked; without a True result, or after a handled exception, the function
    ''' yields the default False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean
        Try
            If MUtilities.PreSpellCheck(Text) Then
                Return True
            End If
        Catch ex As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Function
End Class
End Namespace
