Option Explicit On
Option Strict On

Imports My.Resources

Namespace ZallaLor.TalneRix
    Public Class CGridLineCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Add a gridline to the collection
        ''' </summary>
        ''' <param name="gridLineItem">The gridline to add</param>
        Public Sub Add(ByVal gridLineItem As Gridline)
            ' Count - 1 after adding is this gridline's position; the first gridline added gets
            ' Index 0.
            List.Add(gridLineItem)

            'set the index of the gridline
            gridLineItem.Index = Me.Count - 1
        End Sub

        ''' <summary>
        ''' Add a gridline to the collection
        ''' </summary>
        ''' <param name="gridLineItem">The gridline to add</param>
        ''' <param name="key">The key of the gridline</param>
        Public Sub Add(ByVal gridLineItem As Gridline, ByVal key As String)
            ' Keys are not checked for uniqueness; by-key operations use the first gridline whose
            ' key matches.
            List.Add(gridLineItem)

            'set the key of the gridline
            gridLineItem.Key = key

            'set the index of the gridline
            gridLineItem.Index = Me.Count - 1
        End Sub

        ''' <summary>
        ''' Remove a gridline from the collection
        ''' </summary>
        ''' <param name="index">The index of the gridline</param>
        Public Sub Remove(ByVal index As Integer)
            'check to see that the index is valid
            If index > Count - 1 Or index < 0 Then
                ' The collection is empty and / or the index is out of range
                MessageBox.Show(Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
            Else
                ' Only an index from 0 to Count - 1 gets here; any other shows the notice and
                ' leaves the list unchanged.
                List.RemoveAt(index)
            End If
        End Sub

        ''' <summary>
        ''' Remove a gridline from the collection
        ''' </summary>
        ''' <param name="key">The key of the gridline</param>
        Public Sub Remove(ByVal key As String)
            ' An empty key compares equal to Nothing in VB, so it removes nothing.
            If key <> Nothing Then
                Dim iIndex As Integer

                For Each gridLineItem As Gridline In Me
                    If gridLineItem.Key = key Then
                        iIndex = List.IndexOf(gridLineItem)
                        ' The position is taken from the list as it is now, and is rechecked
                        ' against the current Count.
                        If iIndex > Count - 1 Or iIndex < 0 Then
                            ' The collection is empty and / or the index is out of range
                            MessageBox.Show(Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                        Else
                            List.RemoveAt(iIndex)
                        End If
                        ' This stops after the first match, so the list is not enumerated further
                        ' once it has changed.
                        Exit For
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Get a gridline out of the collection
        ''' </summary>
        ''' <param name="index">The index of the gridline</param>
        ''' <remarks>Acts as the default method for the class</remarks>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Gridline
            Get
                ' A bad index gives Nothing instead of an exception.
                Try
                    Return DirectCast(List.Item(index), Gridline)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Get a gridline out of the collection
        ''' </summary>
        ''' <param name="key">The key of the gridline</param>
        ''' <remarks>Acts as the default method for the class</remarks>
        Default Public ReadOnly Property Item(ByVal key As String) As Gridline
            Get
                Try
                    ' A key that is Nothing or empty returns Nothing.
                    If key <> Nothing Then
                        For Each gridLineItem As Gridline In Me
                            If gridLineItem.Key = key Then
                                Return gridLineItem
                            End If
                        Next
                    End If
                    ' No gridline has this key.
                    Return Nothing
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

    End Class
End Namespace
