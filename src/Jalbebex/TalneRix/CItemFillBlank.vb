Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Xml
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
''' <summary>
''' Fill-in-the-blank question holding the question text, the answer, the marks, a word bank and an
''' optional image.
''' </summary>
Public Class CItemFillBlank
    Inherits CDataItem
    '************************************************************
    'LOCAL VARIABLES
    '************************************************************
    Private m_strModuleName As String = "CItemFillBlank"

    ''' <summary>
    ''' The ListBox serves only as a list of words. Because it is a reference type, assigning it to
    ''' another field shares the same list.
    ''' </summary>
    Public Words As ListBox = New ListBox    'List of word banks to complete question

    Private _answer As String = String.Empty
    Private _numberOfLines As Integer = 0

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
        MyBase.New()
        Type = "Fill-in-the-Blanks"
    End Sub


    '*************************************************************************
    'PROCEDURE:         Save
    'PARAMETERS:        objXMLTextWriter - XML file to write to
    'RETURNS:
    'DESCRIPTION:       Saves a fill in the blank object to disk.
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
            objXMLTextWriter.WriteAttributeString("Answer", Me.Answer)
            ' Marks is written as text, with no check that it is a number.
            objXMLTextWriter.WriteAttributeString("Marks", Me.Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", Me.IsActive.ToString)

            ' All attributes above must be written before this child element starts. An attribute
            ' written after this point would go on Words instead of Item.
            objXMLTextWriter.WriteStartElement("Words")
            For i = 0 To Words.Items.Count - 1

                ' Empty words are left out, so a reopened item can hold fewer words than were
                ' saved.
                If Words.Items(i).ToString <> String.Empty Then
                    objXMLTextWriter.WriteStartElement("Word")
                    objXMLTextWriter.WriteAttributeString("Value", Words.Items(i).ToString)
                    objXMLTextWriter.WriteEndElement()
                End If
            Next
            objXMLTextWriter.WriteEndElement()

            ' The element is written even when there is no image, so every saved item carries it.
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
    'DESCRIPTION:       Opens a fill in the blank object on disk
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '02/22  2.1  1) Modified routine to load options from XML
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
                ' As in the other items, the loop moves before it reads, so the first attribute,
                ' Type, is passed over.
                Do While (objChild.Current.MoveToNextAttribute())
                    Select Case objChild.Current.Name
                        Case "Text"
                            Me.Text = objChild.Current.Value
                        Case "Answer"
                            Me.Answer = objChild.Current.Value
                        Case "Marks"
                            Me.Marks = objChild.Current.Value
                        Case "IsActive"
                            Me.IsActive = Boolean.Parse(objChild.Current.Value)
                    End Select
                Loop
            End If

            If objIterator.Current.HasChildren Then
                ' This advances the iterator that was passed in, not a clone of it.
                Do While (objIterator.MoveNext())
                    strFoodName = objIterator.Current.Name
                    Select Case strFoodName
                        Case "Words"
                            objElement = objIterator.Current.SelectChildren(XPathNodeType.Element)
                            Do While (objElement.MoveNext())
                                ' Each word is read from its first attribute, which Save writes as
                                ' Value.
                                objElement.Current.MoveToFirstAttribute()
                                ' Words are appended without clearing the list first, so opening
                                ' into an item that already has words adds to them.
                                Words.Items.Add(objElement.Current.Value.ToString)
                                ' Moves back from the attribute to the Word element before the
                                ' iterator steps to the next sibling.
                                objElement.Current.MoveToParent()
                                i = i + 1
                            Loop
                        Case "QuestionImage"
                            ' Value is the element's full text content.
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
            ' A panel of another type fails the cast; the exception is handled and nothing is
            ' changed.
            Dim objUItem As UItemFillBlank = CType(objUTestItem, UItemFillBlank)

            Me.Text = objUItem.txtQuestion.Text
            Me.Answer = objUItem.txtAnswer.Text

            Me.Marks = objUItem.txtMarks.Text
            Me.Words = objUItem.Words
            Me.QuestionImage = objUItem.QuestionImage
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         GetCopy
    'PARAMETERS:
    'RETURNS:           CDataItem
    'DESCRIPTION:       Returns a copy of the current fill in the blank object
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Overrides Function GetCopy() As CDataItem
        Try
            Dim objItem As New CItemFillBlank
            objItem.Text = Me.Text
            objItem.Answer = Me.Answer
            ' The copy gets its own ListBox holding the same words, so words added to either item
            ' appear only in that item.
            objItem.Words.Items.AddRange(Me.Words.Items)
            objItem.Marks = Me.Marks
            objItem.IsActive = Me.IsActive
            objItem.QuestionImage = Me.QuestionImage

            Return objItem
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
            Return Nothing
        End Try
    End Function


    Public Overrides Function SpellCheck() As Boolean
        Try
            ' Only the question text is checked; the answer and the word bank are not.
            If MUtilities.PreSpellCheck(Me.Text) Then Return True
            Return False
        Catch excep As Exception
            ' After a handled exception the function ends without a Return, so it yields False.
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Function
End Class
End Namespace
