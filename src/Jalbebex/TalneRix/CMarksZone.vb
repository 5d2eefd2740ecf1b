' Stores the layout of a zone as a width, a left position, a font, a color, a visibility flag and
' an alignment number, all set once in the constructor and read through Friend fields by code in
' the same assembly.
Option Strict On
Option Explicit On 
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
    Public Class CMarksZone
        Dim m_strModuleName As String = "CMarksZone"
        Friend Width As Int32 = 0
        Friend Left As Int32 = 0
        Friend Font As Font
        Friend Color As Color = Color.Black
        Friend Visible As Boolean = False
        Friend Alignment As Int32 = 0

        Public Sub New(ByVal intWidth As Int32, ByVal intLeft As Int32, _
            ByVal objFont As Font, ByVal objColor As Color, ByVal blnVisible As Boolean, _
            ByVal intAlignment As Int32)

            ' Any exception from these assignments goes to the shared handler with this module
            ' name instead of leaving the constructor.
            Try
                Me.Width = intWidth
                Me.Left = intLeft
                Me.Font = objFont
                Me.Color = objColor
                Me.Visible = blnVisible
                Me.Alignment = intAlignment
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

    End Class 'CMarksZone
End Namespace
