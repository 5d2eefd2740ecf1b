' Holds the common data for one question item: index, key, type, question number, text, marks, an
' active flag and a public image. It also declares overridable save, open, legacy-open, update,
' copy, spell-check and randomize members. In this class those members do nothing or return a
' default value.
Imports System.Xml

Namespace ZallaLor.TalneRix
Public Class DataItem

    Public QuestionImage As Image

    Private _index As Integer
    Private _key As String = String.Empty
    Private _type As String = String.Empty
    Private _questionNumber As String = String.Empty
    Private _text As String = ""
    ''' <summary>
    ''' Marks is stored as text rather than a number, and a new item starts at "1".
    ''' </summary>
    Private _marks As String = "1"
    ''' <summary>
    ''' A new item starts active.
    ''' </summary>
    Private _isactive As Boolean = True

    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            _index = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal value As String)
            _key = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return _type
        End Get
        Set(ByVal value As String)
            _type = value
        End Set
    End Property

    Public Property QuestionNumber() As String
        Get
            Return _questionNumber
        End Get
        Set(ByVal value As String)
            _questionNumber = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    Public Property Marks() As String
        Get
            Return _marks
        End Get
        Set(ByVal value As String)
            _marks = value
        End Set
    End Property

    Public Property IsActive() As Boolean
        Get
            Return _isactive
        End Get
        Set(ByVal value As Boolean)
            _isactive = value
        End Set
    End Property

    ''' <summary>
    ''' The writer is passed ByRef, so an override could replace the caller's writer object, not
    ''' just write to it.
    ''' </summary>
    Public Overridable Sub Save(ByRef objXmlTextWriter As XmlTextWriter)

    End Sub

    Public Overridable Sub Open(ByVal objIterator As XPath.XPathNodeIterator)

    End Sub

    Public Overridable Sub OpenLegacy(ByVal objIterator As XPath.XPathNodeIterator)

    End Sub

    Public Overridable Sub Update(ByVal objUTestItem As UTestItem)

    End Sub

    ''' <summary>
    ''' The base version returns Nothing, so copying a plain DataItem yields no object.
    ''' </summary>
    Public Overridable Function GetCopy() As DataItem
        Return Nothing
    End Function

    ''' <summary>
    ''' With no Return statement, the base version yields False, the Boolean default.
    ''' </summary>
    Public Overridable Function SpellCheck() As Boolean

    End Function

    Public Overridable Sub Randomize()

    End Sub

End Class
End Namespace
