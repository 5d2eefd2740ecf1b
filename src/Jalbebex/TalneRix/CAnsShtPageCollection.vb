' Keeps the pages of an answer sheet in order, with lookup and removal by position or by key. Add
' stamps each page with its position, and one overload also sets its key. Key lookups and removals
' scan in order and act on the first page whose Key matches. Errors go to HandleException, and
' out-of-range removals show a message instead of throwing.
Option Explicit On

Imports System.Collections
Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix
Public Class CAnsShtPageCollection
    Inherits CollectionBase

    Private m_strModuleName As String = "CAnsShtPageCollection"

    Public Sub Add(ByVal AnsShtPage As CAnsShtPage)
        Try
            List.Add(AnsShtPage)
            ' Count already includes the new page, so the first page added gets Index 0.
            AnsShtPage.Index = Count - 1
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Sub Add(ByVal AnsShtPage As CAnsShtPage, ByVal strKey As String)
        Try
            List.Add(AnsShtPage)
            AnsShtPage.Key = strKey
            AnsShtPage.Index = Count - 1
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overloads Sub Remove(ByVal index As Integer)
        Try
            ' An out-of-range index shows a message and leaves the list unchanged.
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Overloads Sub Remove(ByVal strKey As String)
        Try
            ' VB compares a Nothing string as equal to an empty one here, so both a Nothing and an
            ' empty key skip the search and remove nothing.
            If strKey <> Nothing Then
                For Each AnsShtPage As CAnsShtPage In Me
                    If AnsShtPage.Key = strKey Then
                        Dim intIndex As Integer
                        intIndex = List.IndexOf(AnsShtPage)
                        If intIndex > Count - 1 Or intIndex < 0 Then
                            MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(intIndex)
                        End If
                        ' Leaving the loop right after removing avoids continuing a For Each over
                        ' a list that has just changed, and it means only the first match is
                        ' removed.
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As CAnsShtPage
        Get
            Try
                ' An out-of-range index raises inside the Get, where it is handled and Nothing is
                ' returned.
                Return List.Item(index)
            Catch ex As Exception
                HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal strKey As String) As CAnsShtPage
        Get
            Try
                ' Returns the first page with a matching key, or Nothing when no page matches or
                ' the key is Nothing or empty.
                If strKey <> Nothing Then
                    For Each AnsShtPage As CAnsShtPage In Me
                        If AnsShtPage.Key = strKey Then
                            Return AnsShtPage
                        End If
                    Next
                End If
                Return Nothing
            Catch ex As Exception
                HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property

End Class
End Namespace
