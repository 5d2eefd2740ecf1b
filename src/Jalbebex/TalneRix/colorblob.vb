' Lays out and draws answer-sheet rows, an answer box, and property-grid editors that edit fonts
' and colours stored as strings. The two element classes each combine a number label from their
' base class, a text label and an underline: the constructor measures the text and adds its height
' to the element's Height, SetLocation computes every part's coordinates from one top-left point,
' and Draw paints number and underline always and the text only when asked. SetLocation must
' therefore run after construction and before Draw. CAnswerBox sizes itself from a label built at
' the box's own position, and the two UITypeEditor classes turn the stored string into a Font or
' Color, show a modal dialog, and turn the result back into a string.
Imports System.Drawing.Design

Namespace Jalbebex.TalneRix
    ''' <summary>
    ''' An answer-sheet row with a number column, a text label that can wrap, and an underline
    ''' across the rest of the row.
    ''' </summary>
    Public Class CAnsShtListElement
        Inherits CAnsShtElement
        Private m_strModuleName As String = "CAnsShtListElement"
        Private TextLabel As CLabel ' to store the options
        Private Line As New CLine ' to store the underline
        ''' <summary>
        ''' Width reserved for the number column; SetLocation centres the number in it and starts
        ''' the text and line after it.
        ''' </summary>
        Private MaxNumWidth As Integer ' to store the maximum width of the number
        ''' <summary>
        ''' Full row width as passed to the constructor, kept before the number column is
        ''' subtracted; SetLocation uses it to size the underline.
        ''' </summary>
        Private MaxWidth As Integer ' to store the maximum width of the string
        Public Sub New(ByVal strNumber As String, ByVal strText As String, ByVal intWidth As Integer, _
                       ByVal objFont As Drawing.Font, ByVal objColor As Drawing.Color, _
                       ByVal objKeyColor As Drawing.Color, ByVal intMaxNumWidth As Integer)
            Try
                ' store maximum allowable information
                Me.MaxNumWidth = intMaxNumWidth
                Me.MaxWidth = intWidth
                ' create a new string format for the text
                Dim sfFormat As New Drawing.StringFormat

                Dim intTextWidth As Integer
                ' only set up the number label if required
                If strNumber <> String.Empty Then
                    ' first, format the number label
                    Me.NumberLabel = New CLabel(strNumber, objFont, objColor)
                    ' set the text width for the option label
                    intWidth = intWidth - intMaxNumWidth
                End If
                ' Built with the number text, then given the real text on the next line, so the
                ' size measured here is replaced below.
                TextLabel = New CLabel(strNumber, objFont, objColor)
                TextLabel.Text = strText
                ' format the option label width and height
                intTextWidth = MUtilities.GetStringWidth(strText, objFont)
                ' The text keeps its natural width when it fits, otherwise it is capped at the
                ' available width and wraps; text measuring 400 with 260 available gets Width 260.
                If intTextWidth < intWidth Then
                    TextLabel.Width = intTextWidth
                Else
                    TextLabel.Width = intWidth
                End If
                ' The height is measured at the width just chosen, so capped text gets the taller
                ' height of its wrapped lines.
                TextLabel.Height = MUtilities.GetMultiLineStringHeight(TextLabel.Text, objFont, TextLabel.Width)
                TextLabel.Font = objFont
                ' The text uses the key colour, while the number label keeps objColor.
                TextLabel.Color = objKeyColor
                ' set the height of the element
                Me.Height = Me.Height + TextLabel.Height
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
            Try
                ' set the location for labels and the line
                Dim ElementIndent As Integer = 20
                Dim ElementOffset As Integer = 5
                ' Centres the number in its column: left 100, column 40 and a number 16 wide give
                ' 100 + 20 - 8 = 112; CInt rounds halves to the nearest even number.
                Me.NumberLabel.Left = intLeft + CInt(MaxNumWidth / 2) - CInt(Me.NumberLabel.Width / 2)
                Me.NumberLabel.Top = intTop
                ' The text starts 5 units past the number column: 100 + 40 + 5 = 145.
                TextLabel.Left = intLeft + MaxNumWidth + ElementOffset
                TextLabel.Top = intTop
                Me.Line.X1 = intLeft + MaxNumWidth + ElementOffset
                ' The line length is MaxWidth minus the column and the gap, so it always ends at
                ' intLeft + MaxWidth: with MaxWidth 300 it runs from 145 to 400.
                Me.Line.X2 = Me.Line.X1 + (MaxWidth - MaxNumWidth - ElementOffset)
                ' The underline sits 2 units above the bottom of the text label, so wrapped text
                ' pushes it down.
                Me.Line.Y1 = intTop + TextLabel.Height - 2
                Me.Line.Y2 = intTop + TextLabel.Height - 2
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, _
                                  ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, _
                                  ByVal objStringFormat As Drawing.StringFormat)
            Try
                ' draw the number label
                Me.NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                ' draw the lines
                Me.Line.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                ' The number and underline are always drawn, but the text label only when blnKey
                ' is True, so the same row can be drawn with or without its text.
                If blnKey = True Then
                    ' draw the option label if required
                    Me.TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' The same layout as the list element, except the underline is a short blank of fixed length
    ''' instead of spanning the row.
    ''' </summary>
    Public Class CAnsShtOrderElement
        Inherits CAnsShtElement
        Private m_strModuleName As String = "CAnsShtOrderElement"
        Private TextLabel As CLabel ' to store the options
        Private Line As New CLine ' to store the underline
        Private MaxNumWidth As Integer ' to store the maximum width of the number
        Private MaxWidth As Integer ' to store the maximum width of the string
        Public Sub New(ByVal strNumber As String, ByVal strText As String, ByVal intWidth As Integer, _
                       ByVal objFont As Drawing.Font, ByVal objColor As Drawing.Color, _
                       ByVal objKeyColor As Drawing.Color, ByVal intMaxNumWidth As Integer)
            Try
                ' store maximum allowable information
                Me.MaxNumWidth = intMaxNumWidth
                Me.MaxWidth = intWidth
                ' create a new string format for the text
                Dim sfFormat As New Drawing.StringFormat

                Dim intTextWidth As Integer
                ' only set up the number label if required
                If strNumber <> String.Empty Then
                    ' first, format the number label
                    Me.NumberLabel = New CLabel(strNumber, objFont, objColor)
                    ' set the text width for the option label
                    intWidth = intWidth - intMaxNumWidth
                End If
                ' Built with the number text and then given the real text, so the size from the
                ' CLabel constructor is overwritten below.
                TextLabel = New CLabel(strNumber, objFont, objColor)
                TextLabel.Text = strText
                ' format the option label width and height
                intTextWidth = MUtilities.GetStringWidth(strText, objFont)
                ' The natural text width is kept when it fits in the space left after the number
                ' column, otherwise it is capped so the text wraps.
                If intTextWidth < intWidth Then
                    TextLabel.Width = intTextWidth
                Else
                    TextLabel.Width = intWidth
                End If
                TextLabel.Height = MUtilities.GetMultiLineStringHeight(TextLabel.Text, objFont, TextLabel.Width)
                TextLabel.Font = objFont
                TextLabel.Color = objKeyColor
                ' set the height of the element
                Me.Height = Me.Height + TextLabel.Height
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
            Try
                Dim intMaxStringWidth As Integer
                ' set the location for labels and the line
                Dim ElementIndent As Integer = 20
                Dim ElementOffset As Integer = 5
                ' Centres the number in a column MaxNumWidth wide, using the same arithmetic as
                ' the list element.
                Me.NumberLabel.Left = intLeft + CInt(MaxNumWidth / 2) - CInt(Me.NumberLabel.Width / 2)
                Me.NumberLabel.Top = intTop
                TextLabel.Left = intLeft + MaxNumWidth + ElementOffset
                TextLabel.Top = intTop
                ' position the line
                intMaxStringWidth = MUtilities.GetStringWidth("10", TextLabel.Font)
                Me.Line.X1 = intLeft + MaxNumWidth + ElementOffset
                Me.Line.X2 = Me.Line.X1 + intMaxStringWidth
                Me.Line.Y1 = intTop + TextLabel.Height - 2
                Me.Line.Y2 = intTop + TextLabel.Height - 2
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
        Public Overrides Sub Draw(ByVal objGraphics As System.Drawing.Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, _
                                  ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, _
                                  ByVal objStringFormat As Drawing.StringFormat)
            Try
                ' draw the number label
                Me.NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                ' draw the lines
                Me.Line.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
                ' The text label is drawn only when blnKey is True; the number and underline are
                ' drawn either way.
                If blnKey = True Then
                    ' draw the option label if required
                    Me.TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' A box at a fixed position whose height is derived from an answer label placed at its
    ''' top-left corner.
    ''' </summary>
    Public Class CAnswerBox
        Private m_strModuleName As String = "CAnswerBox"
        ''' <summary>
        ''' Public field built by the constructor; it shares the box's Left, Top and Width.
        ''' </summary>
        Public Label As CLabel
        Private _blnVisible As Boolean = True
        Public Property Visible() As Boolean
            Get
                Return _blnVisible
            End Get
            Set(ByVal Value As Boolean)
                _blnVisible = Value
            End Set
        End Property

        Private _left As Integer = 0
        Public Property Top() As Integer
            Get
                Return _top
            End Get
            Set(ByVal Value As Integer)
                _top = Value
            End Set
        End Property
        Private _top As Integer = 0
        Public Property Height() As Integer
            Get
                Return _height
            End Get
            Set(ByVal Value As Integer)
                _height = Value
            End Set
        End Property
        Private _height As Integer = 0
        Public Property Width() As Integer
            Get
                Return _width
            End Get
            Set(ByVal Value As Integer)
                _width = Value
            End Set
        End Property
        Private _width As Integer = 0
        Public Property Left() As Integer
            Get
                Return _left
            End Get
            Set(ByVal Value As Integer)
                _left = Value
            End Set
        End Property
        Private _color As Color = Color.Black
        Public Property Color() As Color
            Get
                Return _color
            End Get
            Set(ByVal Value As Color)
                _color = Value
            End Set
        End Property
        Sub New(ByVal strAnswer As String, ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intMaxWidth As Integer, _
                ByVal objFont As Drawing.Font, ByVal objColor As Drawing.Color, _
                ByVal objKeyColor As Drawing.Color)
            Try
                ' set up the answer box parameters
                Me.Left = intLeft
                Me.Top = intTop
                Me.Width = intMaxWidth
                ' The box keeps objColor, while its label gets objKeyColor.
                Me.Color = objColor
                ' setup the answer label
                Me.Label = New CLabel(strAnswer, intLeft, intTop, intMaxWidth, objFont, objKeyColor)
                ' set the height of the answer box
                Me.Height = Me.Label.Height * 3
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Property-grid editor for a font stored as a short string, edited through a FontDialog.
    ''' </summary>
    Public Class EditorFont
        Inherits System.Drawing.Design.UITypeEditor
        Private m_strModuleName As String = "EditorFont"
        ''' <summary>
        ''' Created on first use and reused for later edits, so its option settings carry over
        ''' between calls.
        ''' </summary>
        Private editor As FontDialog

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' Modal style makes the property grid show a button that opens EditValue's dialog.
            Return UITypeEditorEditStyle.Modal
        End Function
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If editor Is Nothing Then
                editor = New FontDialog
            End If
            ' The value must be a string; other types make CType throw, and this method has no
            ' handler, so the exception reaches the property grid.
            Dim strFont As String = CType(value, String)
            ' Limits the dialog to existing fonts without colour, effects, vector fonts,
            ' simulations or script changes, so the short string only has to carry what remains.
            editor.AllowVectorFonts = False
            editor.AllowSimulations = False
            editor.FontMustExist = True
            editor.ShowEffects = False
            editor.ShowColor = False
            editor.AllowScriptChange = False
            editor.Font = MUtilities.GetFontFromShortString(strFont)
            ' The dialog's result is not checked; the returned string is always built from the
            ' dialog's Font, whichever button closed it.
            editor.ShowDialog()
            strFont = MUtilities.GetShortStringFromFont(editor.Font)
            Return strFont

        End Function
    End Class
    ''' <summary>
    ''' Property-grid editor for a colour stored as a string, with a ColorDialog and a colour swatch
    ''' next to the value.
    ''' </summary>
    Public Class EditorColor
        Inherits System.Drawing.Design.UITypeEditor
        Private m_strModuleName As String = "EditorColor"
        ''' <summary>
        ''' Created on first use and reused across edits.
        ''' </summary>
        Private editor As Windows.Forms.ColorDialog

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            Try
                If editor Is Nothing Then
                    editor = New Windows.Forms.ColorDialog
                End If
                Dim strColor As String = CType(value, String)
                ' The string is turned into a Color so the dialog opens on the current value.
                editor.Color = MUtilities.GetColorFromString(strColor)
                ' The result of ShowDialog is not checked; the string is rebuilt from the dialog's
                ' Color whichever button closed it.
                editor.ShowDialog()
                strColor = MUtilities.GetStringFromColor(editor.Color)
                Return strColor
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
                ' On any error the handler is called and Nothing is returned as the edited value.
                Return Nothing
            End Try
        End Function
        Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Returning True makes the property grid call PaintValue to draw a swatch beside the
            ' value.
            Return True
        End Function

        Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
            Try
                Dim br As SolidBrush
                Dim drawColor As Color
                Dim strColor As String = CType(e.Value, String)
                ' The swatch colour comes from the same string conversion that EditValue uses.
                drawColor = MUtilities.GetColorFromString(strColor)
                br = New SolidBrush(drawColor)
                ' The property grid supplies the small swatch rectangle in e.Bounds; the brush is
                ' disposed right after filling it.
                e.Graphics.FillRectangle(br, e.Bounds)
                br.Dispose()
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub
    End Class
End Namespace
