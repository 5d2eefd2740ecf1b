Option Strict On
Option Explicit On 

Namespace Jalbebex.TalneRix
''' <summary>
''' Ordered list of CDataItem objects in which each item's Index is kept equal to its position in
''' the list. Keys are optional and are not checked for duplicates, so lookup and removal by key act
''' on the first match found.
''' </summary>
Public Class CDataItemCollection
    Inherits System.Collections.CollectionBase

    '************************************************************
    'LOCAL VARIABLES
    '************************************************************
    Dim m_strModuleName As String = "CDataItemCollection"

    '*************************************************************************
    'PROCEDURE:         Add
    'PARAMETERS:        Item - Item to add to the collection
    'RETURNS:
    'DESCRIPTION:       Adds an item to the taskitem collection
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Sub Add(ByVal Item As CDataItem)
        ' Failures are passed to MExceptionHandler and are not raised to the caller.
        Try
            Me.List.Add(Item)
            ' Count already includes the new item here, so adding to a collection of 3 items gives
            ' an Index of 3.
            Item.Index = Me.Count - 1
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Add
    'PARAMETERS:        Item - Item to add to the collection
    '                   strKey - Key name for this item
    'RETURNS:
    'DESCRIPTION:       Adds an item to the task collection
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Sub Add(ByVal Item As CDataItem, ByVal strKey As String)
        Try
            Me.List.Add(Item)
            ' The key is stored without checking whether another item already has it.
            Item.Key = strKey
            Item.Index = Me.Count - 1
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Insert
    'PARAMETERS:        index - index of task to add
    '                   value - Item to add
    'RETURNS:
    'DESCRIPTION:       Insert a task into the task collection
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Sub Insert(ByVal index As Integer, ByVal value As CDataItem)
        ' An index of -1 places the item at the front. The removal and reinsertion leave the same
        ' item at position 0, and every Index is reset.
        If index = -1 Then
            'insert at index 0 if -1 because don't want indexes less than -1;
            Me.List.Insert(0, value)
            Dim item As CDataItem = CType(Me.List(0), CDataItem)
            Remove(0)
            Me.List.Insert(0, item)
            ResetIndexing()
        Else
            ' Unlike Add, this method has no handler, so an index below -1 or above Count raises
            ' an exception to the caller.
            Me.List.Insert(index, value)
            ' Every item at or after the insert position moves up one place, so all indexes are
            ' reassigned.
            ResetIndexing()
        End If
    End Sub

    '*************************************************************************
    'PROCEDURE:         Remove
    'PARAMETERS:        index - index of item to remove
    'RETURNS:
    'DESCRIPTION:       Remove an item from the collection
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Sub Remove(ByVal index As Integer)
        Try
            ' An out-of-range index shows a message and leaves the collection unchanged.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
                Exit Sub
            End If
            List.RemoveAt(index)
            ResetIndexing()
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Remove
    'PARAMETERS:        strKey - Key to CDataItem to remove
    'RETURNS:
    'DESCRIPTION:       Remove an item from the collection
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Public Sub Remove(ByVal strKey As String)
        Try
            If strKey <> Nothing Then
                Dim enumerator As IEnumerator
                Dim index As Integer
                'check if reference id already exists
                enumerator = Me.GetEnumerator()
                Do While enumerator.MoveNext
                    Dim objCDataItem As CDataItem = CType(enumerator.Current, CDataItem)
                    If objCDataItem.Key = strKey Then
                        ' Removal uses the stored Index. That matches the item's position only
                        ' while every change to the list goes through ResetIndexing.
                        index = objCDataItem.Index
                        If index > Count - 1 Or index < 0 Then
                            System.Windows.Forms.MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(index)
                            ResetIndexing()
                        End If
                        ' Exit Do must follow the removal, because the list's enumerator throws on
                        ' its next MoveNext once the list has changed. Only the first item with
                        ' the key is removed.
                        Exit Do
                    End If
                Loop
            End If
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub

    '*************************************************************************
    'PROCEDURE:         Item
    'PARAMETERS:        index - index of tab to return
    'RETURNS:
    'DESCRIPTION:       Default property to return item based on index
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Default Public ReadOnly Property Item(ByVal index As Integer) As CDataItem
        Get
            Try
                ' An out-of-range index is handled and yields Nothing, so callers must check the
                ' result.
                Return CType(Me.List(index), CDataItem)
            Catch excep As Exception
                MExceptionHandler.HandleException(m_strModuleName, excep)
                Return Nothing
            End Try
        End Get
    End Property

    '*************************************************************************
    'PROCEDURE:         Item
    'PARAMETERS:        strKey - Key of CDataItem to return
    'RETURNS:
    'DESCRIPTION:       Default property to return item based on key
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Default Public ReadOnly Property Item(ByVal strKey As String) As CDataItem
        Get
            Try
                If strKey <> Nothing Then
                    Dim enumerator As IEnumerator
                    enumerator = Me.GetEnumerator()
                    Do While enumerator.MoveNext
                        Dim objDataItem As CDataItem = CType(enumerator.Current, CDataItem)
                        ' This is a linear scan. It returns the first item with a matching key, or
                        ' Nothing when none matches.
                        If objDataItem.Key = strKey Then
                            Return objDataItem
                        End If
                    Loop
                End If
                Return Nothing
            Catch excep As Exception
                MExceptionHandler.HandleException(m_strModuleName, excep)
                Return Nothing
            End Try
        End Get
    End Property

    '*************************************************************************
    'PROCEDURE:         ResetIndexing
    'PARAMETERS:
    'RETURNS:
    'DESCRIPTION:       Resets all indexes on collection
    '
    'MODIFICATION HISTORY:
    'mm/dd  Vr   Reason
    '01/20  2.1  Added standard header
    '*************************************************************************
    Private Sub ResetIndexing()
        Try
            If Me.List.Count > 0 Then
                Dim i As Integer = 0
                Dim objDataItem As CDataItem
                Dim enumerator As IEnumerator
                enumerator = Me.GetEnumerator()
                Do While enumerator.MoveNext
                    objDataItem = CType(enumerator.Current, CDataItem)
                    ' Numbers items 0 to Count - 1 in list order. After removing the second of A,
                    ' B, C, item C gets Index 1.
                    objDataItem.Index = i
                    i = i + 1
                Loop
            End If
        Catch excep As Exception
            MExceptionHandler.HandleException(m_strModuleName, excep)
        End Try
    End Sub
End Class
End Namespace
