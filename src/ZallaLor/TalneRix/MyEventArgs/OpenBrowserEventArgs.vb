' Carries a Uri to the handlers of an event; the constructor stores it, and handlers can read or
' replace it through Url.
Option Explicit On
Option Strict On

Namespace ZallaLor.TalneRix.MyEventArgs
    ''' <summary>
    ''' Open URL event arguments
    ''' </summary>
    Public Class OpenBrowserEventArgs
        Inherits EventArgs

        Private _url As Uri

        Public Property Url() As Uri
            Get
                Return _url
            End Get
            Set(ByVal Value As Uri)
                _url = Value
            End Set
        End Property

        Public Sub New(ByVal address As Uri)
            _url = address
        End Sub
    End Class
End Namespace
