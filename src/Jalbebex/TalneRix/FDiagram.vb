Namespace Jalbebex.TalneRix
Public Class FDiagram

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The button's DialogResult closes the form only under ShowDialog; this also closes it
        ' when modeless.
        Me.Close()
    End Sub
End Class
End Namespace
