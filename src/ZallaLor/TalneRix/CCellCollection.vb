' Keeps CCell objects in order on top of CollectionBase and finds them by position or by Key. Each
' Add stamps the new cell's Index with its position at that moment. Lookup by key walks the list
' and takes the first match. A bad position passed to Remove shows a message instead of throwing.
Namespace ZallaLor.TalneRix
Public Class CCellCollection
    Inherits System.Collections.CollectionBase

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Index becomes Count - 1 after the append, so the first cell added to an empty collection
    ''' gets 0 and the third gets 2.
    ''' </summary>
    Public Sub Add(ByVal cell As CCell)
        List.Add(cell)
        cell.Index = Count - 1
    End Sub

    Public Sub Add(ByVal cell As CCell, ByVal key As String)
        List.Add(cell)
        cell.Key = key
        cell.Index = Count - 1
    End Sub

    ''' <summary>
    ''' Indexes outside 0 to Count - 1 show the not-valid message and leave the list unchanged.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(My.Resources.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
        Else
            List.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' Removes only the first cell with the key, at its current position; a Nothing key removes
    ''' nothing. Stored Index values are not renumbered when a cell is removed.
    ''' </summary>
    Public Sub Remove(ByVal key As String)
        If key <> Nothing Then
            For Each cell As CCell In Me
                If cell.Key = key Then
                    Dim intIndex As Integer = List.IndexOf(cell)
                    If intIndex > Count - 1 Or intIndex < 0 Then
                        MessageBox.Show(My.Resources.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                        Return
                    Else
                        List.RemoveAt(intIndex)
                        Return
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A position that List.Item rejects is caught, and the property returns Nothing rather than
    ''' throwing.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As CCell
        Get
            Try
                Return List.Item(index)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the first cell whose Key matches, or Nothing.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal key As String) As CCell
        Get
            Try
                ' VB string comparison treats Nothing and an empty string as equal, so an empty
                ' key also returns Nothing, even though cells start with an empty Key.
                If key <> Nothing Then
                    For Each cell As CCell In Me
                        If cell.Key = key Then
                            Return cell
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
