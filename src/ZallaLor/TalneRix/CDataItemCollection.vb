Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace ZallaLor.TalneRix
''' <summary>
''' Keeps DataItems in order. Each item's Index must equal its position, and every add, insert and
''' removal restores that.
''' </summary>
Public Class CDataItemCollection
    Inherits System.Collections.CollectionBase

    Public Sub Add(ByVal item As DataItem)
        List.Add(item)
        ' List.Add appends, so the new item sits at Count - 1. With two items already held, it
        ' gets Index 2.
        item.Index = Count - 1
    End Sub

    Public Sub Add(ByVal item As DataItem, ByVal key As String)
        List.Add(item)
        ' Keys are not checked for duplicates. Lookup and removal by key act on the first match
        ' only.
        item.Key = key
        item.Index = Count - 1
    End Sub

#Region "Insert, Remove, Reset"

    Public Sub Insert(ByVal index As Integer, ByVal value As DataItem)
        If index = -1 Then
            List.Insert(0, value)
            Dim struct As DataItem = List.Item(0)
            Remove(0)
            List.Insert(0, struct)
            ResetIndexing()
        Else
            ' Every item at or after the insertion point moves up one, so all indexes are
            ' renumbered.
            List.Insert(index, value)
            ResetIndexing()
        End If
    End Sub


    ''' <summary>
    ''' An out-of-range index shows a message instead of throwing, and the collection is left
    ''' unchanged.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is a control at the supplied index.
        If index > Count - 1 Or index < 0 Then
            ' If no control exists at that index, notify the user
            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
        Else
            ' Remove the control from the form's control collection
            List.RemoveAt(index)
            ' Reset the indexing on all Question which follow the
            ' removed control
            ResetIndexing()
        End If
    End Sub

    ''' <summary>
    ''' A key of Nothing removes nothing; VB string comparison treats an empty key the same way.
    ''' </summary>
    Public Sub Remove(ByVal key As String)
        ' Check to see if a key was supplied.
        If Not key = Nothing Then

            For Each item As DataItem In Me

                If item.Key = key Then
                    ' Removal uses the stored Index, so it relies on that Index matching the
                    ' item's position.
                    Dim index As Integer = item.Index

                    If index > Count - 1 Or index < 0 Then
                        ' If no control exists at that index, notify the user
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                    Else
                        ' Remove the control from the form's control collection
                        List.RemoveAt(index)
                        ' Reset the indexing on all Question which follow the
                        ' removed control
                        ResetIndexing()
                    End If
                    ' Leaving at once removes only the first item with the key, and stops the For
                    ' Each from going on over a changed list.
                    Exit Sub
                End If

            Next
        End If


    End Sub

    ''' <summary>
    ''' Renumbers the items 0 to Count - 1 in list order.
    ''' </summary>
    Private Sub ResetIndexing()
        ' Check to see if there is at least 1 control in the array
        If (List.Count > 0) Then
            Dim i As Integer = 0
            ' Loop through all of the controls in the collection and
            ' reset the index property to the appropriate value.
            For Each item As DataItem In Me
                item.Index = i
                i += 1
            Next
        End If
    End Sub
#End Region

    ''' <summary>
    ''' An invalid index returns Nothing instead of throwing.
    ''' </summary>
    Default Overloads Public ReadOnly Property Item(ByVal index As Integer) As DataItem
        Get
            Try
                Return List.Item(index)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' A linear search that returns the first item whose Key matches. It returns Nothing if none
    ''' matches or the key is Nothing or empty.
    ''' </summary>
    Default Overloads Public ReadOnly Property Item(ByVal key As String) As DataItem
        Get
            Try
                If Not key = Nothing Then
                    For Each itm As DataItem In Me
                        If itm.Key = key Then
                            Return itm
                        End If
                    Next
                End If
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

End Class
End Namespace
