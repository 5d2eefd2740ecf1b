' Shows a block of instructions as one text label built to the column width: the constructor
' creates the label and takes its height, SetLocation puts it at the given corner, and Draw paints
' it.
Option Explicit On
Imports System.Drawing.Printing
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class CDocInstructions
    Inherits CDocumentItem


    ''' <summary>
    ''' Passed to HandleException so reported errors name this class.
    ''' </summary>
    Private m_strModuleName As String = "CDocInstructions"

    Public TextLabel As CLabel

    Public Sub New( _
        ByVal objDataItem As CDataItem, _
        ByVal intColumnWidth As Integer, _
        ByVal objFont As Font, _
        ByVal objColor As Color)

        Try

            Me.Type = "Instructions"

            Dim objItem As CItemInstructions = CType(objDataItem, CItemInstructions)



            'Create the text label
            Me.TextLabel = New CLabel(objItem.Text, objFont, objColor, intColumnWidth)

            ' The item height is the label's height alone, with no element spacing added.
            Me.Height = Me.TextLabel.Height

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub   'New

    ''' <summary>
    ''' Spacing and footer arguments are not used; the label goes exactly at (intLeft, intTop).
    ''' </summary>
    Public Overrides Sub SetLocation( _
        ByVal intLeft As Integer, _
        ByVal intTop As Integer, _
        ByVal intElementSpacing As Integer, _
        ByVal intFooterTop As Integer)

        Try

            'Set the location of the text label
            Me.TextLabel.Left = intLeft
            Me.TextLabel.Top = intTop

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub 'SetLocation 

    ''' <summary>
    ''' blnKey is ignored, so instructions look the same on question sheets and keys.
    ''' </summary>
    Public Overrides Sub Draw( _
        ByVal objGraphics As Graphics, _
        ByVal sngZoom As Single, _
        ByVal blnKey As Boolean, _
        ByVal intLeftOffset As Integer, _
        ByVal intTopOffset As Integer, _
        ByVal objStringFormat As StringFormat)

        Try

            'Draw the text label
            Me.TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

        Catch Ex As Exception

            HandleException(Me.m_strModuleName, Ex)

        End Try

    End Sub 'Draw

End Class 'CDocInstructions
End Namespace
