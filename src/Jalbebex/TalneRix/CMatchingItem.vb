' Plain holder that pairs two public strings, Right and Match.
#Region "Imports"
#End Region

Namespace Jalbebex.TalneRix
Public Class CMatchingItem
#Region "Constructor & private variables"

    Public Sub New()


    End Sub

    ''' <summary>
    ''' Both fields start as empty strings rather than Nothing.
    ''' </summary>
    Public Right As String = String.Empty
    Public Match As String = String.Empty
#End Region

End Class
End Namespace
