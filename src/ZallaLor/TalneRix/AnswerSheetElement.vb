' Abstract base for one entry on an answer sheet: it carries a number label, a collection index
' and key, and a height that subclasses grow as they build their labels. Callers position an
' element with SetLocation before calling Draw, which paints in zoomed, offset coordinates.
Namespace ZallaLor.TalneRix
    Public MustInherit Class AnswerSheetElement
        Public NumberLabel As CLabel

#Region "Private Variables"
        Private _index As Integer
        ''' <summary>
        ''' Starts as an empty string for elements added without a key.
        ''' </summary>
        Private _key As String = String.Empty
        Private _height As Integer
#End Region

#Region "Public Properties"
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
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal Value As Integer)
                _height = Value
            End Set
        End Property
#End Region

        Public MustOverride Sub SetLocation(ByVal left As Integer, ByVal top As Integer)
        ''' <summary>
        ''' key chooses whether the answer text is painted; the subclasses show it only when key is
        ''' True.
        ''' </summary>
        Public MustOverride Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal zoom As Single, ByVal key As Boolean, ByVal leftOffset As Integer, ByVal topOffset As Integer, ByVal objStringFormat As System.Drawing.StringFormat)
    End Class
End Namespace
