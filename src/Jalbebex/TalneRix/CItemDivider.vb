Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Xml
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
''' <summary>
''' Divider line between questions. It holds no text, only a line width and the active flag.
''' </summary>
Public Class CItemDivider
    Inherits CDataItem
    '************************************************************
    'LOCAL VARIABLES
    '************************************************************
    Private m_strModuleName As String = "CItemDivider"

    ''' <summary>
    ''' The width is kept as text and written to XML unchanged. Update fills it with the line
    ''' panel's height in pixels.
    ''' </summary>
    Public LineWidth As String = "1"
    Dim Divider As New CLine

    Public Sub New()
        ' Written as the Type attribute of the saved Item element.
        Type = "Divider"
    End Sub

    '*************************************************************************
    'PROCEDURE:         Save
    'PARAMETERS:        objXMLTextWriter - XML file to write to
    'RETURNS:
    'DESCRIPTION:       Saves a divider item to XML
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            ' The divider is saved as one Item element with attributes only and no child elements.
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Me.Type)
            objXMLTextWriter.WriteAttributeString("LineWidth", Me.LineWidth)
            objXMLTextWriter.WriteAttributeString("IsActive", Me.IsActive.ToString)
            objXMLTextWriter.WriteEndElement()

        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try

    End Sub

    '*************************************************************************
    'PROCEDURE:         Open
    'PARAMETERS:        objIterator - XPathIterator positioned on the item
    'RETURNS:
    'DESCRIPTION:       Loads a divider item from XML
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
        Try
            Dim strFoodName As String = String.Empty
            Dim objChild As XPathNodeIterator
            If objIterator.Current.HasAttributes Then
                objChild = objIterator.Current.SelectChildren(XPathNodeType.Element)
                objChild.Current.MoveToFirstAttribute()
                ' The loop moves before each read, so the first attribute is passed over. Save
                ' writes Type first, and the constructor already sets Type. Moving any other
                ' attribute to the front in Save would leave it unread.
                Do While (objChild.Current.MoveToNextAttribute())
                    Select Case objChild.Current.Name
                        Case "LineWidth"
                            Me.LineWidth = objChild.Current.Value
                        Case "IsActive"
                            ' Boolean.Parse accepts only True or False, in any letter case, as
                            ' written by ToString. Any other value throws, and the remaining
                            ' attributes are not read.
                            Me.IsActive = Boolean.Parse(objChild.Current.Value)
                    End Select
                Loop

            End If

            If objIterator.Current.HasChildren Then
                Do While (objIterator.MoveNext())
                    strFoodName = objIterator.Current.Name
                    Select Case strFoodName
                    End Select
                Loop
            End If

        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         OpenLegacy
    'PARAMETERS:        objIterator - XPathIterator for making recursive tree walks
    'RETURNS:
    'DESCRIPTION:       Opens old text pattern test files for conversion purposes.
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)
        Try

        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Update
    'PARAMETERS:        objUTestItem - match data item to UI item
    'RETURNS:
    'DESCRIPTION:       Update data based on user input from the UI item
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            ' A panel of another type fails the cast; the handler gets the exception and the item
            ' is left unchanged.
            Dim objUItem As UItemDivider = CType(objUTestItem, UItemDivider)

            ' A line panel 3 pixels high gives a LineWidth of "3".
            Me.LineWidth = objUItem.pnlLine.Size.Height.ToString

        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         GetCopy
    'PARAMETERS:
    'RETURNS:           CDataItem
    'DESCRIPTION:       Returns a copy of the current divider object
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Function GetCopy() As CDataItem
        Try
            ' The copy gets no Index here; Add assigns it when the copy joins a collection.
            Dim objItem As New CItemDivider
            objItem.LineWidth = LineWidth
            objItem.IsActive = Me.IsActive
            Return objItem
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
            Return Nothing
        End Try
    End Function


    Public Overrides Function SpellCheck() As Boolean
        Try
            ' There is no text to check, so the result is always False.
            Return False
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Function
End Class
End Namespace
