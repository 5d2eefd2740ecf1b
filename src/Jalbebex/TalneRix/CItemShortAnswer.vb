' Holds a short-answer question: the inherited Text and Marks, an expected Answer, a NumberOfLines
' count and an optional question image. Save writes all of these to one Item element with a
' QuestionImage child, and Open reads them back by attribute name. OpenLegacy instead reads an
' older layout by attribute position. Update takes the values from the UItemShortAnswer form, and
' GetCopy clones them while sharing the image.
Option Strict On
Imports System.Xml
Imports System.Xml.XPath
Namespace Jalbebex.TalneRix
Public Class CItemShortAnswer
    Inherits CDataItem
    ''' <summary>
    ''' Module label passed to MExceptionHandler with each caught exception.
    ''' </summary>
    Private m_strModuleName As String = "CItemShortAnswer"
    Private _answer As String = String.Empty
    ''' <summary>
    ''' Stays 0 until Open, OpenLegacy or Update assigns a parsed value.
    ''' </summary>
    Private _numberOfLines As Integer = 0

    Public Property Answer() As String
        Get
            Return _answer
        End Get
        Set(ByVal value As String)
            _answer = value
        End Set
    End Property
    Public Property NumberOfLines() As Integer
        Get
            Return _numberOfLines
        End Get
        Set(ByVal value As Integer)
            _numberOfLines = value
        End Set
    End Property

    Public Sub New()
        Type = "Short Answer"
    End Sub
    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
        Try
            objXMLTextWriter.WriteStartElement("Item")
            objXMLTextWriter.WriteAttributeString("Type", Type)
            objXMLTextWriter.WriteAttributeString("Text", Text)
            objXMLTextWriter.WriteAttributeString("Answer", Answer)
            ' Written as the integer's text under the name Lines, which is the name Open matches,
            ' not NumberOfLines.
            objXMLTextWriter.WriteAttributeString("Lines", NumberOfLines.ToString)
            objXMLTextWriter.WriteAttributeString("Marks", Marks)
            objXMLTextWriter.WriteAttributeString("IsActive", IsActive.ToString)
            ' The QuestionImage element is written even when empty, and ImageToXML fills it only
            ' when an image is set.
            objXMLTextWriter.WriteStartElement("QuestionImage")
            If Not QuestionImage Is Nothing Then
                Call MUtilities.ImageToXML(QuestionImage, objXMLTextWriter)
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
                ' The loop advances before its first test, so the first attribute, Type in Save's
                ' order, is never matched.
                objElementIterator.Current.MoveToFirstAttribute()
                Dim strLines As String
                Do While objElementIterator.Current.MoveToNextAttribute
                    Select Case objElementIterator.Current.Name
                        Case "Text"
                            Text = objElementIterator.Current.Value
                        Case "Answer"
                            Answer = objElementIterator.Current.Value
                        Case "Lines"
                            strLines = objElementIterator.Current.Value
                            ' Integer.Parse throws on text that is not a whole number within
                            ' Integer range; the Catch then leaves Marks, IsActive and the
                            ' question image unread, since they come later.
                            NumberOfLines = Integer.Parse(strLines)
                        Case "Marks"
                            Marks = objElementIterator.Current.Value
                        Case "IsActive"
                            IsActive = Boolean.Parse(objElementIterator.Current.Value)
                    End Select
                Loop
            End If

            If objIterator.Current.HasChildren Then
                While objIterator.MoveNext
                    strElement = objIterator.Current.Name
                    Select Case strElement
                        Case "QuestionImage"
                            QuestionImage = MUtilities.ImageFromXML(objIterator.Current.Value)
                    End Select
                End While
            End If
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)
        Try
            Dim intTextCounter As Integer = 0
            ' OpenLegacy works by position, not name: it expects the navigator on an attribute
            ' whose next two attributes are the answer and then the line count.
            objIterator.Current.MoveToNextAttribute()
            Answer = objIterator.Current.Value
            objIterator.Current.MoveToNextAttribute()
            NumberOfLines = Integer.Parse(objIterator.Current.Value)
            objIterator.Current.MoveToParent()
            ' Back on the element, the navigator moves to its first child, and the parameter is
            ' replaced by an iterator over that child's element children; reassigning the ByVal
            ' parameter does not change the caller's variable.
            objIterator.Current.MoveToFirstChild()
            objIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
            Do While objIterator.MoveNext()
                objIterator.Current.MoveToFirstAttribute()
                objIterator.Current.MoveToNextAttribute()
                ' Each child's second attribute is reached, but only the first child's value
                ' becomes Text; with three children, the later two are counted and ignored.
                If intTextCounter = 0 Then
                    Text = objIterator.Current.Value()
                End If
                objIterator.Current.MoveToParent()
                intTextCounter = intTextCounter + 1
            Loop
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
        Try
            Dim objShortAnswer As UItemShortAnswer = CType(objUTestItem, UItemShortAnswer)
            Text = objShortAnswer.txtQuestion.Text
            Answer = objShortAnswer.txtAnswer.Text
            ' Text and Answer are already assigned when this Parse runs, so a non-numeric line
            ' count throws into the Catch with those two updated but Marks and QuestionImage
            ' unchanged.
            NumberOfLines = Integer.Parse(objShortAnswer.updnAnswerLines.Text)
            Marks = objShortAnswer.txtMarks.Text
            QuestionImage = objShortAnswer.QuestionImage
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
        End Try
    End Sub
    Public Overrides Function GetCopy() As CDataItem
        Try
            ' The copy shares the QuestionImage object with the original, while the strings and
            ' the line count are plain assignments.
            Dim objCopy As New CItemShortAnswer
            objCopy.Text = Text
            objCopy.Answer = Answer
            objCopy.NumberOfLines = NumberOfLines
            objCopy.Marks = Marks
            objCopy.IsActive = IsActive
            objCopy.QuestionImage = QuestionImage
            Return objCopy
        Catch e As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, e)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Checks the question first and then the answer, returning True on the first PreSpellCheck
    ''' hit; otherwise it yields the default False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean
        Try
            If MUtilities.PreSpellCheck(Text) Then
                Return True
            End If
            If MUtilities.PreSpellCheck(Answer) Then
                Return True
            End If
        Catch ex As Exception
            Call MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Function
End Class
End Namespace
