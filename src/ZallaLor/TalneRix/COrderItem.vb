' Pairs a text with an order string; both start empty, never Nothing.
Imports System.Drawing.Printing

Namespace ZallaLor.TalneRix
Public Class COrderItem
    Public Text As String
    Public Order As String

    Sub New()
        Me.Text = String.Empty
        Me.Order = String.Empty
    End Sub
End Class
End Namespace
