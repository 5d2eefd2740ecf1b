Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Xml
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
''' <summary>
''' Instructions block of a test, holding only its text and the active flag.
''' </summary>
Public Class CItemInstructions
    Inherits CDataItem
    '************************************************************
    'LOCAL VARIABLES
    '************************************************************
    Private m_strModuleName As String = "CItemInstructions"

    Public Sub New()
        MyBase.New()
        Type = "Instructions"
    End Sub

    '*************************************************************************
    'PROCEDURE:         Save
    'PARAMETERS:        objXMLTextWriter - XML file to write to
    'RETURNS:
    'DESCRIPTION:       Saves an instructions item to XML
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            ' Saved as a single Item element with attributes only, so Open has no child elements
            ' to read for it.
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Me.Type)
            objXMLTextWriter.WriteAttributeString("Text", Me.Text)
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
    'DESCRIPTION:       Loads an instructions item from XML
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
                ' The loop moves before each read, so the first attribute, Type, is passed over;
                ' the constructor sets Type instead.
                Do While (objChild.Current.MoveToNextAttribute())
                    Select Case objChild.Current.Name
                        Case "Text"
                            Me.Text = objChild.Current.Value
                        Case "IsActive"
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
        ' Reads an instruction text from the older file layout.
        Try
            Dim lngCount As Integer = 0
            Dim strTemp As String = String.Empty

            'Open from XML.
            objIterator.Current.MoveToNextAttribute()
            strTemp = objIterator.Current.Value

            ' Returns from the attribute to the element, then moves to its first child before the
            ' child elements are selected.
            objIterator.Current.MoveToParent()
            objIterator.Current.MoveToFirstChild()

            ' The parameter is ByVal, so this reassignment does not replace the caller's iterator
            ' variable.
            objIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
            Do While (objIterator.MoveNext())
                objIterator.Current.MoveToFirstAttribute()
                ' The value comes from each child's second attribute. If a child has only one
                ' attribute, the move fails and the navigator stays on the first attribute, whose
                ' value is read instead.
                objIterator.Current.MoveToNextAttribute()
                ' Only the first child sets Text; later children are walked but ignored. With
                ' three children, Text comes from the first and lngCount ends at 3.
                If lngCount = 0 Then
                    Text = objIterator.Current.Value
                End If
                ' Moves back from the attribute to the child element before MoveNext looks for the
                ' next sibling.
                objIterator.Current.MoveToParent()
                lngCount = lngCount + 1
            Loop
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
            ' A panel of another type fails the cast, and the text is left unchanged.
            Dim objUItem As UItemInstructions = CType(objUTestItem, UItemInstructions)

            Me.Text = objUItem.txtInstructions.Text
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         GetCopy
    'PARAMETERS:
    'RETURNS:           CDataItem
    'DESCRIPTION:       Returns a copy of the current instruction object
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objItem As New CItemInstructions
            objItem.Text = Text
            objItem.IsActive = Me.IsActive
            Return objItem
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
            Return Nothing
        End Try
    End Function

    Public Overrides Function SpellCheck() As Boolean
        Try
            ' On a handled exception the function ends without a Return and yields False.
            If MUtilities.PreSpellCheck(Me.Text) Then Return True

            Return False
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Function
End Class
End Namespace
