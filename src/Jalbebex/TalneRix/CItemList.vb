Option Strict On
Option Explicit On


Imports System.IO
Imports System.Xml
Imports System.Xml.XPath


Namespace Jalbebex.TalneRix
''' <summary>
''' List question holding the question text, the marks, up to 15 list entries and an optional image.
''' </summary>
Public Class CItemList
    Inherits CDataItem
    '************************************************************
    'LOCAL VARIABLES
    '************************************************************
    Private m_strModuleName As String = "CItemList"    'Name of module for exception tracking

    ''' <summary>
    ''' An upper bound of 14 gives 15 slots, numbered 0 to 14. The constructor, Update and
    ''' SpellCheck all assume this size.
    ''' </summary>
    Public ListItems(14) As String    'Options field that holds information from the user on any predetermined choices they place here.  They will be in Word-Bank format.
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
        Try
            Type = "List"
            'Initialize all values to emptystring.
            Dim i As Integer = 0
            ' Every slot starts as an empty string, so Save's Trim never meets Nothing.
            For i = 0 To 14
                ListItems(i) = String.Empty
            Next
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Save
    'PARAMETERS:        objXMLTextWriter - XML file to write to
    'RETURNS:
    'DESCRIPTION:       Saves a list test question on disk
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            Dim i As Integer = 0
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Me.Type)
            objXMLTextWriter.WriteAttributeString("Text", Me.Text)

            objXMLTextWriter.WriteAttributeString("Marks", Me.Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", Me.IsActive.ToString)

            objXMLTextWriter.WriteStartElement("ListItems")
            For i = 0 To Me.ListItems.Length - 1
                ' Blank and whitespace-only slots are skipped, and slot positions are not saved,
                ' so gaps close on reload. For example, entries in slots 0 and 5 come back in
                ' slots 0 and 1.
                If ListItems(i).Trim <> String.Empty Then
                    objXMLTextWriter.WriteStartElement("ListItem")
                    ' The entry is written untrimmed; Trim is used only for the emptiness test.
                    objXMLTextWriter.WriteAttributeString("Text", Me.ListItems(i))
                    objXMLTextWriter.WriteEndElement()
                End If
            Next
            objXMLTextWriter.WriteEndElement()

            objXMLTextWriter.WriteStartElement("QuestionImage")
            If Me.QuestionImage IsNot Nothing Then MUtilities.ImageToXML(Me.QuestionImage, objXMLTextWriter)
            objXMLTextWriter.WriteEndElement()

            objXMLTextWriter.WriteEndElement()

        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Open
    'PARAMETERS:        objIterator - XPathIterator positioned on the item
    'RETURNS:
    'DESCRIPTION:       Loads a list test item from XML
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '02/20  2.1  1)Modified to open from XML
    '*************************************************************************
    Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
        Try
            Dim i As Integer = 0
            Dim strFoodName As String = String.Empty
            Dim objChild As XPathNodeIterator
            Dim objElement As XPathNodeIterator
            If objIterator.Current.HasAttributes Then
                objChild = objIterator.Current.SelectChildren(XPathNodeType.Element)
                objChild.Current.MoveToFirstAttribute()
                ' The loop moves before each read, so the first attribute, Type, is passed over.
                Do While (objChild.Current.MoveToNextAttribute())
                    Select Case objChild.Current.Name
                        Case "Text"
                            Me.Text = objChild.Current.Value
                        Case "Marks"
                            Me.Marks = objChild.Current.Value
                        Case "IsActive"
                            Me.IsActive = Boolean.Parse(objChild.Current.Value)
                    End Select
                Loop
            End If

            If objIterator.Current.HasChildren Then
                Do While (objIterator.MoveNext())
                    strFoodName = objIterator.Current.Name
                    Select Case strFoodName
                        Case "ListItems"
                            'Retrieve question options.
                            objElement = objIterator.Current.SelectChildren(XPathNodeType.Element)
                            Do While (objElement.MoveNext())
                                ' Each entry is read from its first attribute, which Save writes
                                ' as Text.
                                objElement.Current.MoveToFirstAttribute()
                                ' Entries fill the slots from 0 in file order. A sixteenth
                                ' ListItem element overruns the array; the exception is handled,
                                ' and later children such as QuestionImage are not read.
                                Me.ListItems(i) = objElement.Current.Value
                                objElement.Current.MoveToParent()
                                i = i + 1
                            Loop
                        Case "QuestionImage"
                            Me.QuestionImage = MUtilities.ImageFromXML(objIterator.Current.Value)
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
    End Sub

    '*************************************************************************
    'PROCEDURE:         Update
    'PARAMETERS:        objUTestItem - Item interface to pull data from
    'RETURNS:
    'DESCRIPTION:       Update data based on user input from the UI item
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            Dim objUItem As UItemList = CType(objUTestItem, UItemList)

            Me.Text = objUItem.txtQuestion.Text

            Me.Marks = objUItem.txtMarks.Text
            ' Text boxes 1 to 15 map to slots 0 to 14. Every slot is overwritten, including those
            ' left blank.
            Me.ListItems(0) = objUItem.txtListItem1.Text
            Me.ListItems(1) = objUItem.txtListItem2.Text
            Me.ListItems(2) = objUItem.txtListItem3.Text
            Me.ListItems(3) = objUItem.txtListItem4.Text
            Me.ListItems(4) = objUItem.txtListItem5.Text
            Me.ListItems(5) = objUItem.txtListItem6.Text
            Me.ListItems(6) = objUItem.txtListItem7.Text
            Me.ListItems(7) = objUItem.txtListItem8.Text
            Me.ListItems(8) = objUItem.txtListItem9.Text
            Me.ListItems(9) = objUItem.txtListItem10.Text
            Me.ListItems(10) = objUItem.txtListItem11.Text
            Me.ListItems(11) = objUItem.txtListItem12.Text
            Me.ListItems(12) = objUItem.txtListItem13.Text
            Me.ListItems(13) = objUItem.txtListItem14.Text
            Me.ListItems(14) = objUItem.txtListItem15.Text
            Me.QuestionImage = objUItem.QuestionImage
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         GetCopy
    'PARAMETERS:
    'RETURNS:
    'DESCRIPTION:       Copies current object and returns it
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objItem As New CItemList
            objItem.Text = MyBase.Text
            objItem.Marks = Marks
            ' The copy keeps its own array, so changing a slot in one item does not change the
            ' other.
            System.Array.Copy(ListItems, objItem.ListItems, ListItems.Length)
            objItem.QuestionImage = QuestionImage
            objItem.IsActive = Me.IsActive
            Return objItem
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
            Return Nothing
        End Try
    End Function


    Public Overrides Function SpellCheck() As Boolean
        Try

            Dim i As Integer = 0
            If MUtilities.PreSpellCheck(Me.Text) Then Return True

            ' Checks every slot, blank ones included, and stops at the first for which
            ' PreSpellCheck returns True.
            For i = 0 To 14
                If MUtilities.PreSpellCheck(ListItems(i)) Then Return True
            Next

            Return False
        Catch excep As Exception
            ' After a handled exception the function ends without a Return, so it yields False.
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Function
End Class
End Namespace
