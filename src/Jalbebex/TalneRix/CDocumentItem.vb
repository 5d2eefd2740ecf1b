' Abstract base for each item laid out on a test page, such as a section title, a short answer or
' a true/false question. A subclass builds its labels, lines and pictures in its constructor and
' stores the total Height there. SetLocation then places them from the item's top-left point and
' the element spacing, and Draw renders them with the margin offsets and zoom. For short answers,
' blnKey draws the answer text instead of the answer lines.
Option Explicit On
Option Strict On


Namespace Jalbebex.TalneRix
    ''' <summary>
    ''' The CDocumentItem class represents a class element that contains all the necessary rendering data.
    ''' </summary>
    Public MustInherit Class CDocumentItem

        Private m_strModuleName As String = "CDocumentItem"

        ''' <summary>
        ''' CDocumentItemCollection.Add assigns this as Count - 1 at insertion; it is not updated
        ''' when earlier items are removed.
        ''' </summary>
        Private _index As Int32 = 0
        Private _key As String = String.Empty
        Private _type As String = String.Empty
        ''' <summary>
        ''' Total vertical space in pixels, set by the subclass constructor; for example, a section
        ''' title adds its text label height.
        ''' </summary>
        Private _height As Int32 = 0
        Private _startnewpage As Boolean = False

        Public MustOverride Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)
        Public MustOverride Sub SetLocation(ByVal intLeft As Int32, ByVal intTop As Int32, ByVal intElementSpacing As Int32, ByVal intFooterTop As Int32)

        Public Property Index() As Int32
            Get
                Return _index
            End Get
            Set(ByVal value As Int32)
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

        Public Property Height() As Int32
            Get
                Return _height
            End Get
            Set(ByVal value As Int32)
                _height = value
            End Set
        End Property

        Public Property StartNewPage() As Boolean
            Get
                Return _startnewpage
            End Get
            Set(ByVal value As Boolean)
                _startnewpage = value
            End Set
        End Property

    End Class
End Namespace
