Option Explicit On
Option Strict On

Imports System.ComponentModel

Namespace Jalbebex.TalneRix
''' <summary>
''' The CChoiceElement class represents an item that goes to make up the choice document data item.
''' </summary>
Public Class CChoiceElement
    Inherits CDocElement

    Private m_strModuleName As String = "CChoiceElement"

    Public Ellipse As CEllipse 'Represents the ellipse component of the choice element.
    Public TextLabel As CLabel 'Represents the text component of the choice element.

    Private _indent As Int32 = 0 'Represents the Arial Unicode character indent value.
    Private _text As String = String.Empty 'Represents the text contents of the element.
    Private _answerOn As Boolean 'A flag identifying if the answer has been set on.
    Private _maxnumwidth As Int32
    Private _font As Font

    Public Property MaxNumWidth() As Int32
        Get
            Return _maxnumwidth
        End Get
        Set(ByVal value As Int32)
            _maxnumwidth = value
        End Set
    End Property
    ''' <summary>
    ''' CChoiceElement class constructor
    ''' </summary>
    ''' <param name="strNumber">The element text element numbering.</param>
    ''' <param name="strText">The elements text contents.</param>
    ''' <param name="objFont">The element font.</param>
    ''' <param name="blnAnswer">A Boolean value identifying whether the element is answer.</param>
    ''' <remarks>The constructor is housed in a Try block so that errors inside the routine are audited, but do not pass back into the calling routine.</remarks>
    Public Sub New(ByVal strNumber As String, ByVal strText As String, ByVal intWidth As Int32, ByVal objFont As Font, ByVal objColor As Color, ByVal objKeyColor As Color, ByVal blnEllipseVisible As Boolean, ByVal blnAnswer As Boolean)


        Try
            ' Text width is what remains after the number, the bubble and 5 pixels. For example,
            ' 238 - 20 - 14 - 5 = 199.
            Dim intAvailWidth As Int32 = intWidth


            'Add the element number label.
            If strNumber <> String.Empty Then
                ' NumberLabel is read unconditionally below, so strNumber must be non-empty. The
                ' bubble is 70% of the number height; a height of 20 gives 14.
                Me.NumberLabel = New CLabel(strNumber, objFont, objColor)
            End If

            'Need to calculate the ellipse height and width taking the number label text height, per the font size.
            Dim intEllipseSize As Int32 = CInt(NumberLabel.Height * 0.7)

            'Add the ellipse.
            Me.Ellipse = New CEllipse(String.Empty, intEllipseSize, objColor, objKeyColor, blnEllipseVisible, blnAnswer)

            'Calculate the available text width by deducting the indent at which SetLocation places the text.
            intAvailWidth -= 2 + CInt(Ellipse.Width * 1.5) * 2

            'Add the text element.
            Me.TextLabel = New CLabel(strText, objFont, objColor, intAvailWidth)

            ' Element height is the wrapped text's height. The number and bubble are single-line
            ' and are not measured.
            Me.Height += Me.TextLabel.Height
        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try

    End Sub
    ''' <summary>
    ''' The SetLocation method is used to set the renderable data elements locations. The data positions can only be set when the document is laid out for rendering.
    ''' </summary>
    ''' <param name="intLeft">The left - most coordinate for the document item.</param>
    ''' <param name="intTop">The top coordinate for the document item.</param>
    ''' <remarks>SetLocation method positions the element renderable data.</remarks>
    Public Overrides Sub SetLocation(ByVal intLeft As Int32, ByVal intTop As Int32)

        Try

            'Set the ellipse location.
            Dim intIndent As Int32 = intLeft + 2

            Ellipse.Left = intIndent
            ' The bubble is centred on the number label's middle and raised 1 pixel. With a number
            ' 20 high and a bubble 14 high, top = intTop + 10 - 7 - 1 = intTop + 2.
            Ellipse.Top = intTop + (NumberLabel.Height \ 2) - (Ellipse.Height \ 2) - 1

            'Set the number label location.
            intIndent += CInt(Ellipse.Width * 1.5)
            ' The number and the text each start 1.5 bubble widths further right. A bubble 14 wide
            ' gives steps of 21, putting the number at +23 and the text at +44.
            NumberLabel.Left = intIndent
            NumberLabel.Top = intTop

            'Set the text label location.
            intIndent += CInt(Ellipse.Width * 1.5)

            TextLabel.Left = intIndent
            TextLabel.Top = intTop


        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try

    End Sub
    ''' <summary>
    ''' The Draw method draws the question element item on the page.
    ''' </summary>
    ''' <param name="objGraphics">The Graphics object used to draw the element.</param>
    ''' <param name="sngZoom">The document zoom value.</param>
    ''' <param name="blnKey">A Boolean value identifying whether the element is answer.</param>
    ''' <param name="intLeftOffset">The left position of the document offset.</param>
    ''' <param name="intTopOffset">The top position of the document offset.</param>
    ''' <param name="objStringFormat">The StringFormat object used to draw the element.</param>
    Public Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)

        ' Only the bubble receives blnKey; the number and text look the same on the test and the
        ' key.
        Try

            'Draw the element number.
            NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            'Draw the text.
            TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            'Draw the ellipse.
            Ellipse.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, blnKey)


        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try
    End Sub


End Class
End Namespace
