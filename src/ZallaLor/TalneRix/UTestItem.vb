' Provides a base user control for one test item and a collection that stores such controls with a
' position and an optional key. Derived item controls override SetValues, SetFocus and SpellCheck,
' which do nothing here. They call the two Fire methods to raise UpdateItem or ItemChanged to
' whatever handles them. EditPicture shows a modal picture editor and returns the edited image,
' the original or Nothing on error. UTestItemCollection assigns Index on add and looks items up by
' position or by first matching key.
Option Explicit On 

Imports System.ComponentModel
Imports PropGridX
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports System.Drawing.Imaging

Namespace ZallaLor.TalneRix
Partial Public Class UTestItem
    Inherits System.Windows.Forms.UserControl

    Public CurrentTextBox As TextBox = New TextBox

#Region "Events"

    Public Event UpdateItem(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ItemChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set by UTestItemCollection.Add to the position at the time of adding. Later removals do not
    ''' renumber it.
    ''' </summary>
    Private _index As Integer
    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            _index = value
        End Set
    End Property

    Private _key As String = String.Empty
    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal value As String)
            _key = value
        End Set
    End Property

    Private _type As String = String.Empty
    Public Property Type() As String
        Get
            Return _type
        End Get
        Set(ByVal value As String)
            _type = value
        End Set
    End Property
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hook for derived controls to load a DataItem. The base ignores the argument.
    ''' </summary>
    Public Overridable Sub SetValues(ByVal objDataItem As DataItem)
        'DO NOTHING
    End Sub

    Public Overridable Sub SetFocus()
        'DO NOTHING
    End Sub

    ''' <summary>
    ''' ByRef lets an override report back that the user cancelled spell checking. The base leaves
    ''' the flag unchanged.
    ''' </summary>
    Public Overridable Sub SpellCheck(ByRef spellCheckCanceled As Boolean)
        'DO NOTHING
    End Sub

    Public Sub FireUpdateItemEvent()
        RaiseEvent UpdateItem(Me, New System.EventArgs)
    End Sub

    Public Sub FireItemChangedEvent()
        RaiseEvent ItemChanged(Me, New System.EventArgs)
    End Sub

    Public Function EditPicture(ByVal img As Image) As Image
        Try

            ' The Finally block restores the default cursor on every exit, including the Returns
            ' inside the Using block.
            Cursor.Current = Cursors.WaitCursor

            Using pEditor As FPictureEditor = New FPictureEditor

            If img IsNot Nothing Then
                pEditor.OriginalImage = img
                pEditor.PictureBox.Image = img
                Try
                    pEditor.ImageWidth = img.Width
                    pEditor.ImageHeight = img.Height
                Catch ex As ArgumentException
                    'Image has 0 width or height
                    pEditor.ImageWidth = 300
                    pEditor.ImageHeight = 200

                End Try
            End If

            Dim dlgResult As DialogResult = pEditor.ShowDialog(Me)

            ' Any result other than OK returns the input unchanged, which is Nothing if Nothing
            ' was passed.
            If dlgResult = DialogResult.OK Then
                Return pEditor.PictureBox.Image
            Else
                Return img
            End If
            End Using

        Catch ex As Exception
            ' Failures are reported and become Nothing, so a caller can get Nothing even when it
            ' passed an image.
            ExceptionHandler.HandleException(ex)
            Return Nothing
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function
End Class

Public Class UTestItemCollection
    Inherits CollectionBase

#Region "Custom Collection Methods"

    Public Sub Add(ByVal testItem As UTestItem)
        List.Add(testItem)
        ' The item's Index becomes its position, e.g. adding to a collection of 2 makes Count 3
        ' and Index 2.
        testItem.Index = Count - 1
    End Sub

    Public Sub Add(ByVal testItem As UTestItem, ByVal key As String)
        List.Add(testItem)
        testItem.Key = key
        testItem.Index = Count - 1
    End Sub

    Public Sub Remove(ByVal index As Integer)
        'Check to see if there is an item to remove at the passed index
        If index > Count - 1 Or index < 0 Then
            MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Remove(ByVal key As String)

        ' In VB, Nothing compares equal to an empty string, so both skip the search. Only the
        ' first item whose key matches is removed.
        If key <> vbNullString Then
            Dim item As UTestItem
            For Each item In Me
                If item.Key = key Then
                    ' The removal position is the item's current position in the list, not its
                    ' stored Index.
                    Dim index As Integer = List.IndexOf(item)
                    If index > Count - 1 Or index < 0 Then
                        MessageBox.Show(My.Resources.stringIndexNotValid, My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions)
                        Exit Sub
                    End If
                    List.RemoveAt(index)
                    Exit Sub
                End If
            Next
        End If

    End Sub

    Default Public ReadOnly Property TestItem(ByVal index As Integer) As UTestItem
        Get
            Try
                ' A bad index is caught and yields Nothing rather than an exception.
                Return DirectCast(List(index), UTestItem)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Default Public ReadOnly Property TestItem(ByVal key As String) As UTestItem
        Get
            Try
                ' Returns the first item with the key. A Nothing or empty key, or no match, gives
                ' Nothing.
                If key <> vbNullString Then
                    Dim iter As UTestItem
                    For Each iter In Me

                        If iter.Key = key Then
                            Return iter
                        End If
                    Next
                End If
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try

        End Get
    End Property

#End Region

End Class
End Namespace
