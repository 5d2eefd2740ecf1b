' Lays out and paints rows of a printable document: a keyed collection holds the elements, and
' each of four element kinds builds its CLabel objects in its constructor, positions them in
' SetLocation and paints them in Draw. Constructors measure the labels and add their height to the
' element's Height. A caller can use that height to stack rows before calling SetLocation, and
' Draw needs SetLocation to have run first. Draw's blnKey flag decides whether the labels built
' with objKeyColor are painted, or whether only an empty underline shows in their place. Every
' method catches its own exceptions and passes them to MExceptionHandler with its module name
' instead of rethrowing.
Option Strict On
Option Explicit On
Imports System.Drawing.Printing

Namespace Jalbebex.TalneRix
''' <summary>
''' Typed list of CDocElement built on CollectionBase. Key lookups scan the list in order and stop
''' at the first match, so with duplicate keys only the earliest element can be reached or removed
''' by key.
''' </summary>
Public Class CDocElementsCollection
    Inherits CollectionBase
    ''' <summary>
    ''' Module name passed to MExceptionHandler so that reported errors show which class raised
    ''' them.
    ''' </summary>
    Private m_strModuleName As String = "CDocElementsCollection"

    ''' <summary>
    ''' Adds without a key, leaving Key as it was. Index is set after insertion, so the third
    ''' element added gets Index 2.
    ''' </summary>
    Public Sub Add(ByVal DocElement As CDocElement)
        Try
            List.Add(DocElement)
            ' Index records the element's position when it was added. Remove(strKey) does not rely
            ' on this stored value; it looks up the element's current position.
            DocElement.Index = Count - 1
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The key is assigned after insertion and is not checked against existing keys.
    ''' </summary>
    Public Sub Add(ByVal DocElement As CDocElement, ByVal strKey As String)
        Try
            List.Add(DocElement)
            DocElement.Key = strKey
            DocElement.Index = Count - 1
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub
    ''' <summary>
    ''' An out-of-range index shows a message box instead of throwing. For example, with Count 3,
    ''' index 3 is rejected. Removal does not renumber the stored Index of later elements.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        Try
            ' Check to see if there is an element at the supplied index.
            If index > Count - 1 Or index < 0 Then
                ' If no item found, alert the user.
                MessageBox.Show("Index not valid!")
            Else
                ' Remove the DocElement from the DocElements.
                List.RemoveAt(index)
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub
    ''' <summary>
    ''' A Nothing key removes nothing. In Visual Basic an empty string compares equal to Nothing, so
    ''' an empty key also removes nothing.
    ''' </summary>
    Public Sub Remove(ByVal strKey As String)
        Dim DocElement As CDocElement
        Dim index As Integer
        Try
            If strKey <> Nothing Then
                For Each DocElement In Me
                    If DocElement.Key = strKey Then
                        ' Use the element's current position in the list, not its stored Index.
                        index = List.IndexOf(DocElement)
                        ' Check to see if there is an element at the supplied index.
                        If index > Count - 1 Or index < 0 Then
                            ' If no item found, alert the user.
                            MessageBox.Show("Index not valid!")
                        Else
                            ' Remove the DocElement from the DocElements.
                            List.RemoveAt(index)
                        End If
                        ' Leaving the loop right after RemoveAt is required, because continuing to
                        ' enumerate a list that has just changed would make the enumerator throw.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' An invalid index is reported through the handler and returns Nothing rather than throwing to
    ''' the caller.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As CDocElement
        Get
            Try
                Return CType(List.Item(index), CDocElement)
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property
    ' Define method to return a DocElement based on its key.
    Default Public ReadOnly Property Item(ByVal strKey As String) As CDocElement
        Get
            Dim DocElement As CDocElement
            Try
                ' Linear search in insertion order. Nothing or an empty key skips the search and
                ' returns Nothing.
                If strKey <> Nothing Then
                    For Each DocElement In Me
                        If DocElement.Key = strKey Then
                            Return DocElement
                        End If
                    Next
                End If
                ' A missing key yields Nothing. The element classes below look up labels by fixed
                ' keys that their constructors add, and they dereference the result directly.
                Return Nothing
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property
End Class

