' Keeps answer sheet items in insertion order on CollectionBase, stamping each with its position
' and an optional key as it is added. Items are fetched or removed by position or by key. Key
' searches scan from the start and act only on the first match, and bad input gives a message box
' or Nothing instead of an exception.
Namespace ZallaLor.TalneRix
Public Class AnswerSheetItemCollection
    Inherits CollectionBase

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Methods"
    Public Sub Add(ByVal answerSheetItem As AnswerSheetItem)
        ' Adding first makes Count include the new item, so Count - 1 is its slot, e.g. 0 for the
        ' first item.
        Me.List.Add(answerSheetItem)
        'Set index
        answerSheetItem.Index = Me.Count - 1
    End Sub
    Public Sub Add(ByVal answerSheetItem As AnswerSheetItem, _
     ByVal key As String)

        Me.List.Add(answerSheetItem)
        answerSheetItem.Key = key
        'Set index
        answerSheetItem.Index = Me.Count - 1

    End Sub
    Public Sub Remove(ByVal index As Integer)
        ' An index of Count or more, or below zero, shows an information box instead of letting
        ' RemoveAt throw.
        If index > Me.Count - 1 Or index < 0 Then
            MessageBox.Show( _
             My.Resources.stringIndexNotValid, _
             My.Application.Info.ProductName, _
             MessageBoxButtons.OK, _
             MessageBoxIcon.Information, _
             MessageBoxDefaultButton.Button1, _
             Utilities.GetMessageBoxOptions)

        Else
            Me.List.RemoveAt(index)
        End If

    End Sub
    Public Sub Remove(ByVal key As String)

        Dim index As Integer
        Dim obj As AnswerSheetItem

        ' VB's = treats Nothing as an empty string, so a null or empty key removes nothing.
        If Not key = Nothing Then

            For Each obj In Me
                If obj.Key = key Then
                    ' Removes at the item's current position in the list, not the position
                    ' recorded by Add.
                    index = Me.List.IndexOf(obj)
                    If index > Me.Count - 1 Or index < 0 Then
                        MessageBox.Show( _
                         My.Resources.stringIndexNotValid, _
                         My.Application.Info.ProductName, _
                         MessageBoxButtons.OK, _
                         MessageBoxIcon.Information, _
                         MessageBoxDefaultButton.Button1, _
                         Utilities.GetMessageBoxOptions)

                    Else
                        Me.List.RemoveAt(index)
                    End If

                    ' Stops after one removal, which also keeps the enumeration from continuing
                    ' over a changed list.
                    Exit For
                End If
            Next obj
        End If

    End Sub
#End Region

#Region "Default Property AnswerSheetItem"
    Default Public ReadOnly Property AnswerSheetItem(ByVal index As Integer) As AnswerSheetItem
        Get
            Try
                Return CType(Me.List(index), AnswerSheetItem)
            Catch ex As Exception
                ' An out-of-range index makes the list access throw, and that is turned into
                ' Nothing.
                Return Nothing
            End Try
        End Get
    End Property
    Default Public ReadOnly Property AnswerSheetItem(ByVal key As String) As AnswerSheetItem
        Get
            Dim objItem As AnswerSheetItem
            Try
                If Not key = Nothing Then
                    For Each objItem In Me
                        If objItem.Key = key Then
                            Return (objItem)
                        End If
                    Next objItem
                End If
                Return (Nothing)
            Catch ex As Exception
                Return (Nothing)
            End Try
        End Get
    End Property
#End Region

End Class
End Namespace
