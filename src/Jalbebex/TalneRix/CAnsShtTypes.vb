' Defines the abstract sub-element that answer-sheet items such as the order question stack, and a
' CollectionBase collection that holds these elements. Each element carries an Index that the
' collection assigns on Add, an optional string Key for lookup, and a Height. Concrete elements
' implement SetLocation(left, top) and Draw. The collection finds elements by position or by key
' with a linear scan, and removes them either way, showing a message box instead of throwing for a
' bad index.
#Region " Imports "

Imports System.Drawing.Drawing2D
Imports System.Math

#End Region

Namespace Jalbebex.TalneRix

#Region " AnsShtElements "

Public MustInherit Class CAnsShtElement

    Private m_strModuleName As String = "CAnsShtElement"

#Region " Data Members "

    ''' <summary>
    ''' Label for the element's own number, used by the concrete element types.
    ''' </summary>
    Public NumberLabel As CLabel

#End Region

#Region " Properties "

    ''' <summary>
    ''' Set by the collection's Add to the element's position at that time; neither Remove overload
    ''' updates it for the elements that remain.
    ''' </summary>
    Private _index As Integer = 0
    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal Value As Integer)
            _index = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays empty unless the element is added through the two-argument Add.
    ''' </summary>
    Private _key As String = String.Empty
    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal Value As String)
            _key = Value
        End Set
    End Property

    ''' <summary>
    ''' Parent items read this to stack elements and to total their own Height.
    ''' </summary>
    Private _height As Integer
    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' Takes only a left and a top; the parent item works out the top for each element and advances
    ''' it.
    ''' </summary>
    Public MustOverride Sub SetLocation(ByVal intLeft As Integer, ByVal intTop As Integer)
    Public MustOverride Sub Draw(ByVal objGraphics As Graphics, _
                                 ByVal sngZoom As Single, _
                                 ByVal blnKey As Boolean, _
                                 ByVal intLeftOffset As Integer, _
                                 ByVal intTopOffset As Integer, _
                                 ByVal objStringFormat As StringFormat)

#End Region

End Class

#End Region

#Region " AnsShtElementsCollection "

Public Class CAnsShtElementsCollection
    Inherits CollectionBase

#Region " Data Members "

    Private m_strModuleName As String = "CAnsShtElementsCollection"

#End Region

#Region " Methods "

    '*******************************************************************
    'Add()
    'Purpose:   Adds a new answer sheet element to the Collection.
    '
    'Inputs:    AnsShtElement -- Answer sheet element to add
    '           strKey -- Answer sheet element key
    'Returns:   N/A
    '*******************************************************************
    Public Sub Add(ByVal AnsShtElement As CAnsShtElement)

        Try
            Me.List.Add(AnsShtElement)
            ' Count after the add, minus one, is the new element's position; for example, the
            ' third element added gets Index 2.
            AnsShtElement.Index = Me.Count - 1
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Duplicate keys are not checked, so a later key lookup returns the first element with that
    ''' key.
    ''' </summary>
    Public Sub Add(ByVal AnsShtElement As CAnsShtElement, ByVal strKey As String)

        Try
            Me.List.Add(AnsShtElement)
            AnsShtElement.Key = strKey
            AnsShtElement.Index = Me.Count - 1
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub
    '*******************************************************************
    'Remove()
    'Purpose:   Removes an answer sheet element from the Collection.
    '
    'Inputs:    index -- Index number of the element to remove
    '           strKey -- Key name of the element to remove
    'Returns:   N/A
    '*******************************************************************
    Public Sub Remove(ByVal index As Integer)

        Try
            ' An out-of-range index shows a message box and leaves the list unchanged, with no
            ' exception.
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show("Index not valid!")
            Else
                List.RemoveAt(index)
            End If
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub
    Public Sub Remove(ByVal strKey As String)

        Try
            ' A Nothing key removes nothing.
            If strKey = Nothing Then
                Exit Sub
            End If
            Dim objAnsShtElement As CAnsShtElement
            For Each objAnsShtElement In Me
                ' Only the first element whose Key matches is removed.
                If objAnsShtElement.Key = strKey Then
                    ' Removes at the element's current place in the list. Exit
                    ' Sub stops the loop right after the list changes.
                    Dim intIndex As Integer = List.IndexOf(objAnsShtElement)
                    If intIndex > Count - 1 Or intIndex < 0 Then
                        MessageBox.Show("Index not valid!")
                    Else
                        List.RemoveAt(intIndex)
                    End If
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

#End Region

#Region " Propteries "

    Default Public ReadOnly Property Item(ByVal index As Integer) As CAnsShtElement
        Get
            Try
                ' A bad index or cast goes to HandleException and returns Nothing, so callers must
                ' check for Nothing and will not see an exception.
                Return CType(List.Item(index), CAnsShtElement)
            Catch ex As Exception
                HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Key lookup scans in list order and returns the first match, or Nothing if no element has the
    ''' key or the key is Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal strKey As String) As CAnsShtElement
        Get
            Try
                If strKey = Nothing Then
                    Return Nothing
                Else
                    Dim objAnsShtElement As CAnsShtElement
                    For Each objAnsShtElement In Me
                        If objAnsShtElement.Key = strKey Then
                            Return objAnsShtElement
                        End If
                    Next
                    Return Nothing
                End If
            Catch ex As Exception
                HandleException(m_strModuleName, ex)
                Return Nothing
            End Try
        End Get
    End Property
#End Region

End Class

#End Region

End Namespace
