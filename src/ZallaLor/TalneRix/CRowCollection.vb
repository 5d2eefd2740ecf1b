Option Explicit On
Option Strict On

Imports My.Resources

Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' CRowCollection class
    ''' </summary>
    Public Class CRowCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Add a row to the collection
        ''' </summary>
        ''' <param name="row">The row to add</param>
        Public Sub Add(ByVal row As CRow)
            ' Index is set after adding so that Count - 1 is this row's position; the third row
            ' added gets Index 2.
            List.Add(row)

            'set the index of the row
            row.Index = Me.Count - 1
        End Sub

        ''' <summary>
        ''' Add a row to the collection
        ''' </summary>
        ''' <param name="row">The row to add</param>
        ''' <param name="key">The key of the row</param>
        Public Sub Add(ByVal row As CRow, ByVal key As String)
            ' The key is not checked for uniqueness; with duplicate keys, lookups and removal by
            ' key act on the first match.
            List.Add(row)

            'set the key of the row
            row.Key = key

            'set the index of the row
            row.Index = Me.Count - 1
        End Sub

        ''' <summary>
        ''' Remove a row from the collection
        ''' </summary>
        ''' <param name="index">The index of the row</param>
        Public Sub Remove(ByVal index As Integer)
            'check to see that the index is valid
            If index > Count - 1 Or index < 0 Then
                ' The collection is empty and / or the index is out of range
                MessageBox.Show(Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
            Else
                ' Reached only when 0 <= index < Count, so an out-of-range index shows the notice
                ' instead of throwing.
                List.RemoveAt(index)
            End If
        End Sub

        ''' <summary>
        ''' Remove a row from the collection
        ''' </summary>
        ''' <param name="key">The key of the row</param>
        Public Sub Remove(ByVal key As String)
            ' VB treats Nothing and an empty string as equal here, so an empty key also removes
            ' nothing.
            If key <> Nothing Then
                Dim iIndex As Integer

                For Each Row As CRow In Me
                    If Row.Key = key Then
                        iIndex = List.IndexOf(Row)
                        ' The current position of the row is checked against the current Count.
                        If iIndex > Count - 1 Or iIndex < 0 Then
                            ' The collection is empty and / or the index is out of range
                            MessageBox.Show(Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                        Else
                            List.RemoveAt(iIndex)
                        End If
                        ' Leaving the loop right after a removal stops enumeration of a changed
                        ' list, which would throw. Only the first matching row is handled.
                        Exit For
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Get a row out of the collection
        ''' </summary>
        ''' <param name="index">The index of the row</param>
        ''' <remarks>Acts as the default method for the class</remarks>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CRow
            Get
                ' Any failure, such as an index out of range, returns Nothing instead of throwing,
                ' so callers must check for Nothing.
                Try
                    Return DirectCast(List.Item(index), CRow)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Get a row out of the collection
        ''' </summary>
        ''' <param name="key">The key of the row</param>
        ''' <remarks>Acts as the default method for the class</remarks>
        Default Public ReadOnly Property Item(ByVal key As String) As CRow
            Get
                Try
                    ' An empty key counts as Nothing and returns Nothing.
                    If key <> Nothing Then
                        For Each Row As CRow In Me
                            If Row.Key = key Then
                                Return Row
                            End If
                        Next
                    End If
                    ' No row has this key.
                    Return Nothing
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

    End Class
End Namespace
