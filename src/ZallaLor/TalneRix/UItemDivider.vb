' User control for a divider item: it keeps no values from its data item, its SpellCheck does
' nothing, and its help button shows PictureBox1's image in a modal ExampleWindow.
Namespace ZallaLor.TalneRix
Public Class UItemDivider : Inherits UTestItem

#Region "Public Subs"

    Public Overrides Sub SetValues(ByVal objDataItem As DataItem)
        Dim objDataDivider As ItemDivider

        ' CType still throws InvalidCastException when the item is not an ItemDivider, though
        ' nothing is read from it.
        objDataDivider = CType(objDataItem, ItemDivider)

    End Sub

    Public Overrides Sub SpellCheck(ByRef spellCheckCanceled As Boolean)

    End Sub


#End Region

#Region "Public Functions"

    Private Sub ShowHelpBalloon()
        ' Let the user know what the icons mean
        Dim objHelpDialog As New ExampleWindow
        objHelpDialog.PictureBox.Image = PictureBox1.Image
        objHelpDialog.ShowDialog()
        objHelpDialog.Dispose()

    End Sub
#End Region

#Region "Event Handlers"

    Private Sub ToolStripButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonHelp.Click
        ShowHelpBalloon()
    End Sub

#End Region

End Class
End Namespace
