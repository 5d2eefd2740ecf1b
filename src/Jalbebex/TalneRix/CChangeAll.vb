' Stores pairs of a bad word and the new word that replaces it, in a collection that can be
' searched by position or by a string key. Add writes each entry's position, and optionally its
' key, onto the entry itself. Remove and Item then find entries either by list position or by
' scanning for the first entry with a matching key. Exceptions are caught and passed to
' MExceptionHandler with the module name instead of reaching callers, and failed lookups return
' Nothing.
Namespace Jalbebex.TalneRix
Public Class CChangeAll
    Private _strBadWord As String = String.Empty
    Private _strNewWord As String = String.Empty
    ''' <summary>
    ''' Set by the collection's Add to the entry's position at that moment; Remove does not renumber
    ''' entries, so after a removal it can differ from the entry's current list position.
    ''' </summary>
    Private _intIndex As Integer = 0
    ''' <summary>
    ''' Empty by default; key lookups ignore an empty key, so entries added without a key can be
    ''' reached only by position.
    ''' </summary>
    Private _strKey As String = ""

    Public Property Index() As Integer
        Get
            Return _intIndex
        End Get
        Set(ByVal Value As Integer)
            _intIndex = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return _strKey
        End Get
        Set(ByVal Value As String)
            _strKey = Value
        End Set
    End Property
    Public Property BadWord() As String
        Get
            Return _strBadWord
        End Get
        Set(ByVal Value As String)
            _strBadWord = Value
        End Set
    End Property

    Public Property NewWord() As String
        Get
            Return _strNewWord
        End Get
        Set(ByVal Value As String)
            _strNewWord = Value
        End Set
    End Property


    Public Sub New()
    End Sub


End Class

Public Class CChangeAllCollection
    Inherits CollectionBase

    Private m_strModuleName As String = "CChangeAllCollection"


    Public Sub Add(ByVal ChangeAll As CChangeAll)
        Try
            List.Add(ChangeAll)
            ' Count already includes the new entry here, so the first entry added gets 0.
            ChangeAll.Index = Count - 1
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Sub Add(ByVal ChangeAll As CChangeAll, ByVal strKey As String)
        Try
            List.Add(ChangeAll)
            ' Keys are not checked for duplicates; key lookups and key removal act on the first
            ' entry with a matching key.
            ChangeAll.Key = strKey
            ChangeAll.Index = Count - 1
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Public Sub Remove(ByVal index As Integer)
        Try
            ' An out-of-range index shows a message box instead of throwing, and the list is left
            ' unchanged.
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
        Try
            ' In VB string comparison Nothing equals an empty string, so both leave the collection
            ' unchanged.
            If strKey <> vbNullString Then
                Dim changeall As CChangeAll
                For Each changeall In Me
                    If changeall.Key = strKey Then
                        Dim i As Integer = List.IndexOf(changeall)
                        If i > Count - 1 Or i < 0 Then
                            System.Windows.Forms.MessageBox.Show("Index not valid!")
                        Else
                            List.RemoveAt(i)
                        End If
                        ' Leaving right after RemoveAt ends the For Each before the enumerator
                        ' steps over the changed list, and it means only the first entry with this
                        ' key is removed.
                        Exit Try
                    End If
                Next
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(m_strModuleName, ex)
        End Try
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As CChangeAll
        Get
            Try
                ' An invalid index throws here, so the handler runs and Nothing is returned.
                Return CType(List.Item(index), CChangeAll)

            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal strKey As String) As CChangeAll
        Get
            Try
                If strKey <> vbNullString Then
                    Dim changeall As CChangeAll
                    For Each changeall In Me
                        If changeall.Key = strKey Then
                            Return CType(List.Item(List.IndexOf(changeall)), CChangeAll)
                        End If
                    Next
                End If
                ' Reached for an empty key or for a key that no entry has.
                Return Nothing
            Catch ex As Exception
                MExceptionHandler.HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property

End Class

End Namespace
