' Keeps a document's pages in order and lets callers add, remove and look them up by zero-based
' position or by a string key. Adding a page stamps it with its position and, optionally, its key.
' Removing by key finds the first match and then removes it at its current position. An invalid
' position shows an information message box instead of throwing, and both indexers return Nothing
' instead of throwing.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace ZallaLor.TalneRix
    Public Class CDocPageCollection
        Inherits System.Collections.CollectionBase

#Region "Add Methods"

        ''' <summary>
        ''' List.Add has already counted the new page, so Count - 1 is its zero-based position;
        ''' adding to an empty collection gives Index 0.
        ''' </summary>
        Public Sub Add(ByVal page As DocPage)
            List.Add(page)
            page.Index = Count - 1
        End Sub

        Public Sub Add(ByVal page As DocPage, ByVal key As String)
            List.Add(page)
            page.Key = key
            page.Index = Count - 1
        End Sub

#End Region

#Region "Remove Methods"

        ''' <summary>
        ''' An index outside 0 to Count - 1 shows an information message and leaves the collection
        ''' unchanged.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Public Sub Remove(ByVal key As String)
            ' VB string comparison treats Nothing and an empty string alike, so both end the call
            ' without removing anything.
            If key = Nothing Then
                Return
            End If
            ' The method returns straight after RemoveAt, so the For Each never goes on over the
            ' changed list.
            For Each page As DocPage In Me
                If page.Key = key Then
                    Dim index As Integer = List.IndexOf(page)
                    ' Removes by where the page is found now rather than by its stored Index.
                    ' Only the first page with a matching key is removed.
                    If index > Count - 1 Or index < 0 Then
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                        Return
                    Else
                        List.RemoveAt(index)
                        Return
                    End If
                End If
            Next
        End Sub

#End Region

#Region "Item Methods"

        Default Public ReadOnly Property Item(ByVal index As Integer) As DocPage
            Get
                ' List.Item throws for an index that is out of range; the catch turns that into
                ' Nothing, so callers must check the result.
                Try
                    Return CType(List.Item(index), DocPage)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal key As String) As DocPage
            Get
                Try
                    If key = Nothing Then
                        Return Nothing
                    End If
                    ' A linear scan in list order: the first page whose key matches is returned,
                    ' and no match gives Nothing.
                    For Each objPage As DocPage In Me
                        If objPage.Key = key Then
                            Return objPage
                        End If
                    Next
                    Return Nothing
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

#End Region

    End Class
End Namespace