''' <summary>
''' One list row: an optional number label, a text label in the key colour, and a horizontal line
''' under the text area.
''' </summary>
Public Class CListElement
    Inherits CDocElement
    Private m_strModuleName As String = "CListElement"
    Private TextLabel As CLabel
    Private Line As New CLine
    ''' <summary>
    ''' Width of the column reserved for the number, used both to centre the number and to offset
    ''' the text.
    ''' </summary>
    Private MaxNumWidth As Integer
    ''' <summary>
    ''' Full row width, including the number column.
    ''' </summary>
    Private MaxWidth As Integer

    Public Sub New(ByVal strNumber As String, _
                    ByVal strText As String, _
                    ByVal intWidth As Integer, _
                    ByVal objFont As Font, _
                    ByVal objColor As Color, _
                    ByVal objKeyColor As Color, _
                    ByVal intMaxNumWidth As Integer)

        Dim objStringFormat As System.Drawing.StringFormat

        Try
            MaxNumWidth = intMaxNumWidth
            MaxWidth = intWidth
            objStringFormat = New System.Drawing.StringFormat

            ' The number label is created only for a non-empty number, and only then is the text
            ' width reduced by the number column. For example, with width 400 and intMaxNumWidth
            ' 40 the text label gets 360.
            If strNumber <> String.Empty Then
                NumberLabel = New CLabel(strNumber, objFont, objColor)
                intWidth = intWidth - intMaxNumWidth
            End If
            TextLabel = New CLabel(strText, objFont, objKeyColor, intWidth)

            ' Adds to the base Height instead of replacing it, so any height the base already
            ' holds is kept.
            Me.Height = Me.Height + TextLabel.Height
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
        Dim intLineSpacing As Integer
        Dim intBottomIndent As Integer

        Try
            intLineSpacing = 5
            ' The underline sits 30 percent of the text height above the text's bottom. For
            ' example, with height 20 the indent is 6 and the line is at intTop + 14.
            intBottomIndent = CInt(TextLabel.Height * 0.3)

            ' Centres the number in its column. With intLeft 10, MaxNumWidth 40 and a number 16
            ' wide, Left = 10 + 20 - 8 = 22.
            NumberLabel.Left = intLeft + CInt(MaxNumWidth / 2) - CInt(NumberLabel.Width / 2)
            NumberLabel.Top = intTop

            TextLabel.Left = intLeft + MaxNumWidth + intLineSpacing
            TextLabel.Top = intTop

            Line.X1 = intLeft + MaxNumWidth + intLineSpacing
            ' The line runs from the text's left edge to the row's right edge. With MaxWidth 400
            ' and MaxNumWidth 40 it is 400 - 40 - 5 = 355 long and ends at intLeft + 400.
            Line.X2 = Line.X1 + (MaxWidth - MaxNumWidth - intLineSpacing)
            Line.Y1 = intTop + TextLabel.Height - intBottomIndent
            Line.Y2 = intTop + TextLabel.Height - intBottomIndent
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub Draw(ByVal objGraphics As Graphics, _
                            ByVal sngZoom As Single, ByVal blnKey As Boolean, _
                            ByVal intLeftOffset As Integer, _
                            ByVal intTopOffset As Integer, _
                            ByVal objStringFormat As StringFormat)
        Try
            NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)

            ' Without blnKey only the empty underline is painted. With blnKey the text is painted
            ' instead and the line is left out.
            If Not blnKey Then
                Line.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            Else
                TextLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class

''' <summary>
''' A five-column row: number, match label in the key colour over a short underline, left column,
''' index, and right column.
''' </summary>
Public Class CMatchElement
    Inherits CDocElement
    Private m_strModuleName As String = "CMatchElement"

    Private MatchLine As New CLine
    Private m_NumberWidth As Integer = 0
    Private m_MatchWidth As Integer = 0
    Private m_LeftColumnWidth As Integer = 0
    Private m_IndexWidth As Integer = 0
    Private m_RightColumnWidth As Integer = 0
    ''' <summary>
    ''' Gap placed after each of the first four columns, so four gaps take 12 units of the row
    ''' width.
    ''' </summary>
    Private m_Indent As Integer = 3

    Public Sub New(ByVal strNumber As String _
                  , ByVal strMatch As String _
                  , ByVal strLeftColumn As String _
                  , ByVal strIndex As String _
                  , ByVal strRightColumn As String _
                  , ByVal intWidth As Integer _
                  , ByVal objFont As Font _
                  , ByVal objColor As Color _
                  , ByVal objKeyColor As Color _
                  , ByVal intLeftColumnWidth As Integer)

        Dim objMatchLabel As CLabel
        Dim objLeftColumnLabel As CLabel
        Dim objIndexLabel As CLabel
        Dim objRightColumnLabel As CLabel
        Dim intRightColumnWidth As Integer

        Try
            NumberLabel = New CLabel(strNumber, objFont, objColor)
            ' The number column is as wide as the measured string "10." in the number font, so
            ' two-digit numbers fit. The index column uses the same width, and the match column
            ' uses 80 percent of it.
            m_NumberWidth = GetExactStringWidth("10.", NumberLabel.Font)
            m_IndexWidth = m_NumberWidth
            m_MatchWidth = CInt(m_NumberWidth * 0.8)
            m_LeftColumnWidth = intLeftColumnWidth

            objMatchLabel = New CLabel(strMatch, objFont, objKeyColor)
            Labels.Add(objMatchLabel, "match")

            objLeftColumnLabel = New CLabel(strLeftColumn, objFont, objColor, m_LeftColumnWidth)
            Labels.Add(objLeftColumnLabel, "leftcolumn")

            objIndexLabel = New CLabel(strIndex, objFont, objColor)
            Labels.Add(objIndexLabel, "index")

            ' The right column gets whatever width is left. For example, width 500, number 20,
            ' match 16, left 150, index 20 and 12 for the gaps leave 500 - 20 - 16 - 150 - 20 - 12
            ' = 282.
            intRightColumnWidth = intWidth - m_NumberWidth - m_Indent - m_MatchWidth - m_Indent - m_LeftColumnWidth - m_Indent - m_IndexWidth - m_Indent
            objRightColumnLabel = New CLabel(strRightColumn, objFont, objColor, intRightColumnWidth)
            Labels.Add(objRightColumnLabel, "rightcolumn")

            'height = max of all elements
            If Labels("leftcolumn").Height > Labels("rightcolumn").Height Then
                ' Only the two wrapped columns decide the row height. The match and index labels
                ' are assumed to fit within it.
                Me.Height = Me.Height + Labels("leftcolumn").Height
            Else
                Me.Height = Me.Height + Labels("rightcolumn").Height
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
        Dim intLineSpacing As Integer
        Dim intLocationLeft As Integer

        Try
            ' Lifts the underline by 10 percent of the number label's height above the bottom of
            ' the match label.
            intLineSpacing = CInt(NumberLabel.Height * 0.1)
            intLocationLeft = intLeft

            NumberLabel.Left = intLeft + CInt(m_NumberWidth / 2) - CInt(NumberLabel.Width / 2)
            NumberLabel.Top = intTop
            intLocationLeft = intLeft + m_NumberWidth + m_Indent

            ' Centres the match label with integer division. A column 16 wide and a label 9 wide
            ' give an offset of 8 - 4 = 4.
            Labels("match").Left = intLocationLeft + m_MatchWidth \ 2 - Labels("match").Width \ 2
            Labels("match").Top = intTop
            MatchLine.X1 = intLocationLeft
            ' The line covers only 80 percent of the match column, which is itself 80 percent of
            ' the number width.
            MatchLine.X2 = intLocationLeft + CInt(m_MatchWidth * 0.8)
            MatchLine.Y1 = intTop + Labels("match").Height - intLineSpacing
            MatchLine.Y2 = intTop + Labels("match").Height - intLineSpacing
            ' Each column's left edge is the previous one plus its width and a gap. Changing any
            ' width shifts every column to its right.
            intLocationLeft = intLocationLeft + (m_MatchWidth + m_Indent)

            Labels("leftcolumn").Left = intLocationLeft
            Labels("leftcolumn").Top = intTop
            intLocationLeft = intLocationLeft + (m_LeftColumnWidth + m_Indent)

            ' Right-aligns the index label inside its column.
            Labels("index").Left = intLocationLeft + m_IndexWidth - Labels("index").Width
            Labels("index").Top = intTop
            intLocationLeft = intLocationLeft + (m_IndexWidth + m_Indent)

            Labels("rightcolumn").Left = intLocationLeft
            Labels("rightcolumn").Top = intTop

        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        Dim objLabel As CLabel

        Try
            NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            MatchLine.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            ' The underline is always painted. The match label is painted only with blnKey, and
            ' the other labels are painted every time.
            For Each objLabel In Labels
                If objLabel.Key = "match" Then
                    If blnKey Then
                        objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                    End If
                Else
                    objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                End If
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class

''' <summary>
''' A three-column row: number, order label in the key colour over an underline, and item text.
''' </summary>
Public Class COrderElement
    Inherits CDocElement
    Private m_strModuleName As String = "COrderElement"
    Private OrderLabel As CLabel
    Private ItemLabel As CLabel
    Private Line As New CLine

    Private m_NumberWidth As Integer = 0
    Private m_OrderWidth As Integer = 0
    Private m_ItemWidth As Integer = 0
    Private m_Indent As Integer = 3

    Public Sub New(ByVal strNumber As String _
                  , ByVal strOrder As String _
                  , ByVal strItem As String _
                  , ByVal intWidth As Integer _
                  , ByVal objFont As Font _
                  , ByVal objColor As Color _
                  , ByVal objKeyColor As Color _
                  , ByVal intMaxNumWidth As Integer _
                  , ByVal intOrderItemWidth As Integer)

        Dim objOrderLabel As CLabel
        Dim objItemLabel As CLabel
        Dim intItemWidth As Integer

        Try
            NumberLabel = New CLabel(strNumber, objFont, objColor)
            ' Same number-column measurement as in CMatchElement, based on the string "10.".
            m_NumberWidth = GetExactStringWidth("10.", NumberLabel.Font)
            m_OrderWidth = intOrderItemWidth

            objOrderLabel = New CLabel(strOrder, objFont, objKeyColor, intOrderItemWidth)
            Labels.Add(objOrderLabel, "order")

            ' The item text gets the remaining width. For example, 500 - 20 - 3 - 60 - 3 = 414 for
            ' a number width of 20 and an order width of 60.
            intItemWidth = intWidth - m_NumberWidth - m_Indent - m_OrderWidth - m_Indent
            objItemLabel = New CLabel(strItem, objFont, objColor, intItemWidth)
            Labels.Add(objItemLabel, "item")

            ' Row height comes from the item label only.
            Me.Height = Me.Height + Labels("item").Height
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
        Dim intLineSpacing As Integer
        Dim intLocationLeft As Integer

        Try
            intLineSpacing = CInt(NumberLabel.Height * 0.1)
            intLocationLeft = intLeft

            NumberLabel.Left = intLeft + CInt(m_NumberWidth / 2) - CInt(NumberLabel.Width / 2)
            NumberLabel.Top = intTop
            intLocationLeft = intLeft + m_NumberWidth + m_Indent

            ' Centres the order label in its column. Its underline then spans 80 percent of that
            ' column from the column's left edge.
            Labels("order").Left = intLocationLeft + m_OrderWidth \ 2 - Labels("order").Width \ 2
            Labels("order").Top = intTop
            Line.X1 = intLocationLeft
            Line.X2 = intLocationLeft + CInt(m_OrderWidth * 0.8)
            Line.Y1 = intTop + Labels("order").Height - intLineSpacing
            Line.Y2 = intTop + Labels("order").Height - intLineSpacing
            intLocationLeft = intLocationLeft + (m_OrderWidth + m_Indent)

            Labels("item").Left = intLocationLeft
            Labels("item").Top = intTop
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub Draw(ByVal objGraphics As Graphics, _
                            ByVal sngZoom As Single, _
                            ByVal blnKey As Boolean, _
                            ByVal intLeftOffset As Integer, _
                            ByVal intTopOffset As Integer, _
                            ByVal objStringFormat As StringFormat)
        Dim objLabel As CLabel

        Try
            NumberLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Line.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset)
            ' As in CMatchElement, the keyed order label is painted only when blnKey is set, while
            ' the line and the item label are always painted.
            For Each objLabel In Labels
                If objLabel.Key = "order" Then
                    If blnKey Then
                        objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                    End If
                Else
                    objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
                End If
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub
End Class

''' <summary>
''' A single full-width label stored under the key "question".
''' </summary>
Public Class CTextElement
    Inherits CDocElement
    Private m_strModuleName As String = "CTextElement"
    Private _maxnumwidth As Integer

    Public Property MaxNumWidth() As Integer
        Get
            Return _maxnumwidth
        End Get
        Set(ByVal value As Integer)
            _maxnumwidth = value
        End Set
    End Property

    Public Sub New(ByVal strText As String, _
                    ByVal intWidth As Integer, _
                    ByVal objFont As Font, _
                    ByVal objColor As Color)

        Dim objLabel As CLabel

        Try
            objLabel = New CLabel(strText, objFont, objColor, intWidth)
            Labels.Add(objLabel, "question")

            ' Height is assigned, not added to the base value as the other element kinds do.
            Me.Height = objLabel.Height
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
        Try
            Labels("question").Left = intLeft
            Labels("question").Top = intTop
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overrides Sub Draw(ByVal objGraphics As Graphics, ByVal sngZoom As Single, ByVal blnKey As Boolean, ByVal intLeftOffset As Integer, ByVal intTopOffset As Integer, ByVal objStringFormat As StringFormat)
        Dim objLabel As CLabel
        Try
            ' Every label is painted whatever the value of blnKey.
            For Each objLabel In Labels
                objLabel.Draw(objGraphics, sngZoom, intLeftOffset, intTopOffset, objStringFormat)
            Next
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

End Class

End Namespace
