' Runs a symbol picker window. Choosing a character set fills a fixed grid of rows and cells with
' its characters and paints them onto a bitmap in picGrid. Moving the pointer highlights the cell
' under the cursor, releasing the mouse appends that cell's character to txtSelection, and OK
' copies the selection into the public Symbols field. Every handler shares the Rows collection:
' SetCharacters clears it before DisplayChars rebuilds it, and DrawGrid renders its current state.
Imports System.Windows.Forms
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class FSymbols
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays empty until btnOK is clicked, and then holds the text of txtSelection at that moment.
    ''' </summary>
    Public Symbols As String = String.Empty
    Dim Rows As New CRowCollection()
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Load only fills the set list and sizes and places the form. Nothing here calls
    ''' SetCharacters; the grid is filled through SelectedIndexChanged.
    ''' </summary>
    Private Sub FSymbols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.cboCharacterSets.Items.Add("All Symbols")
            Me.cboCharacterSets.Items.Add("Arrows")
            Me.cboCharacterSets.Items.Add("Currency")
            Me.cboCharacterSets.Items.Add("Greek")
            Me.cboCharacterSets.Items.Add("Latin")
            Me.cboCharacterSets.Items.Add("Mathematics")
            Me.cboCharacterSets.Items.Add("Miscellaneous")
            Me.cboCharacterSets.Text = "All Symbols"

            Me.Width = 607
            Me.picGrid.Height = 241
            Me.Left = 10
            ' Puts the form near the bottom of the primary screen. For example, a working area
            ' 1040 high and a form 300 high give Top = 1040 − 300 − 50 = 690.
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 50
        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try

    End Sub

    Private Sub DisplayChars(ByVal strChars As String)
        Try
            Dim oCell As CCell
            Dim oRow As CRow
            Dim intColCounter As Integer
            Dim intRowCounter As Integer
            Dim intCharCounter As Integer
            Dim strAllChars As String

            intColCounter = 0
            intRowCounter = 0
            ' Eight rows are built whatever the set's length, and the last argument advances by 30
            ' per row (0, 30, … 210). The loop variable only counts the rows.
            For intColCounter = 0 To 7
                oRow = New CRow(600, 30, 0, intRowCounter)
                Rows.Add(oRow)
                intRowCounter += 30
            Next

            strAllChars = strChars

            intCharCounter = 0
            ' Characters go into cells one per cell, in row order and then cell order. Cells past
            ' the end of the string keep their existing text, and characters beyond the last cell
            ' are not shown.
            For Each oRow In Rows
                For Each oCell In oRow.Cells
                    If intCharCounter < strChars.Length Then
                        oCell.Text = strChars.Substring(intCharCounter, 1)
                        intCharCounter += 1
                    End If
                Next
            Next
            DrawGrid()
        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try
    End Sub

    Private Sub DrawGrid()
        Try
            ' The new bitmap is assigned before the old one is disposed, so picGrid never
            ' references a disposed image.
            Dim imgOld As Image = Me.picGrid.Image
            Me.picGrid.Image = New Bitmap(Me.picGrid.Width, _
                                         Me.picGrid.Height, _
                                         Imaging.PixelFormat.Format32bppRgb)
            If imgOld IsNot Nothing Then imgOld.Dispose()
            Dim g As Graphics = Graphics.FromImage(Me.picGrid.Image)
            g.Clear(Color.White)

            ' Rows are drawn in collection order onto the cleared bitmap, and the Graphics is
            ' released afterwards.
            For Each row As CRow In Rows
                row.Draw(g)
            Next
            g.Dispose()
        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.Symbols = Me.txtSelection.Text

        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try

    End Sub

    Private Sub picGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picGrid.MouseMove
        Try
            Dim oCell As CCell
            For Each oRow As CRow In Rows
                For Each oCell In oRow.Cells
                    oCell.Background = Color.White
                Next
            Next

            ' Hit testing uses strict comparisons, so a point exactly on a cell edge matches no
            ' cell. The grid is redrawn only when a cell is hit. Otherwise the backgrounds are
            ' reset only in memory, and the bitmap keeps its last highlight until a later hit or
            ' MouseLeave.
            For Each oRow As CRow In Rows
                For Each oCell In oRow.Cells
                    If oCell.Left < e.X And oCell.Top < e.Y _
                    And oCell.Left + oCell.Width > e.X And oCell.Top + oCell.Height > e.Y Then
                        oCell.Background = Color.Gainsboro
                        DrawGrid()
                        Exit Sub
                    End If
                Next
            Next

        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try
    End Sub

    Private Sub picGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picGrid.MouseUp
        Try
            Dim oCell As CCell
            For Each oRow As CRow In Rows
                For Each oCell In oRow.Cells
                    If oCell.Left < e.X And oCell.Top < e.Y _
                    And oCell.Left + oCell.Width > e.X And oCell.Top + oCell.Height > e.Y Then
                        ' Appends the clicked cell's text; a cell with empty text adds nothing.
                        Me.txtSelection.Text = Me.txtSelection.Text + oCell.Text
                        Exit Sub
                    End If
                Next
            Next

        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try
    End Sub

    Private Sub picGrid_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGrid.MouseLeave
        Try
            Dim oCell As CCell
            For Each oRow As CRow In Rows
                For Each oCell In oRow.Cells
                    oCell.Background = Color.White
                Next
            Next
            ' Removes any highlight from the bitmap once the pointer leaves picGrid.
            DrawGrid()
        Catch exc As System.Exception
        End Try
    End Sub

    Private Sub SetCharacters()
        Try
            Dim strChars As String = String.Empty
            Select Case Me.cboCharacterSets.Text
                Case "All Symbols" : strChars = "¼½¾⅓⅔⅛⅜⅝⅞¹²³﴾﴿+−±×÷∕√<>≤≥≈=≠≡∞∂∆∏∑∩∟∫№℮°" & _
                                                "←↑→↓↔↕$¢£¤¥₣₤₧₪₫€ΈΉΊΌΎΏΓΔΘΛΞΠαβγδεζηθλμξπρς" & _
                                                "σφχψωϊϋόύώΣΦΨΩΪΫάέήίΰÀÂÄÇÈÉÊËÎÏÔŒÙÛÜà" & _
                                                "âäçèéêëîïôœùûüÿÿ¡µ¶«»‹›¿‰⌂▲►▼◄◊☺☻☼♠♣♥♦♪♫"
                Case "Arrows" : strChars = "←↑→↓↔↕"
                Case "Currency" : strChars = "$¢£¤¥₣₤₧₪₫€"
                Case "Greek" : strChars = "ΈΉΊΌΎΏΓΔΘΛΞΠαβγδεζηθλμξπρςσφχψωϊϋόύώΣΦΨΩΪΫάέήίΰ"
                Case "Latin" : strChars = "ÀÂÄÇÈÉÊËÎÏÔŒÙÛÜàâäçèéêëîïôœùûüÿÿ"
                Case "Mathematics" : strChars = "¼½¾⅓⅔⅛⅜⅝⅞¹²³﴾﴿+−±×÷∕√<>≤≥≈=≠≡∞∂∆∏∑∩∟∫№℮°"
                Case "Miscellaneous" : strChars = "¡µ¶«»‹›¿‰⌂▲►▼◄◊☺☻☼♠♣♥♦♪♫"
            End Select
            ' DisplayChars adds eight new rows on each call, so without this Clear the rows would
            ' pile up with every change of set. A set name that matches no Case leaves strChars
            ' empty, which gives eight blank rows.
            Rows.Clear()
            DisplayChars(strChars)
        Catch exc As System.Exception
            MExceptionHandler.HandleException(Me.Name, exc)
        End Try
    End Sub

    Private Sub cboCharacterSets_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCharacterSets.SelectedIndexChanged
        SetCharacters()
    End Sub

End Class
End Namespace
