' Lets the user pick symbol characters from a clickable grid and collect them into a text box.
' Picking a set in the combo box runs SetCharacters, which clears the rows and has DisplayChars
' rebuild eight rows of cells filled with that set's characters, then DrawGrid paints everything
' into a fresh bitmap. Mouse moves highlight the cell under the pointer, a mouse-up appends that
' cell's character to txtSelection, and OK copies the text into the public field b.
Namespace ZallaLor.TalneRix
Public Class Symbols
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public b As String = String.Empty
    Private Rows As New CRowCollection

    Private Sub FSymbols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboCharacterSets.Items.Add("All Symbols")
        cboCharacterSets.Items.Add("Arrows")
        cboCharacterSets.Items.Add("Currency")
        cboCharacterSets.Items.Add("Greek")
        cboCharacterSets.Items.Add("Latin")
        cboCharacterSets.Items.Add("Mathematics")
        cboCharacterSets.Items.Add("Miscellaneous")

        ' Sets the combo text from a resource string; the grid is built only through SetCharacters
        ' when the selected index changes.
        cboCharacterSets.Text = My.Resources.Resources.stringAllSymbols

        ' The picture height of 241 is eight rows of 30 plus one pixel, so the bottom border at y
        ' 240 still lands inside the bitmap.
        Me.Width = 607
        picGrid.Height = 241

        Me.Left = 10
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 50
    End Sub

    ''' <summary>
    ''' Appends rows to Rows without clearing, so callers must clear first. Eight rows of 20 cells
    ''' give 160 cells, filled row by row from left to right; characters past the 160th are not
    ''' shown, and cells past the end of the string keep their empty text.
    ''' </summary>
    Private Sub DisplayChars(ByVal strChars As String)
        Dim intCounter As Integer = 0
        Dim intTop As Integer = 0

        'Create Rows
        For intCounter = 0 To 7
            Dim objRow As New CRow(600, 30, 0, intTop)
            Rows.Add(objRow)
            intTop += 30
        Next intCounter

        'Add chars to cells
        intCounter = 0
        For Each objRow As CRow In Rows
            For Each objCell As CCell In objRow.Cells
                If intCounter < strChars.Length Then
                    objCell.Text = strChars.Substring(intCounter, 1)
                    intCounter += 1
                End If
            Next
        Next

        DrawGrid()
    End Sub

    ''' <summary>
    ''' The new bitmap is assigned before the old image is disposed, so the picture box never holds
    ''' a disposed image. A full redraw runs on each call.
    ''' </summary>
    Private Sub DrawGrid()
        'Create the image
        Dim objOldImage As Image = picGrid.Image
        picGrid.Image = New Bitmap(picGrid.Width, picGrid.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        If objOldImage IsNot Nothing Then objOldImage.Dispose()

        'Get the graphics
        Dim gr As Graphics = Graphics.FromImage(picGrid.Image)

        gr.Clear(Color.White)

        'draw the rows
        For Each objRow As CRow In Rows
            objRow.Draw(gr)
        Next
        gr.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only the OK button copies the typed or clicked text into b, so the field keeps its
        ' earlier value if the form closes another way.
        b = txtSelection.Text
    End Sub

    Private Sub picGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picGrid.MouseMove
        'Reset
        For Each objRow As CRow In Rows
            For Each objCell As CCell In objRow.Cells
                objCell.Background = Color.White
            Next
        Next

        For Each objRow As CRow In Rows
            For Each objCell As CCell In objRow.Cells
                ' The tests use strict inequalities, so a point on a cell's edge hits no cell; for
                ' a cell at left 30 with width 30, x must be from 31 to 59. DrawGrid runs only on
                ' a hit, so the white reset above is painted only by a later hit or by MouseLeave.
                If objCell.Left < e.X And objCell.Top < e.Y Then
                    'It's in here somewhere
                    If (objCell.Left + objCell.Width > e.X) And (objCell.Top + objCell.Height > e.Y) Then
                        'set background
                        objCell.Background = Color.Gainsboro
                        DrawGrid()
                        Return
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub picGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picGrid.MouseUp
        For Each objRow As CRow In Rows
            For Each objCell As CCell In objRow.Cells
                If objCell.Left < e.X And objCell.Top < e.Y Then
                    'It's in here somewhere
                    If (objCell.Left + objCell.Width > e.X) And (objCell.Top + objCell.Height > e.Y) Then
                        'set selection to this
                        txtSelection.Text &= objCell.Text
                        Return
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub picGrid_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGrid.MouseLeave
        'Reset
        Try
            For Each objRow As CRow In Rows
                For Each objCell As CCell In objRow.Cells
                    objCell.Background = Color.White
                Next
            Next
            DrawGrid()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Combo text that matches no Case leaves strChars empty, so the rebuilt grid has only blank
    ''' cells.
    ''' </summary>
    Private Sub SetCharacters()
        Dim strChars As String = String.Empty
        Select Case cboCharacterSets.Text
            Case "All Symbols" : strChars = "¼½¾⅓⅔⅛⅜⅝⅞¹²³﴾﴿+−±×÷∕√<>≤≥≈=≠≡∞∂∆∏∑∩∟∫№℮°←↑→↓↔↕$" & _
                                    "¢£¤¥₣₤₧₪₫€ΈΉΊΌΎΏΓΔΘΛΞΠαβγδεζηθλμξπρςσφχψωϊϋόύώΣΦΨΩΪΫά" & _
                                    "έήίΰÀÂÄÇÈÉÊËÎÏÔŒÙÛÜàâäçèéêëîïôœùûüÿÿ¡µ¶«»‹›¿‰⌂▲►▼◄◊☺☻☼♠♣♥♦♪♫"
            Case "Arrows" : strChars = "←↑→↓↔↕"
            Case "Currency" : strChars = "$¢£¤¥₣₤₧₪₫€"
            Case "Greek" : strChars = "ΈΉΊΌΎΏΓΔΘΛΞΠαβγδεζηθλμξπρςσφχψωϊϋόύώΣΦΨΩΪΫάέήίΰ"
            Case "Latin" : strChars = "ÀÂÄÇÈÉÊËÎÏÔŒÙÛÜàâäçèéêëîïôœùûüÿÿ"
            Case "Mathematics" : strChars = "¼½¾⅓⅔⅛⅜⅝⅞¹²³﴾﴿+−±×÷∕√<>≤≥≈=≠≡∞∂∆∏∑∩∟∫№℮°"
            Case "Miscellaneous" : strChars = "¡µ¶«»‹›¿‰⌂▲►▼◄◊☺☻☼♠♣♥♦♪♫"
        End Select

        'Set rows
        Rows.Clear()
        DisplayChars(strChars)

    End Sub

    Private Sub cboCharacterSets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCharacterSets.SelectedIndexChanged
        SetCharacters()
    End Sub
End Class
End Namespace
