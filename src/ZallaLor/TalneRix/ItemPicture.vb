' Holds a picture item, a caption in Text plus an Image, and moves it between an editor control,
' XML and copies. Save and Open pair up through a Picture child element whose content goes through
' Utilities.ImageToXML and Utilities.ImageFromXML. No Marks value is written or read for this
' item.
Imports System.Xml
Imports System.Xml.XPath

Namespace ZallaLor.TalneRix

    Public Class ItemPicture
        Inherits DataItem
        ''' <summary>
        ''' Set by Open or Update. Save writes an empty Picture element when it is Nothing.
        ''' </summary>
        Public Picture As Image

        Sub New()

            Type = "Picture"

        End Sub

        Public Overrides Sub Save(ByRef objXmlTextWriter As XmlTextWriter)
            objXmlTextWriter.WriteStartElement("Item")
            objXmlTextWriter.WriteAttributeString("Type", Type)
            objXmlTextWriter.WriteAttributeString("Text", Text)
            objXmlTextWriter.WriteAttributeString("IsActive", IsActive.ToString())
            objXmlTextWriter.WriteStartElement("Picture")
            If Me.Picture IsNot Nothing Then
                Utilities.ImageToXML(Me.Picture, objXmlTextWriter)
            End If
            objXmlTextWriter.WriteEndElement()
            objXmlTextWriter.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Attributes after the first set Text and IsActive. Child nodes named Picture or Image
        ''' both load the picture, so files using either name open the same way.
        ''' </summary>
        Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
            Dim strName As String = String.Empty

            If objIterator.Current.HasAttributes Then
                Dim objAttributes As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
                objAttributes.Current.MoveToFirstAttribute()
                While objAttributes.Current.MoveToNextAttribute()
                    Select Case objAttributes.Current.Name
                        Case "Text"
                            Text = objAttributes.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(objAttributes.Current.Value)
                    End Select
                End While
            End If

            If objIterator.Current.HasChildren Then
                While objIterator.MoveNext()
                    strName = objIterator.Current.Name
                    Select Case strName
                        Case "Picture"
                            Me.Picture = Utilities.ImageFromXML(objIterator.Current.Value)
                        Case "Image"
                            Me.Picture = Utilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                End While
            End If
        End Sub

        Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)

        End Sub

        ''' <summary>
        ''' A control of any type other than UItemPicture leaves the item unchanged. The caption
        ''' comes from txtCaption and the image from the control's Picture.
        ''' </summary>
        Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
            Dim objUIItem As UItemPicture
            Try
                objUIItem = CType(objUTestItem, UItemPicture)
            Catch ex As InvalidCastException
                Return
            End Try

            Text = objUIItem.txtCaption.Text
            Me.Picture = objUIItem.Picture
        End Sub

        ''' <summary>
        ''' The copy gets the same Image object, not a duplicate. Any exception returns Nothing.
        ''' </summary>
        Public Overrides Function GetCopy() As DataItem
            Try
                Dim objCopy As New ItemPicture()
                objCopy.Picture = Me.Picture
                objCopy.Text = Text
                objCopy.IsActive = IsActive
                Return objCopy
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Only the caption is passed to Utilities.PreSpellCheck, and its result is returned
        ''' unchanged.
        ''' </summary>
        Public Overrides Function SpellCheck() As Boolean
            If Utilities.PreSpellCheck(Text) Then
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace
