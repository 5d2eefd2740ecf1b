' Bundles the width, left position, font, colour, visibility and alignment of a marks area. Its
' only constructor assigns every field, so the initializer defaults are always replaced.
Namespace ZallaLor.TalneRix
Public Class MarksZone

    Friend Width As Integer = 0
    Friend Left As Integer = 0
    Friend Font As Font
    Friend Color As Color = Color.Black
    Friend Visible As Boolean = False
    Friend Alignment As Integer = 0

    Sub New(ByVal width As Integer, ByVal left As Integer, ByVal objFont As Font, ByVal objColor As Color, ByVal visible As Boolean, ByVal alignment As Integer)
        Me.Width = width
        Me.Left = left
        Me.Font = objFont
        Me.Color = objColor
        Me.Visible = visible
        Me.Alignment = alignment
    End Sub


End Class
End Namespace
