Imports System.Collections
Imports System.ComponentModel

Namespace ZallaLor.TalneRix
    ''' <summary>
    ''' Keyed, ordered list of Ellipse objects. Each ellipse stores its own position in Index and an
    ''' optional Key for lookup by name.
    ''' </summary>
    Public Class CEllipseCollection
        Inherits CollectionBase
        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Adds an Ellipse object to the collection.
        ''' </summary>
        ''' <param name="ellipse">An Ellipse object.</param>
        Public Sub Add(ByVal ellipse As Ellipse)
            List.Add(ellipse)
            ' Index is the position just filled, so the first ellipse added gets 0 and the third
            ' gets 2.
            ellipse.Index = Me.Count - 1
        End Sub
        ''' <summary>
        ''' Adds an Ellipse object and a key to the collection.
        ''' </summary>
        ''' <param name="ellipse">An Ellipse object.</param>
        ''' <param name="key">A String containing the key for the ellipse.</param>
        Public Sub Add(ByVal ellipse As Ellipse, ByVal key As String)
            List.Add(ellipse)
            ellipse.Key = key
            ellipse.Index = Me.Count - 1
        End Sub
        ''' <summary>
        ''' Removes a element from the collection.
        ''' </summary>
        ''' <param name="index">An Integer containing the index for the ellipse.</param>
        Public Sub Remove(ByVal index As Integer)
            ' An out-of-range index shows a message instead of throwing, and the collection is
            ' left unchanged.
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
            Else
                List.RemoveAt(index)
            End If
        End Sub
        ''' <summary>
        ''' Removes a element from the collection.
        ''' </summary>
        ''' <param name="key">A String containing the key for the ellipse.</param>
        Public Sub Remove(ByVal key As String)
            Dim index As Integer
            ' Only the first ellipse with a matching key is removed. Returning straight after the
            ' removal keeps the loop from stepping on through a list that has just changed.
            For Each ellipse As Ellipse In Me
                If ellipse.Key = key Then
                    ' The position to remove is where the ellipse currently sits in the list, not
                    ' its stored Index.
                    index = List.IndexOf(ellipse)
                    If index > Count - 1 Or index < 0 Then
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
                    Else
                        List.RemoveAt(index)
                    End If
                    Return
                End If
            Next
        End Sub
        ''' <summary>
        ''' Gets an element of the collection by index.
        ''' </summary>
        ''' <value>An Integer containing the index for the ellipse.</value>
        ''' <returns>An Ellipse object</returns>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Ellipse
            Get
                ' An out-of-range index returns Nothing instead of throwing.
                Try
                    Return CType(List(index), Ellipse)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Gets an element of the collection by key.
        ''' </summary>
        ''' <value>A String containing the key for the ellipse.</value>
        ''' <returns>An Ellipse object</returns>
        Default Public ReadOnly Property Item(ByVal key As String) As Ellipse
            Get
                Try
                    ' In Visual Basic a Nothing key and an empty key both compare equal to
                    ' Nothing, so either one returns Nothing.
                    If key <> Nothing Then
                        For Each ellipse As Ellipse In Me
                            If ellipse.Key = key Then
                                Return ellipse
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
