' Defines the shared base for every answer-sheet item: a subclass constructor sets Type and grows
' Height as it measures its parts. Then SetLocation assigns coordinates and Draw renders them.
' Index and Key are filled in by the item collection when the item is added, not by the item
' itself.
Namespace Jalbebex.TalneRix
Public MustInherit Class CAnsShtItem
    Private m_strModuleName As String = "CAnsShtItem"
    Private _index As Integer = 0
    Private _key As String = String.Empty
    Private _type As String = String.Empty
    Private _width As Integer = 0
    Private _height As Integer = 0

    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal Value As Integer)
            _index = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal Value As String)
            _key = Value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return _type
        End Get
        Set(ByVal Value As String)
            _type = Value
        End Set
    End Property

    ''' <summary>
    ''' Height starts at 0, and subclass constructors add to it, so it holds the total vertical
    ''' space the item needs.
    ''' </summary>
    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property


    ''' <summary>
    ''' Draw relies on coordinates stored by a previous SetLocation call, so callers must position
    ''' an item before drawing it.
    ''' </summary>
    Public MustOverride Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
    Public MustOverride Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intElementSpacing As Integer, ByVal intFooterTop As Integer)

End Class
End Namespace
