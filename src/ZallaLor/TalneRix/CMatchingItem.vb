' Holds one pair of public strings, each starting empty rather than Nothing.
Namespace ZallaLor.TalneRix
    'Represents a matching item
    Public Class CMatchingItem
#Region " Members "
        Public Right As String = String.Empty
        Public Match As String = String.Empty
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Does no setup, so both fields keep their empty initial values.
        ''' </summary>
        Public Sub New()
            ' Do Nothing
        End Sub
#End Region
    End Class
End Namespace
