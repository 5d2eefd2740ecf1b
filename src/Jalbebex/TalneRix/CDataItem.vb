' Holds the shared data of one item as plain properties with defaults, plus overridable hooks for
' XML save and load, update, copy, spell check and randomize; in this class each hook does
' nothing, GetCopy returns Nothing and SpellCheck returns False.
Namespace Jalbebex.TalneRix
    Public Class CDataItem
        Private m_strModuleName As String = "CDataItem"
        Public QuestionImage As Image
        Public Property Index As Int32 = 0
        Public Property Key As String = String.Empty
        Public Property Type As String = String.Empty
        Public Property QuestionNumber As String = String.Empty
        Public Property Text As String = String.Empty
        ''' <summary>
        ''' Marks is kept as a string, not a number, and starts as one mark.
        ''' </summary>
        Public Property Marks As String = "1"
        Public Property IsActive As Boolean = True

        Public Sub New()
        End Sub 'New

        Public Overridable Sub Save(ByRef objXMLTextWriter As System.Xml.XmlTextWriter)
        End Sub
        Public Overridable Sub Open(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        End Sub
        Public Overridable Sub OpenLegacy(ByVal objIterator As System.Xml.XPath.XPathNodeIterator)
        End Sub
        Public Overridable Sub Update(ByVal objUTestItem As UTestItem)
        End Sub
        Public Overridable Function GetCopy() As CDataItem
            Return Nothing
        End Function
        Public Overridable Function SpellCheck() As Boolean
            Return False
        End Function
        Public Overridable Sub Randomize()
        End Sub

    End Class 'CDataItem
End Namespace
