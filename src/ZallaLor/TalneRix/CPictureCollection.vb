Imports System.Collections
Namespace ZallaLor.TalneRix
Public Class CPictureCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Index is set only when an item is added: it is the item's position at that moment. For
    ''' example, adding to an empty collection gives Index 0. Nothing in this class changes Index
    ''' afterwards.
    ''' </summary>
    Sub Add(ByVal picture As Picture)

        ' Add the picture.
        Me.List.Add(picture)

        ' Set the index of the picture that was just added
        ' to the the index of the last item of the collection.
        picture.Index = Me.Count - 1

    End Sub

    ''' <summary>
    ''' Duplicate keys are accepted. Lookup and removal by key act only on the first match.
    ''' </summary>
    Sub Add(ByVal picture As Picture, ByVal key As String)

        ' Add the picture.
        Me.List.Add(picture)

        ' Set the key of the picture
        picture.Key = key

        ' Set the index of the picture that was just added
        ' to the the index of the last item of the collection.
        picture.Index = Me.Count - 1

    End Sub

    ''' <summary>
    ''' An index outside 0 to Count - 1 shows a message box instead of throwing, so callers get no
    ''' error back.
    ''' </summary>
    Sub Remove(ByVal index As Integer)

        ' Check to see if there is a picture at the supplied index.
        If index > Me.Count - 1 Or index < 0 Then
            System.Windows.Forms.MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

            ' Remove the picture from the list.
        Else
            Me.List.RemoveAt(index)
        End If

    End Sub

    ''' <summary>
    ''' A key that is Nothing or empty matches nothing. Only the first picture with a matching key
    ''' is handled.
    ''' </summary>
    Sub Remove(ByVal key As String)
        Dim jj As Integer
        Dim objLine As Picture

        ' Compare the key to the key of every picture in the collection.
        If key <> vbNullString Then
            For Each objLine In Me
                If objLine.Key = key Then
                    ' The removal uses the picture's current position in the list, not the
                    ' position stored in its Index.
                    jj = Me.List.IndexOf(objLine)

                    ' Check to see if there is a picture at the supplied index.
                    If jj > Me.Count - 1 Or jj < 0 Then
                        System.Windows.Forms.MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, System.Windows.Forms.MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

                        ' Remove the picture from the list.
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
    Default ReadOnly Property Item(ByVal index As Integer) As Picture

        Get
            Try
                Return CType(Me.List(index), Picture)
            Catch e As Exception
                Return Nothing
            End Try
        End Get

    End Property

    ''' <summary>
    ''' Returns the first picture with a matching key. It returns Nothing when none matches or when
    ''' the key is Nothing or empty.
    ''' </summary>
    Default ReadOnly Property Item(ByVal key As String) As Picture

        Get
            Dim objLine As Picture

            Try
                ' The property is retrieved by key, so the collection is
                ' queried for the required picture based on the supplied key value.
                If key <> vbNullString Then
                    For Each objLine In Me
                        If objLine.Key = key Then
                            Return CType(objLine, Picture)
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
