' Keeps an ordered list of DocumentItem objects that can be looked up by position or by string
' key. Add stamps each item with its Key and with its position at the moment of adding as Index.
' Removal and lookup by key scan the list in order, so the first item with a matching key wins. An
' out-of-range removal shows an information message box instead of throwing, and the Item getters
' return Nothing when they fail.
Option Strict On
Option Explicit On 

Namespace ZallaLor.TalneRix
Public Class CDocumentItemCollection
    Inherits CollectionBase

    ''****************************************************
    '' Add: Add a value to the collection
    ''****************************************************
    Public Sub Add(ByVal documentItem As DocumentItem)
        Me.List.Add(documentItem)
        ' Count already includes the new item, so the first item added gets Index 0, the second
        ' gets 1, and so on.
        documentItem.Index = Me.Count - 1
    End Sub

    ''****************************************************
    '' Add: Add a value to the collection
    ''****************************************************
    Public Sub Add(ByVal documentItem As DocumentItem, ByVal key As String)
        Me.List.Add(documentItem)
        ' Items added through the other overload keep their default empty Key, which the key
        ' lookups can never match because an empty key is rejected before any search.
        documentItem.Key = key
        documentItem.Index = Me.Count - 1
    End Sub

    ''****************************************************
    '' Remove: Remove a value from the collection
    ''****************************************************
    Public Sub Remove(ByVal index As Integer)
        ' Anything outside 0 to Count - 1 gets a message instead of reaching RemoveAt, which would
        ' throw.
        If index > Me.Count - 1 Or index < 0 Then
            '' Index out of range
            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
        Else
            Me.List.RemoveAt(index)

        End If
    End Sub

    ''' <summary>
    ''' Removes only the first item whose Key matches, at its current position in the list.
    ''' </summary>
    Public Sub Remove(ByVal key As String)
        ' In Visual Basic this test is true for both Nothing and an empty string, so neither value
        ' removes anything.
        If key = Nothing Then Exit Sub
        Dim objDocumentItem As DocumentItem
        For Each objDocumentItem In Me
            If objDocumentItem.Key = key Then
                Dim index As Integer = Me.List.IndexOf(objDocumentItem)
                If index > Me.Count - 1 Or index < 0 Then
                    '' Index out of range
                    MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                    Exit Sub
                Else
                    ' Leaving right after RemoveAt matters, because continuing the For Each over
                    ' the list it just changed would throw on the next step.
                    Me.List.RemoveAt(index)
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''****************************************************
    '' Item: Retrieve an item from the collection
    ''****************************************************
    Default Public ReadOnly Property Item(ByVal index As Integer) As DocumentItem
        Get
            ' Any failure, such as an index outside the list, yields Nothing, so callers must
            ' check the result rather than catch an exception.
            Try
                Return DirectCast(Me.List(index), DocumentItem)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ''****************************************************
    '' Item: Retrieve an item from the collection by key
    ''****************************************************
    Default Public ReadOnly Property Item(ByVal key As String) As DocumentItem
        Get
            Try
                If key = Nothing Then Return Nothing
                Dim objDocumentItem As DocumentItem
                For Each objDocumentItem In Me
                    ' Returns the first match in list order, so later items with the same key
                    ' cannot be reached through this property.
                    If objDocumentItem.Key = key Then
                        Return objDocumentItem
                    End If
                Next
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

End Class
End Namespace
