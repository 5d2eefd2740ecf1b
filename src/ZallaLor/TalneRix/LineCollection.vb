Imports System.Collections
Namespace ZallaLor.TalneRix
Public Class LineCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Index is set only when an item is added: it is the item's position at that moment. For
    ''' example, adding to a collection of 5 gives Index 5. Nothing in this class changes Index
    ''' afterwards.
    ''' </summary>
    Sub Add(ByVal line As Line)

        ' Add the line.
        Me.List.Add(line)

        ' Set the index of the line that was just added
        ' to the the index of the last item of the collection.
        line.Index = Me.Count - 1

    End Sub

    ''' <summary>
    ''' Duplicate keys are accepted. Lookup and removal by key act only on the first match.
    ''' </summary>
    Sub Add(ByVal line As Line, ByVal key As String)

        ' Add the line.
        Me.List.Add(line)

        ' Set the key of the line that was just added.
        line.Key = key

        ' Set the index of the line that was just added
        ' to the the index of the last item of the collection.
        line.Index = Me.Count - 1

    End Sub

    ''' <summary>
    ''' An index outside 0 to Count - 1 shows a message box instead of throwing, so callers get no
    ''' error back.
    ''' </summary>
    Sub Remove(ByVal index As Integer)

        ' Check to see if there is a line at the supplied index.
        If index > Me.Count - 1 Or index < 0 Then
            System.Windows.Forms.MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

            ' Remove the line from the list.
        Else
            Me.List.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' A key that is Nothing or empty matches nothing. Only the first line with a matching key is
    ''' handled.
    ''' </summary>
    Sub Remove(ByVal key As String)
        Dim jj As Integer
        Dim objLine As Line

        ' Compare the key to the key of every line in the collection.
        If key <> vbNullString Then
            For Each objLine In Me
                If objLine.Key = key Then
                    ' The removal uses the line's current position in the list, not the
                    ' position stored in its Index.
                    jj = Me.List.IndexOf(objLine)

                    ' Check to see if there is a line at the supplied index.
                    If jj > Me.Count - 1 Or jj < 0 Then
                        System.Windows.Forms.MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

                        ' Remove the line from the list.
                    Else
                        Me.List.RemoveAt(jj)
                    End If
                    ' Leaving the loop here is required: continuing the For Each after RemoveAt
                    ' would throw.
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' An out-of-range index returns Nothing instead of throwing.
    ''' </summary>
    Default ReadOnly Property Item(ByVal index As Integer) As Line

        Get
            Try
                Return CType(Me.List(index), Line)
            Catch e As Exception
                Return Nothing
            End Try
        End Get

    End Property

    ''' <summary>
    ''' Returns the first line with a matching key. It returns Nothing when none matches or when the
    ''' key is Nothing or empty.
    ''' </summary>
    Default ReadOnly Property Item(ByVal key As String) As Line

        Get
            Dim objLine As Line

            Try
                ' The property is retrieved by key, so the collection is
                ' queried for the required line based on the supplied key value.
                If key <> vbNullString Then
                    For Each objLine In Me
                        If objLine.Key = key Then
                            Return CType(objLine, Line)
                        End If
                    Next
                End If
                Return Nothing
            Catch e As Exception
                Return Nothing
            End Try

        End Get

    End Property

End Class
End Namespace
