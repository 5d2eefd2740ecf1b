' Event data carrying one URL string. It is set through the only constructor, and handlers can
' read or replace it through the URL property.
Option Strict Off
Option Explicit On

Namespace Jalbebex.TalneRix.MyEventArgs

    Public Class OpenBrowswerEventArgs
        Inherits System.EventArgs
        Private _url As String = String.Empty

        Public Property URL() As String
            Get
                Return _url
            End Get
            Set(ByVal Value As String)
                _url = Value
            End Set
        End Property

        Public Sub New(ByVal strURL As String)
            _url = strURL
        End Sub
    End Class


End Namespace
