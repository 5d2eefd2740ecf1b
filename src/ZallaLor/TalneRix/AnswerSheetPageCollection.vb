' Ordered list of pages with lookup by position or by key. Add records each page's position in its
' Index and optionally sets its Key. Lookups return Nothing instead of throwing. Remove reports an
' invalid position with a message box rather than an exception.
Namespace ZallaLor.TalneRix
Public Class AnswerSheetPageCollection
    Inherits CollectionBase

    Public Sub New()
    End Sub

#Region "Members"
    Default Public ReadOnly Property Item(ByVal index As Integer) As AnswerSheetPage
        Get
            ' Any failure, such as an index out of range, yields Nothing.
            Try
                Return CType(List(index), AnswerSheetPage)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal key As String) As AnswerSheetPage
        Get
            ' Linear search that returns the first page whose Key matches; it returns Nothing when
            ' there is no match or the key is Nothing.
            Try
                If key <> Nothing Then
                    For Each p As AnswerSheetPage In Me
                        If p.Key = key Then Return p
                    Next
                End If
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try

        End Get
    End Property

#End Region


#Region "Methods"
    Public Sub Add(ByVal answerSheetPage As AnswerSheetPage)
        List.Add(answerSheetPage)
        ' Index holds the position at insertion time; Remove does not renumber later pages, so
        ' after a removal Index can differ from the list position.
        answerSheetPage.Index = (Count - 1)
    End Sub

    Public Sub Add(ByVal answerSheetPage As AnswerSheetPage, ByVal key As String)
        List.Add(answerSheetPage)
        answerSheetPage.Key = key
        answerSheetPage.Index = (Count - 1)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' An out-of-range index shows a message and leaves the list unchanged.
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, GetMessageBoxOptions())
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Remove(ByVal key As String)
        ' Only the first page with a matching key is removed, even if several share it.
        If key <> Nothing Then
            For Each p As AnswerSheetPage In Me
                If p.Key = key Then
                    ' The page is removed at its current position in the list. Exit For has to follow RemoveAt,
                    ' because enumeration cannot go on after the list changes.
                    Dim PageIndex As Integer = List.IndexOf(p)
                    If PageIndex > Count - 1 Or PageIndex < 0 Then
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, _
                                                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, GetMessageBoxOptions())
                        Exit For
                    Else
                        List.RemoveAt(PageIndex)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub


#End Region


End Class
End Namespace
