' Base for every answer sheet entry: it holds an Index and Key used by AnswerSheetItemCollection,
' a Type label each subclass sets, and a Height that subclass constructors build up from zero.
' SetLocation must be called first to fix each part's page coordinates, and Draw then paints those
' parts at a zoom and offset.
Namespace ZallaLor.TalneRix
Public MustInherit Class AnswerSheetItem


#Region "Declarations"
    Private _index As Integer
    Private _key As String = String.Empty
    Private _type As String = String.Empty
    Private _width As Integer
    Private _height As Integer
#End Region

#Region "Properties"
    ''' <summary>
    ''' Set by AnswerSheetItemCollection.Add to the item's zero-based position at the moment it was
    ''' added.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return (Me._index)
        End Get

        Set(ByVal Value As Integer)
            Me._index = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Return (Me._key)
        End Get

        Set(ByVal Value As String)
            Me._key = Value
        End Set
    End Property
    Public Property Type() As String
        Get
            Return (Me._type)
        End Get

        Set(ByVal Value As String)
            Me._type = Value
        End Set
    End Property
    Public Property Height() As Integer
        Get
            Return (Me._height)
        End Get

        Set(ByVal Value As Integer)
            Me._height = Value
        End Set
    End Property
#End Region

#Region "Methods"
    Public MustOverride Sub SetLocation( _
     ByVal left As Integer, _
     ByVal top As Integer, _
     ByVal elementSpacing As Integer, _
     ByVal footerTop As Integer)

    Public MustOverride Sub Draw( _
     ByVal objGraphics As Graphics, _
     ByVal zoom As Single, _
     ByVal key As Boolean, _
     ByVal leftOffset As Integer, _
     ByVal topOffset As Integer, _
     ByVal objStringFormat As StringFormat)
#End Region

End Class
End Namespace
