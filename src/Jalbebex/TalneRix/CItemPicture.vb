' Stores a captioned picture item: the caption lives in the inherited Text and the image in the
' public Picture field. Save writes an Item element with a nested Picture element, and Open reads
' it back while also accepting an element named Image. Update takes the caption and picture from
' the UItemPicture form, and GetCopy duplicates the item.
Option Strict On
Imports System.Xml
Imports System.Xml.XPath
Namespace Jalbebex.TalneRix
Public Class CItemPicture
    Inherits CDataItem
    ''' <summary>
    ''' Module label passed to MExceptionHandler with each caught exception.
    ''' </summary>
    Private m_strModuleName As String = "CItemPicture"
    Public Picture As Image
    Public Sub New()
        Type = "Picture"
    End Sub
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            ' The Picture child element is written even when there is no picture, and ImageToXML
            ' fills it only when one is set.
            objXMLTextWriter.WriteStartElement("Picture")
            If Not Picture Is Nothing Then
                Call MUtilities.ImageToXML(Picture, objXMLTextWriter)
            End If
            objXMLTextWriter.WriteEndElement()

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
                ' The loop advances before its first test, so the first attribute, which Save
                ' writes as Type, is never matched.
                objElementIterator.Current.MoveToFirstAttribute()
                Do While objElementIterator.Current.MoveToNextAttribute
                    Select Case objElementIterator.Current.Name
                        Case "Text"
                            Text = objElementIterator.Current.Value
                        Case "IsActive"
                            ' Text other than True or False makes Boolean.Parse throw, and the
                            ' Catch then skips the child elements, leaving Picture unset.
                            IsActive = Boolean.Parse(objElementIterator.Current.Value)
                    End Select
                Loop
            End If

            If objIterator.Current.HasChildren Then
                While objIterator.MoveNext
                    strElement = objIterator.Current.Name
                    Select Case strElement
                        Case "Picture"
                            Picture = MUtilities.ImageFromXML(objIterator.Current.Value)
                        ' Files that name this element Image load into Picture the same way, while
                        ' Save writes only the Picture name.
                        Case "Image" 'legacy compatibility
                            Picture = MUtilities.ImageFromXML(objIterator.Current.Value)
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
            Dim objPictureItem As UItemPicture = CType(objUTestItem, UItemPicture)
            Me.Text = objPictureItem.txtCaption.Text
            ' The form's Image object is stored as the same reference, so the form and this item
            ' hold one picture.
            Me.Picture = objPictureItem.Picture
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objCopy As New CItemPicture
            ' Copy and original share one Image object; only the caption and IsActive are separate
            ' values.
            objCopy.Picture = Picture
            objCopy.Text = Text
            objCopy.IsActive = IsActive
            Return objCopy
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Only the caption is checked; with no True from PreSpellCheck, or after a handled exception,
    ''' the function yields the default False.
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
