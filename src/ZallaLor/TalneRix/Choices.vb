' Choice stores one answer option's position, lookup key, text and selected flag, and
' CChoiceCollection keeps Choice objects in insertion order on top of CollectionBase. Add stamps
' each choice with its list position, while Item and Remove find choices either by position or by
' a linear search on Key. Bad input is answered with a Nothing result or a message box rather than
' an exception.
Namespace ZallaLor.TalneRix

    Public Class Choice
        ''' <summary>
        ''' Set by CChoiceCollection.Add to the list position at the time of adding; removing an
        ''' earlier choice does not renumber it, so it can then differ from the real position.
        ''' </summary>
        Private _index As Integer
        Public Property Index() As Integer
            Get
                Return Me._index
            End Get
            Set(ByVal Value As Integer)
                Me._index = Value
            End Set
        End Property

        Private _key As String = String.Empty
        Public Property Key() As String
            Get
                Return Me._key
            End Get
            Set(ByVal Value As String)
                Me._key = Value
            End Set
        End Property

        Private _text As String = String.Empty
        Public Property Text() As String
            Get
                Return Me._text
            End Get
            Set(ByVal Value As String)
                Me._text = Value
            End Set
        End Property

        Private _selected As Boolean
        Public Property Selected() As Boolean
            Get
                Return Me._selected
            End Get
            Set(ByVal Value As Boolean)
                Me._selected = Value
            End Set
        End Property
    End Class

    Public Class CChoiceCollection : Inherits CollectionBase

        Public Sub Add(ByVal choice As Choice)
            MyBase.List.Add(choice)
            ' Count already includes the new choice, so Count - 1 is its position: adding to a
            ' collection of two gives Index 2.
            choice.Index = Count - 1
        End Sub

        Public Sub Add(ByVal choice As Choice, ByVal key As String)
            MyBase.List.Add(choice)
            choice.Key = key
            choice.Index = Count - 1
        End Sub

        Public Sub Remove(ByVal index As Integer)
            ' Range check
            If ((index > (Count - 1)) Or (index < 0)) Then
                ' An out-of-range index only shows a message box and leaves the list unchanged;
                ' the caller gets no exception.
                MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
            Else
                MyBase.List.RemoveAt(index)
            End If
        End Sub

        Public Sub Remove(ByVal key As String)
            Dim index As Integer
            ' VB string comparison treats Nothing and an empty string as equal, so either key
            ' removes nothing.
            If key <> Nothing Then
                For Each item As Choice In Me
                    If item.Key = key Then
                        ' Removes by the current position of the matching choice, not by the stored Index.
                        index = MyBase.List.IndexOf(item)
                        ' Range check
                        If ((index > (Count - 1)) Or (index < 0)) Then
                            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                        Else
                            MyBase.List.RemoveAt(index)
                        End If
                        ' Only the first matching choice is removed, and leaving right after
                        ' RemoveAt avoids going on with an enumeration over a list that has just
                        ' changed.
                        Return
                    End If
                Next
            End If

        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Choice
            Get
                ' Range check
                Try
                    ' An index outside the list makes List throw; the catch turns that into
                    ' Nothing, so callers must check the result.
                    Return DirectCast(MyBase.List(index), Choice)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal key As String) As Choice
            Get
                Try
                    If key <> Nothing Then
                        For Each choiceItem As Choice In Me
                            ' The first match wins when several choices share a key.
                            If choiceItem.Key = key Then
                                Return choiceItem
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
