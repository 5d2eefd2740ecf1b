' Pairs one choice's text with its checked state.
Namespace ZallaLor.TalneRix
    Public Class CMultipleChoiceItem
        ''' <summary>
        ''' Starts as an empty string, not Nothing.
        ''' </summary>
        Public Text As String = String.Empty
        Public Checked As Boolean
    End Class
End Namespace
