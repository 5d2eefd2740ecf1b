' Keeps answer-sheet items in order and lets callers find or remove them by position or by string
' key. Adding an item records its position in Index, and optionally a Key, on the item itself. Key
' lookups scan the list in order, so the first item with a matching key wins. Bad positions and
' caught exceptions do not propagate: they raise a message box or go to HandleException.
Option Explicit On

Namespace Jalbebex.TalneRix
Public Class CAnsShtItemCollection
    Inherits System.Collections.CollectionBase
    Private m_strModuleName As String = "CAnsShtItemCollection"
    'Add Member
    Public Sub Add(ByVal AnsShtItem As CAnsShtItem)
        Try
            List.Add(AnsShtItem)
            ' Count already includes the new item, so Count - 1 is its zero-based position. For
            ' example, adding to an empty list gives Index 0. Remove does not renumber, so Index
            ' keeps its insertion-time value.
            AnsShtItem.Index = Count - 1
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub 'Add

    'Add Member with a key
    Public Sub Add(ByVal AnsShtItem As CAnsShtItem, ByVal strKey As String)
        Try
            List.Add(AnsShtItem)
            AnsShtItem.Key = strKey
            AnsShtItem.Index = Count - 1
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub 'Add

    'Remove Member
    Public Sub Remove(ByVal index As Integer)
        Try
            ' Indexes outside 0 to Count - 1 show a message instead of throwing. For example, with
            ' Count 3, index 3 is rejected.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub 'Remove

    'Remove Member
    Public Sub Remove(ByVal strKey As String)
        Try
            Dim AnsShtItem As CAnsShtItem
            ' VB compares Nothing as an empty string, so a Nothing or empty key removes nothing.
            If strKey <> Nothing Then
                For Each AnsShtItem In Me
                    If AnsShtItem.Key = strKey Then
                        Dim intIndex As Integer = List.IndexOf(AnsShtItem)
                        If intIndex > Count - 1 Or intIndex < 0 Then
                            System.Windows.Forms.MessageBox.Show("Index not valid!")
                            Exit For
                        Else
                            List.RemoveAt(intIndex)
                            ' Leaving the loop right after RemoveAt stops the enumeration over a
                            ' list that has just changed. It also means only the first item with a
                            ' duplicate key is removed.
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub 'Remove

    'Item [index] Property
    Default Public ReadOnly Property AnsShtItem(ByVal index As Integer) As CAnsShtItem
        Get
            Try
                Return CType(List(index), CAnsShtItem)
            Catch ex As Exception
                HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property 'Item [index]

    'Item [strKey] Property
    Default Public ReadOnly Property AnsShtItem(ByVal strKey As String) As CAnsShtItem
        Get
            Try
                ' A Nothing or empty key, or a key that no item has, returns Nothing.
                If strKey <> Nothing Then
                    Dim objItem As CAnsShtItem
                    For Each objItem In Me
                        If objItem.Key = strKey Then
                            Return objItem
                        End If
                    Next
                End If
                Return Nothing
            Catch ex As Exception
                HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property 'Item [strKey]
End Class
End Namespace
