Imports System.Collections

Namespace Jalbebex.TalneRix
''' <summary>
''' A collection of CCell objects.
''' </summary>
Public Class CCellCollection : Inherits CollectionBase
    Private m_strModuleName As String = "CCellCollection"

    ''' <summary>
    ''' Adds a CCell to the collection.
    ''' </summary>
    Public Sub Add(ByVal Cell As CCell)
        Try
            Me.List.Add(Cell)
            ' Index is the cell's position at the moment it is added; later removals do not
            ' renumber it.
            Cell.Index = Me.Count - 1
        Catch exc As System.Exception
            MExceptionHandler.HandleException(m_strModuleName, exc)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Adds a CCell to the collection using a Key.
    ''' </summary>
    Public Sub Add(ByVal Cell As CCell, ByVal strKey As String)
        Try
            Me.List.Add(Cell)
            Cell.Key = strKey
            Cell.Index = Me.Count - 1
        Catch exc As System.Exception
            MExceptionHandler.HandleException(m_strModuleName, exc)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Removes a CCell from the collection using its numerical index.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        Try
            ' An out-of-range index shows a message box instead of throwing.
            If (index > Me.Count - 1) Or (index < 0) Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
            Else
                Me.List.RemoveAt(index)
            End If
        Catch exc As System.Exception
            MExceptionHandler.HandleException(m_strModuleName, exc)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Removes a CCell from the collection using the its Key.
    ''' </summary>
    Public Sub Remove(ByVal strKey As String)
        Try
            Dim intIndex As Integer
            ' In VB a string compared with Nothing also matches "", so an empty key removes
            ' nothing.
            If strKey <> Nothing Then
                For Each obj As CCell In Me
                    If obj.Key = strKey Then
                        ' Removal uses the cell's current position in the list.
                        intIndex = Me.List.IndexOf(obj)
                        If (intIndex > Me.Count - 1) Or (intIndex < 0) Then
                            System.Windows.Forms.MessageBox.Show("Index not valid!")
                        Else
                            Me.List.RemoveAt(intIndex)
                        End If
                        ' Only the first cell with this key is removed.
                        Exit For
                    End If
                Next
            End If
        Catch exc As System.Exception
            MExceptionHandler.HandleException(m_strModuleName, exc)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns a CCell using the numerical index.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As CCell
        Get
            Try
                Return CType(Me.List(index), CCell)
            Catch exc As System.Exception
                MExceptionHandler.HandleException(m_strModuleName, exc)
                ' An invalid index is reported to the handler and yields Nothing.
                Return Nothing
            Finally
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns a CCell using its Key.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal strKey As String) As CCell
        Get
            Try
                ' A Nothing or empty key, or a key that no cell holds, returns Nothing.
                If strKey <> Nothing Then
                    For Each obj As CCell In Me
                        If obj.Key = strKey Then
                            Return obj
                        End If
                    Next
                End If
                Return Nothing
            Catch exc As System.Exception
                MExceptionHandler.HandleException(m_strModuleName, exc)
                Return Nothing
            Finally
            End Try
        End Get
    End Property
End Class
End Namespace
