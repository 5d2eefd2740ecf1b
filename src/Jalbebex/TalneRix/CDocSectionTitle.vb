Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D

Namespace Jalbebex.TalneRix
''' <summary>
''' The CDocSectionTitle class represents the renderable section title data item on the page.
''' </summary>
Public Class CDocSectionTitle
    Inherits CDocumentItem

    ''' <summary>
    ''' Passed to MExceptionHandler so that logged errors name this class.
    ''' </summary>
    Private m_strModuleName As String = "CDocSectionTitle"

    Private SectionNumber As CLabel 'Represents the order of the section in the test.
    Private TextLabel As CLabel 'Represents the section title itself.

    Private MaxNumWidth As Int32 = 0 'The maximum width required to fit any question number.
    Private Width As Int32 = 0 'The horizontal width in pixels.

    ''' <summary>
    ''' CDocSectionTitle class constructor
    ''' </summary>
    ''' <param name="objDataItem">The CDataItem object used to create the document data item.</param>
    ''' <param name="objFont">A Font object used as a base font for all data on the item.</param>
    ''' <param name="objColor">A Color object used as the color for non key data.</param>
    ''' <remarks>The constructor is housed in a Try block so that errors inside the routine are audited, but do not pass back into the calling routine.</remarks>
    Public Sub New(ByVal objDataItem As CDataItem, ByVal intColumnWidth As Int32, ByVal objFont As Font, ByVal objColor As Color)

        ' Errors are logged and not rethrown. If building fails, the title may be left with Height
        ' 0 and no TextLabel.
        Try

            'Identify the data item type as a section heading.
            Me.Type = "Section Title"

            'Set the width for the text.
            Me.Width = intColumnWidth

            'Create a local CItemSectionTitle object.
            Dim objSectionTitleData As CItemSectionTitle = CType(objDataItem, CItemSectionTitle)

            'Set the start new page flag.
            Me.StartNewPage = objSectionTitleData.StartNewPage

            ' The title wraps within the full column width. Unlike question items, no room is kept
            ' for a question number or a marks zone.
            Me.TextLabel = New CLabel(objSectionTitleData.Text, objFont, objColor, intColumnWidth)

            'Now, set the item height to the same as the text label.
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
    ''' <param name="intElementSpacing">The CDocument.ElementSpacing value.</param>
    ''' <remarks>SetLocation method positions the section title renderable data.</remarks>
    Public Overrides Sub SetLocation(ByVal intLeft As Int32, ByVal intTop As Int32, ByVal intElementSpacing As Int32, ByVal intFooterTop As Int32)

        Try

            'Set the text label's position.
            Me.TextLabel.Left = intLeft
            ' Only the label is positioned. A title makes no use of intElementSpacing or
            ' intFooterTop.
            Me.TextLabel.Top = intTop

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try

    End Sub
    ''' <summary>
    ''' The Draw routine draws the section title items on the page.
    ''' </summary>
    ''' <param name="objGraphics">The Graphics object used to draw the renderable data.</param>
    ''' <param name="sngZoom">The document zoom value.</param>
    ''' <param name="blnKey">A Boolean value used to determine whether elements in the data key color, or not key colour.</param> 
    ''' <param name="intLeftOffset">The left margin value for the document.</param>
    ''' <param name="intTopOffset">The top margin value for the document.</param> 
    ''' <param name="objStringFormat">The StringFormat object used for drawing strings.</param>
    Public Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)

        ' blnKey is ignored, so a title draws the same on the test and on the answer key.
        Try

            'Draw the text label.
            Me.TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try
    End Sub


End Class
End Namespace
