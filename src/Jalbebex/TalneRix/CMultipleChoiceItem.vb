' Holds a text value and a checked flag, which a new instance sets to an empty string and False.
Namespace Jalbebex.TalneRix
    Public Class CMultipleChoiceItem
        Public Text As String
        Public Checked As Boolean

        Public Sub New()
            Text = String.Empty
            Checked = False
        End Sub
    End Class
End Namespace
