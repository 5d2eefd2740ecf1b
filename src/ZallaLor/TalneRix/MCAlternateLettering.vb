' Holds a lettering style name, an item limit and an even-item flag; its one constructor sets all
' three.
Namespace ZallaLor.TalneRix
Public Class MCAlternateLettering
    Friend Style As String = "Standard"
    Friend MaxItems As Integer
    Friend EvenItem As Boolean

    Sub New(ByVal style As String, ByVal maxItems As Integer, ByVal evenItem As Boolean)
        Me.Style = style
        Me.MaxItems = maxItems
        Me.EvenItem = evenItem
    End Sub

End Class
End Namespace
