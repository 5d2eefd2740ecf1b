' Stores word-replacement entries, each a word and its replacement, and lets callers fetch or
' remove them by list position or by an optional string key. ChangeAllCollection stamps each
' ChangeAllItem with its position and key when it is added. Later removals do not update the Index
' stored on the remaining items.
Namespace ZallaLor.TalneRix
Public Class ChangeAllItem

    Private _strBadWord As String = String.Empty
    Private _strNewWord As String = String.Empty
    Private _intIndex As Integer
    Private _strKey As String = String.Empty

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
End Class
Public Class ChangeAllCollection
    Inherits CollectionBase

    Public Sub Add(ByVal changeAll As ChangeAllItem)
        List.Add(changeAll)
        ' Runs after List.Add, so Count - 1 is the new item's position: adding to an empty
        ' collection gives Index 0.
        changeAll.Index = Count - 1
    End Sub

    Public Sub Add(ByVal changeAll As ChangeAllItem, ByVal key As String)
        List.Add(changeAll)
        changeAll.Key = key
        changeAll.Index = Count - 1
    End Sub

    Public Sub Remove(ByVal index As Integer)

        ' An out-of-range position shows an information message instead of throwing. With Count 3,
        ' index 3 or -1 is refused.
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, GetMessageBoxOptions)
        Else
            List.RemoveAt(index)
        End If

    End Sub

    Public Sub Remove(ByVal key As String)

        ' In Visual Basic, comparing a String to Nothing treats Nothing as empty, so both a
        ' Nothing key and an empty key remove nothing.
        If Not key = Nothing Then
            For Each changeall As ChangeAllItem In Me
                If changeall.Key = key Then
                    Dim index As Integer = List.IndexOf(changeall)

                    If index > Count - 1 Or index < 0 Then
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, GetMessageBoxOptions)
                    Else
                        List.RemoveAt(index)
                        ' Only the first item with a matching key is removed. Leaving right after
                        ' RemoveAt also stops the For Each before it continues over the changed
                        ' list.
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As ChangeAllItem
        Get
            Try
                ' A bad position is caught and returns Nothing rather than raising.
                Return CType(List.Item(index), ChangeAllItem)
            Catch exc As Exception

                Return Nothing
            End Try
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal key As String) As ChangeAllItem
        Get
            Try
                If Not key = Nothing Then
                    ' A linear scan returns the first key match, so later items that share that
                    ' key cannot be reached through this lookup.
                    For Each changeall As ChangeAllItem In Me
                        If changeall.Key = key Then
                            Return changeall
                        End If
                    Next
                End If

                Return Nothing
            Catch exc As Exception
                Return Nothing
            End Try
        End Get
    End Property

End Class
End Namespace
