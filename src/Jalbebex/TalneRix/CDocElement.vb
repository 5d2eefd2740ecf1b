' Abstract base for the parts a document item is built from, such as a numbered choice; a subclass
' builds its labels and sets Height when constructed, and the owning item calls SetLocation before
' Draw.
Option Explicit On
Option Strict On


Namespace Jalbebex.TalneRix
''' <summary>
''' The CDocElement class represents an item that goes to make up any data item.
''' </summary>
Public MustInherit Class CDocElement

    Private m_strModuleName As String = "CDocElement"

    ''' <summary>
    ''' CChoiceElement assigns this only when its number string is non-empty.
    ''' </summary>
    Public NumberLabel As CLabel
    Public Labels As CLabelCollection = New CLabelCollection

    Private _index As Int32 = 0
    Private _key As String = String.Empty
    ''' <summary>
    ''' Starts at zero; CChoiceElement adds its text label height, and CDocTrueFalse may raise it to
    ''' match the taller element of a side-by-side pair.
    ''' </summary>
    Private _height As Int32

    Public MustOverride Sub SetLocation(ByVal intLeft As Int32, ByVal intTop As Int32)
    Public MustOverride Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)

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

    Public Property Height() As Int32
        Get
            Return _height
        End Get
        Set(ByVal value As Int32)
            _height = value
        End Set
    End Property

End Class
End Namespace
