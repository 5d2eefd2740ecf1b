Namespace Jalbebex.TalneRix
''' <summary>
''' The Order question editor: the List editor (question, marks, fifteen item boxes, picture, Example)
''' with an order box beside each item, filled from and read into CItemOrder.
''' </summary>
Public Class UItemOrder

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

    ''' <summary>
    ''' The question, then the order values, then the item texts, as CItemOrder.SpellCheck; each
    ''' field is checked as in the List editor.
    ''' </summary>
    Public Overrides Sub SpellCheck(ByRef blnSpellCheckCanceled As Boolean)
        Dim strItem As String

        Try
            For Each objBox As TextBox In New TextBox() {txtQuestion}.Concat(OrderBoxes()).Concat(ItemBoxes())
                ' Blank fields are skipped; PreSpellCheck decides whether the rest are checked.
                If objBox.Text.Trim <> String.Empty AndAlso PreSpellCheck(objBox.Text.Trim) Then
                    objBox.SelectionLength = 0
                    objBox.Focus()
                    objBox.BackColor = System.Drawing.Color.LightGoldenrodYellow
                    strItem = objBox.Text.Trim
                    SpellCheckItem(strItem, blnSpellCheckCanceled)
                    objBox.BackColor = System.Drawing.Color.White
                    If blnSpellCheckCanceled Then Exit For
                    objBox.Text = strItem
                    objBox.Focus()
                    objBox.SelectionLength = 0
                End If
            Next
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtOrder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtOrder1.TextChanged, txtOrder2.TextChanged, txtOrder3.TextChanged, txtOrder4.TextChanged, txtOrder5.TextChanged, _
    txtOrder6.TextChanged, txtOrder7.TextChanged, txtOrder8.TextChanged, txtOrder9.TextChanged, txtOrder10.TextChanged, _
    txtOrder11.TextChanged, txtOrder12.TextChanged, txtOrder13.TextChanged, txtOrder14.TextChanged, txtOrder15.TextChanged
        FireItemChangedEvent()
    End Sub

    ''' <summary>
    ''' Cut, Copy, Paste and Insert Symbol act on the box that last had focus.
    ''' </summary>
    Private Sub txtOrder_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtOrder1.GotFocus, txtOrder2.GotFocus, txtOrder3.GotFocus, txtOrder4.GotFocus, txtOrder5.GotFocus, _
    txtOrder6.GotFocus, txtOrder7.GotFocus, txtOrder8.GotFocus, txtOrder9.GotFocus, txtOrder10.GotFocus, _
    txtOrder11.GotFocus, txtOrder12.GotFocus, txtOrder13.GotFocus, txtOrder14.GotFocus, txtOrder15.GotFocus
        CurrentTextBox = CType(sender, TextBox)
    End Sub

End Class
End Namespace
