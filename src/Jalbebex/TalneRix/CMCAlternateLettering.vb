' Carries three settings that are passed together to its constructor: a style name, a maximum item
' count and an even-item flag, held in Friend fields that only code in this assembly can read; the
' style defaults to Standard.
Namespace Jalbebex.TalneRix
    Public Class CMCAlternateLettering
        Dim m_strModuleName As String = "CMCAlternateLettering"
        Friend Style As String = "Standard"
        Friend MaxItems As Int32 = 0
        Friend EvenItem As Boolean = False

        Public Sub New(ByVal strStyle As String, ByVal intMaxItems As Int32, ByVal blnEvenItem As Boolean)
            Try
                Me.Style = strStyle
                Me.MaxItems = intMaxItems
                Me.EvenItem = blnEvenItem
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class 'CMCAlternateLettering
End Namespace
