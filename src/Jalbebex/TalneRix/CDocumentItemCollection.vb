Option Explicit On
Option Strict On

Imports System.Drawing.Printing
Namespace Jalbebex.TalneRix
''' <summary>
''' The CDocumentItemCollection class represents the test page layout elements collection.
''' </summary>
Public Class CDocumentItemCollection
    Inherits CollectionBase

    Private m_strModuleName As String = "CDocumentItemCollection"

    ''' <summary>
    ''' The Add method adds a CDocumentItem object to the CDocumentItemCollection.
    ''' </summary>
    ''' <param name="DocumentItem">The CDocumentItem object to be added to the collection.</param> 
    Public Sub Add(ByVal DocumentItem As CDocumentItem)

        Try
            Me.List.Add(DocumentItem)
            ' Index is read after adding, so it equals the new list position; the first item gets
            ' 0. Indexes are not renumbered when an item is removed.
            DocumentItem.Index = Me.Count - 1

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try
    End Sub
    ''' <summary>
    ''' The Add method adds a CDocumentItem object, together with its key to the CDocumentItemCollection.
    ''' </summary>
    ''' <param name="DocumentItem">The CDocumentItem object to be added to the collection.</param>
    ''' <param name="strKey">The Key value used to reference the CDocumentItem within the collection.</param>
    Public Sub Add(ByVal DocumentItem As CDocumentItem, ByVal strKey As String)

        Try
            Me.List.Add(DocumentItem)
            DocumentItem.Key = strKey
            DocumentItem.Index = Me.Count - 1

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try

    End Sub
    Public Sub Remove(ByVal index As Int32)

        Try

            'Check to see if there is an item at the supplied index.
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try
    End Sub
    Public Sub Remove(ByVal strKey As String)

        Dim intIndex As Int32

        Try
            ' VB compares a string to Nothing as an empty string, so Nothing and "" both match no
            ' item.
            If strKey <> Nothing Then
                'Iterate the collection.
                For Each DocumentItem As CDocumentItem In Me
                    'If we find an item with a matching key, get its index and remove from the collection.
                    If DocumentItem.Key = strKey Then
                        ' Removal goes by the item's current position in the list, not the stored Index.
                        intIndex = List.IndexOf(DocumentItem)
                        'Check to see if there is an item at the supplied index.
                        If intIndex > Count - 1 Or intIndex < 0 Then
                            System.Windows.Forms.MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(intIndex)
                        End If
                        ' Stopping after the first match means a duplicate key removes only one
                        ' item. It also ends the For Each over a list that has just changed.
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception

            MExceptionHandler.HandleException(m_strModuleName, ex)

        End Try

    End Sub
    Default Public ReadOnly Property Item(ByVal index As Int32) As CDocumentItem
        Get
            Try
                ' An out-of-range index is logged and yields Nothing instead of an exception.
                Return CType(List.Item(index), CDocumentItem)

            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)

                Return Nothing
            End Try

        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal strKey As String) As CDocumentItem
        Get
            Try
                If strKey <> Nothing Then
                    'Iterate the collection.
                    For Each DocumentItem As CDocumentItem In Me
                        'If we find an item with a matching key, return it.
                        If DocumentItem.Key = strKey Then
                            Return DocumentItem
                        End If
                    Next

                End If

                Return Nothing

            Catch ex As Exception

                MExceptionHandler.HandleException(m_strModuleName, ex)

                Return Nothing

            End Try

        End Get
    End Property

End Class
End Namespace
