Imports Jalbebex
Imports System.ComponentModel
Imports System.Drawing

Namespace Jalbebex.TalneRix
Public Class UItemOrder
    Inherits UTestItem

    ''' <summary>
    ''' Holds the full-size image; pic1 shows only a thumbnail of it.
    ''' </summary>
    Public QuestionImage As Image


    Public Sub New()
        MyBase.New()
        Type = "Order"
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Overrides Sub SetValues(ByVal objDataItem As CDataItem)
        Try
            Dim objItemOrder As CItemOrder = CType(objDataItem, CItemOrder)
            Dim arrOrders() As TextBox = OrderBoxes()
            Dim arrItems() As TextBox = ItemBoxes()
            Dim i As Integer

            ' The cast throws unless the item is a CItemOrder; HandleException then catches it, and
            ' fields not yet set keep their old values.
            lblNumber.Text = objDataItem.QuestionNumber.ToString & "."
            txtMarks.Text = objDataItem.Marks
            txtQuestion.Text = objItemOrder.Text.Trim
            ' OrderItems(0) to (14) and ListItems(0) to (14) fill rows 1 to 15, the mirror of
            ' CItemOrder.Update.
            For i = 0 To 14
                arrOrders(i).Text = objItemOrder.OrderItems(i)
                arrItems(i).Text = objItemOrder.ListItems(i)
            Next

            ' Only a present image replaces QuestionImage and the thumbnail.
            If Not objItemOrder.QuestionImage Is Nothing Then
                QuestionImage = objItemOrder.QuestionImage
                pic1.Image = ImageToThumbnail(QuestionImage, 56, 56)
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Function OrderBoxes() As TextBox()
        Return New TextBox() {txtOrder1, txtOrder2, txtOrder3, txtOrder4, txtOrder5, txtOrder6, txtOrder7, _
            txtOrder8, txtOrder9, txtOrder10, txtOrder11, txtOrder12, txtOrder13, txtOrder14, txtOrder15}
    End Function

    Private Function ItemBoxes() As TextBox()
        Return New TextBox() {txtListItem1, txtListItem2, txtListItem3, txtListItem4, txtListItem5, _
            txtListItem6, txtListItem7, txtListItem8, txtListItem9, txtListItem10, txtListItem11, _
            txtListItem12, txtListItem13, txtListItem14, txtListItem15}
    End Function

    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)

        Dim arrTextBoxes() As TextBox
        Dim i As Integer
        Dim strItem As String

        Try


            ' The question, then the order values, then the item texts, as CItemOrder.SpellCheck.
            arrTextBoxes = New TextBox() {txtQuestion}.Concat(OrderBoxes()).Concat(ItemBoxes()).ToArray()
            i = 0
            strItem = String.Empty
            For i = 0 To arrTextBoxes.Length - 1
                ' Blank fields are skipped; PreSpellCheck decides whether the rest are checked.
                If arrTextBoxes(i).Text.Trim <> String.Empty Then
                    If PreSpellCheck(arrTextBoxes(i).Text.Trim) Then
                        arrTextBoxes(i).SelectionLength = 0
                        arrTextBoxes(i).Focus()
                        arrTextBoxes(i).BackColor = System.Drawing.Color.LightGoldenrodYellow
                        strItem = arrTextBoxes(i).Text.Trim
                        SpellCheckItem(strItem, blnSpellCheckCanceled)
                        arrTextBoxes(i).BackColor = System.Drawing.Color.White
                        ' The colour is reset before this check, so a cancel never leaves a box
                        ' highlighted, and the Exit skips the write-back so the box keeps its
                        ' text.
                        If blnSpellCheckCanceled Then Exit For
                        ' The box gets the trimmed, checked text, which raises TextChanged and so
                        ' an item-changed event.
                        arrTextBoxes(i).Text = strItem
                        arrTextBoxes(i).Focus()
                        arrTextBoxes(i).SelectionLength = 0
                    End If
                End If
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtQuestion.TextChanged, txtMarks.TextChanged, txtOrder1.TextChanged, txtOrder2.TextChanged, txtOrder3.TextChanged, _
    txtOrder4.TextChanged, txtOrder5.TextChanged, txtOrder6.TextChanged, txtOrder7.TextChanged, txtOrder8.TextChanged, _
    txtOrder9.TextChanged, txtOrder10.TextChanged, txtOrder11.TextChanged, txtOrder12.TextChanged, txtOrder13.TextChanged, _
    txtOrder14.TextChanged, txtOrder15.TextChanged, txtListItem1.TextChanged, txtListItem2.TextChanged, txtListItem3.TextChanged, _
    txtListItem4.TextChanged, txtListItem5.TextChanged, txtListItem6.TextChanged, txtListItem7.TextChanged, txtListItem8.TextChanged, _
    txtListItem9.TextChanged, txtListItem10.TextChanged, txtListItem11.TextChanged, txtListItem12.TextChanged, txtListItem13.TextChanged, _
    txtListItem14.TextChanged, txtListItem15.TextChanged

        FireItemChangedEvent()

    End Sub

    ''' <summary>
    ''' Cut, Copy, Paste and Insert Symbol act on the box that last had focus.
    ''' </summary>
    Private Sub txtItem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtQuestion.GotFocus, txtMarks.GotFocus, txtOrder1.GotFocus, txtOrder2.GotFocus, txtOrder3.GotFocus, _
    txtOrder4.GotFocus, txtOrder5.GotFocus, txtOrder6.GotFocus, txtOrder7.GotFocus, txtOrder8.GotFocus, _
    txtOrder9.GotFocus, txtOrder10.GotFocus, txtOrder11.GotFocus, txtOrder12.GotFocus, txtOrder13.GotFocus, _
    txtOrder14.GotFocus, txtOrder15.GotFocus, txtListItem1.GotFocus, txtListItem2.GotFocus, txtListItem3.GotFocus, _
    txtListItem4.GotFocus, txtListItem5.GotFocus, txtListItem6.GotFocus, txtListItem7.GotFocus, txtListItem8.GotFocus, _
    txtListItem9.GotFocus, txtListItem10.GotFocus, txtListItem11.GotFocus, txtListItem12.GotFocus, txtListItem13.GotFocus, _
    txtListItem14.GotFocus, txtListItem15.GotFocus
        CurrentTextBox = CType(sender, TextBox)
    End Sub

    Public Overrides Sub SetFocus()
        Try
            txtQuestion.SelectionLength = 0
            txtQuestion.Focus()
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub ShowHelpBalloon()
        Try
            ' Only one balloon exists at a time; an open one is left as it is.
            If HelpBalloon Is Nothing OrElse HelpBalloon.IsDisposed Then
                HelpBalloon = New CHelpBalloon
                HelpBalloon.Label.Image = PictureBox1.Image
                HelpBalloon.Label.Left = 10
                HelpBalloon.Label.Top = 45
                HelpBalloon.Label.Width = PictureBox1.Image.Width
                HelpBalloon.Label.Height = PictureBox1.Image.Height
                ' Label.Left is 10, so +20 leaves 10 pixels each side; +80 covers the 45-pixel top
                ' offset and room below.
                HelpBalloon.Width = HelpBalloon.Label.Width + 20
                HelpBalloon.Height = HelpBalloon.Label.Height + 80
                HelpBalloon.Show(ToolBar, True)
                ' Applied after Show, so the shift is relative to where Show placed the balloon
                ' against the ToolBar.
                HelpBalloon.Left += 48
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing here keeps the balloon from staying on screen after focus leaves the item.
    ''' </summary>
    Private Sub UItemOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        Try
            If Not HelpBalloon Is Nothing Then
                HelpBalloon.Close()
                HelpBalloon = Nothing
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' txtItem_TextChanged also handles txtMarks.TextChanged. Setting Text here raises this handler
    ''' again, so every rewrite must end in a value that needs no further change. Typing "." gives
    ''' "0." with the caret at 2, after the zero.
    ''' </summary>
    Private Sub txtMarks_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.TextChanged
        Try
            If txtMarks.Text.Trim = "." Then
                txtMarks.Text = "0."
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "," Then
                txtMarks.Text = "0,"
                txtMarks.SelectionStart = 2
            ElseIf txtMarks.Text = "00" Then
                txtMarks.Text = "0"
                txtMarks.SelectionStart = 1
            End If

            ' An empty field is left for txtMarks_Leave, so the user can clear it and retype.
            If txtMarks.Text.Trim <> String.Empty Then
                If IsNumeric(txtMarks.Text) Then
                    FireItemChangedEvent()
                Else
                    MessageBox.Show("Must be a numeric value.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' This raises TextChanged again with "1", which is numeric, so the message is
                    ' not repeated.
                    txtMarks.Text = "1"
                End If

            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
    Private Sub txtMarks_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMarks.Leave
        Try
            If txtMarks.Text.Trim = String.Empty Then
                ' Leaving the field empty puts back the default of 1.
                MessageBox.Show("A value must be assigned to the Marks field. Marks can be turned off in the Document Settings with Show Marks = No.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtMarks.Text = "1"
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub tbPic1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbPic1.ButtonClick
        Try
            ' EditPicture may return Nothing, which clears the thumbnail; the item is marked
            ' changed in both cases.
            QuestionImage = EditPicture(QuestionImage)

            If Not QuestionImage Is Nothing Then
                pic1.Image = ImageToThumbnail(QuestionImage, 56, 56)

                FireItemChangedEvent()
            Else
                pic1.Image = Nothing
                FireItemChangedEvent()
            End If
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim intPosition As Integer
            ' The cases follow the order of ToolBar.Buttons: 0 update, 1 separator, 2 cut, 3 copy,
            ' 4 paste, 5 separator, 6 example; reordering the buttons in the designer changes what
            ' each one does.
            intPosition = ToolBar.Buttons.IndexOf(e.Button)

            Select Case intPosition
                Case 0
                    FireUpdateItemEvent()
                Case 1
                Case 2
                    ' CurrentTextBox is set by the GotFocus handlers, so these act on the last box
                    ' that had focus.
                    CurrentTextBox.Cut()
                Case 3
                    CurrentTextBox.Copy()
                Case 4
                    CurrentTextBox.Paste()
                Case 5
                Case 6
                    ShowHelpBalloon()
            End Select

        Catch ex As Exception
            HandleException(Me.Name, ex)
        Finally
            ' In Finally so the wait cursor is cleared even when a button action throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub


End Class
End Namespace
