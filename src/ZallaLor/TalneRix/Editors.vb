' Supplies two property-grid editors that keep fonts and colors as strings. Each converts the
' current string to a Font or Color through Utilities, opens a modal FontDialog or ColorDialog,
' and turns the dialog's value back into a string. The dialog is created on first use and kept in
' a field, so later edits reuse it. The color editor also paints a swatch of the current color in
' the grid.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design

Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Provides a mechanism for editing a font string withing a design surface.
    ''' </summary>
    Public Class EditorFont
        Inherits UITypeEditor
        Private editor As FontDialog

        Public Sub New()
            MyBase.New()
        End Sub
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' Modal style makes the property grid show a button that opens the dialog.
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If editor Is Nothing Then
                editor = New FontDialog
            End If
            Dim strFont As String = CType(value, String)
            editor.AllowVectorFonts = False
            editor.AllowSimulations = False
            editor.FontMustExist = True
            editor.ShowEffects = False
            editor.ShowColor = False
            editor.AllowScriptChange = True
            ' The dialog opens on the font parsed from the current short string.
            editor.Font = Utilities.GetFontFromShortString(strFont)
            editor.ShowDialog()
            ' The result is built from the dialog's Font after it closes, whichever button closed
            ' it.
            strFont = Utilities.GetShortStringFromFont(editor.Font)
            Return strFont
        End Function
    End Class
    ''' <summary>
    ''' Provides a mechanism for editing a color string withing a design surface.
    ''' </summary>
    Public Class EditorColor
        Inherits UITypeEditor
        Private editor As ColorDialog

        Public Sub New()
            MyBase.New()
        End Sub
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Try
                If editor Is Nothing Then
                    editor = New ColorDialog
                End If
                Dim strColor As String = CType(value, String)
                editor.Color = Utilities.GetColorFromString(strColor)
                editor.ShowDialog()
                strColor = Utilities.GetStringFromColor(editor.Color)
                Return strColor
            Catch ex As Exception
                ' Any failure while parsing or showing the dialog returns Nothing as the edited
                ' value.
                Return Nothing
            End Try
        End Function
        Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Returning True makes the grid call PaintValue to draw a preview of the value.
            Return True
        End Function
        Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
            Dim strColor As String = CType(e.Value, String)
            Dim objColor As Color = Utilities.GetColorFromString(strColor)
            Using xSolidBrush As New SolidBrush(objColor)
                ' e.Bounds is the small preview area the grid reserves next to the value.
                e.Graphics.FillRectangle(xSolidBrush, e.Bounds)
            End Using
        End Sub
    End Class
End Namespace
