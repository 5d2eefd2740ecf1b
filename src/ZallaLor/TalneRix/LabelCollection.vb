Imports System.Collections
Namespace ZallaLor.TalneRix
Public Class LabelCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Index is set only when an item is added: it is the item's position at that moment. For
    ''' example, adding to a collection of 3 gives Index 3. Nothing in this class changes Index
    ''' afterwards.
    ''' </summary>
    Sub Add(ByVal label As CLabel)

        ' Add the label.
        Me.List.Add(label)

        ' Set the index of the label that was just added
        ' to the the index of the last item of the collection.
        label.Index = Me.Count - 1

    End Sub

    ''' <summary>
    ''' The key is not checked against existing keys, so two labels can share a key. Lookup and
    ''' removal by key act only on the first match.
    ''' </summary>
    Sub Add(ByVal label As CLabel, ByVal key As String)

        ' Add the label.
        Me.List.Add(label)

        ' Set the key of the label that was just added.
        label.Key = key

        ' Set the index of the label that was just added
        ' to the the index of the last item of the collection.
        label.Index = Me.Count - 1

    End Sub

    ''' <summary>
    ''' An index outside 0 to Count - 1 shows a message box instead of throwing, so callers get no
    ''' error back.
    ''' </summary>
    Sub Remove(ByVal index As Integer)

        ' Check to see if there is a label at the supplied index.
        If index > Me.Count - 1 Or index < 0 Then
            System.Windows.Forms.MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
        Else
            ' Remove the label from the list.
            Me.List.RemoveAt(index)
        End If

    End Sub

    ''' <summary>
    ''' A key that is Nothing or empty matches nothing, and the call does nothing. Only the first
    ''' label whose key matches is handled.
    ''' </summary>
    Sub Remove(ByVal key As String)
        Dim jj As Integer
        Dim objFieldSet As CLabel

        ' Compare the key to the key of every label in the
        ' collection.
        If key <> vbNullString Then
            For Each objFieldSet In Me
                If objFieldSet.Key = key Then
                    ' The removal uses the label's current position in the list, not the position
                    ' stored in its Index.
                    jj = Me.List.IndexOf(objFieldSet)

                    ' Check to see if there is a label at the supplied index.
                    If jj > Me.Count - 1 Or jj < 0 Then
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                    Else
                        ' Remove the label from the list.
                        Me.List.RemoveAt(jj)
                    End If
                    ' Leaving the loop here is required: after RemoveAt, continuing the For Each
                    ' over the changed list would throw.
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' An index out of range returns Nothing instead of throwing, so callers must check for
    ''' Nothing.
    ''' </summary>
    Default ReadOnly Property Item(ByVal index As Integer) As CLabel

        Get
            Try
                Return CType(Me.List(index), CLabel)
            Catch e As Exception
                Return Nothing
            End Try
        End Get

    End Property


    ''' <summary>
    ''' Returns the first label with a matching key. It returns Nothing when there is no match or
    ''' when the key is Nothing or empty.
    ''' </summary>
    Default ReadOnly Property Item(ByVal key As String) As CLabel

        Get
            Dim objLabel As CLabel

            Try

                ' The property is retrieved by key, so the collection is
                ' queried for the required label based on the supplied key value.
                If key <> vbNullString Then
                    For Each objLabel In Me
                        If objLabel.Key = key Then
                            Return CType(objLabel, CLabel)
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
