' Keeps answer sheet elements in insertion order and lets callers find or remove them by position
' or by key. Each Add stamps the element's Index with its position at that moment. Removals do not
' renumber the rest, so Index and list position can drift apart after a Remove.
Namespace ZallaLor.TalneRix
    Public Class AnswerSheetElementsCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub Add(ByVal answerSheetElement As AnswerSheetElement)
            Me.List.Add(answerSheetElement)
            ' Count already includes the new element here, so the first element gets Index 0.
            answerSheetElement.Index = Count - 1
        End Sub
        Public Sub Add(ByVal answerSheetElement As AnswerSheetElement, ByVal key As String)
            Me.List.Add(answerSheetElement)
            answerSheetElement.Key = key
            answerSheetElement.Index = Count - 1
        End Sub
        Public Sub Remove(ByVal index As Integer)
            ' An out-of-range index shows a message box instead of throwing, and the list stays
            ' unchanged.
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
            Else
                Me.List.RemoveAt(index)
            End If
        End Sub
        Public Sub Remove(ByVal key As String)
            Dim index As Integer
            ' VB string comparison treats Nothing as an empty string, so both Nothing and an empty
            ' key skip the search and remove nothing.
            If key <> Nothing Then
                For Each answerSheetElement As AnswerSheetElement In Me
                    If answerSheetElement.Key = key Then
                        ' The position is looked up in the list rather than taken from Index,
                        ' which may be stale after earlier removals.
                        index = Me.List.IndexOf(answerSheetElement)
                        If index > Count - 1 Or index < 0 Then
                            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                        Else
                            Me.List.RemoveAt(index)
                        End If
                        ' Only the first element with a matching key is removed; leaving the loop
                        ' at once avoids advancing the enumerator over a list that has just
                        ' changed.
                        Exit For
                    End If
                Next
            End If
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As AnswerSheetElement
            Get
                Try
                    ' Any failure, such as an index out of range, returns Nothing rather than
                    ' raising.
                    Return CType(Me.List(index), AnswerSheetElement)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal key As String) As AnswerSheetElement
            Get
                Try
                    If key <> Nothing Then
                        For Each answerSheetElement As AnswerSheetElement In Me
                            If answerSheetElement.Key = key Then
                                Return answerSheetElement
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
