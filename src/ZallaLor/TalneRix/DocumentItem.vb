' Base for every item placed in the document. It gives each item a Type name, a Height filled in
' by the subclass constructor, a StartNewPage flag, and the Index and Key that
' CDocumentItemCollection.Add sets. Subclasses must store positions through SetLocation before
' Draw paints them.
Namespace ZallaLor.TalneRix
Public MustInherit Class DocumentItem

    Private _index As Integer
    Private _key As String = String.Empty
    Private _type As String = String.Empty
    Private _height As Integer
    Private _startnewpage As Boolean

    Public MustOverride Sub Draw _
                        (ByVal objGraphics As Graphics, _
                        ByVal zoom As Single, _
                        ByVal key As Boolean, _
                        ByVal leftOffset As Integer, _
                        ByVal topOffset As Integer, _
                        ByVal objStringFormat As StringFormat)

    Public MustOverride Sub SetLocation _
                        (ByVal left As Integer, _
                         ByVal top As Integer, _
                         ByVal elementSpacing As Integer, _
                         ByVal footerTop As Integer)

    Public Property Index() As Integer
        Get
            Return Me._index
        End Get
        Set(ByVal Value As Integer)
            Me._index = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return Me._key
        End Get
        Set(ByVal Value As String)
            Me._key = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text set by subclasses, such as "True False" in DocTrueFalse.
    ''' </summary>
    Public Property Type() As String
        Get
            Return Me._type
        End Get
        Set(ByVal Value As String)
            Me._type = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by subclass constructors to the item's full height; DocTrueFalse, for example, sums its
    ''' labels, padding, picture and choices into it.
    ''' </summary>
    Public Property Height() As Integer
        Get
            Return Me._height
        End Get
        Set(ByVal Value As Integer)
            Me._height = Value
        End Set
    End Property

    Public Property StartNewPage() As Boolean
        Get
            Return Me._startnewpage
        End Get
        Set(ByVal Value As Boolean)
            Me._startnewpage = Value
        End Set
    End Property

End Class
End Namespace
