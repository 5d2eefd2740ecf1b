' Dialog whose close button click simply closes the form.
Namespace ZallaLor.TalneRix
Public Class Diagram

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
End Namespace
