' Represents images placed at a position on a zoomable, scrollable drawing surface, and a list
' that holds them with lookup by position or by key. Draw maps the whole image into a rectangle.
' Its corner is the scaled Left and Top minus the offsets, and its size is the image's own pixel
' size times the zoom. The collection numbers each picture as it is added and finds or removes by
' key using the first match in list order. Exceptions go to the shared handler.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml.XPath

Namespace Jalbebex.TalneRix
    Public Class CPicture
        Private m_strModuleName As String = "CPicture"
        Public Property Index As Int32 = 0
        Public Property Key As String = String.Empty
        ''' <summary>
        ''' Width and Height are stored, but Draw does not read them; the drawn size comes from the
        ''' image itself.
        ''' </summary>
        Public Property Visible() As Boolean = True
        Public Property Left() As Int32 = 0
        Public Property Top() As Int32 = 0
        Public Property Width() As Int32 = 0
        Public Property Height() As Int32 = 0
        Public Property Image() As Image

        Public Sub New()
        End Sub 'New
        Public Sub New(ByVal img As Image)
            Try
                Me.Image = img
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub 'New

        Public Sub Draw(ByVal objGraphics As Graphics, _
            ByVal sngZoom As Single, ByVal intLeftOffset As Int32, ByVal intTopOffset As Int32, ByVal objStringFormat As StringFormat)
            Try
                ' With no image set, Draw does nothing.
                If Not Image Is Nothing Then
                    ' The source rectangle covers the whole image in pixels, so the picture is
                    ' drawn uncropped.
                    Dim srcrect As New RectangleF(0, 0, CType(Image.Width, Single), CType(Image.Height, Single))
                    Dim destrect As RectangleF
                    Dim l As Single = CType(Me.Left, Single) * sngZoom - CType(intLeftOffset, Single)
                    Dim t As Single = CType(Me.Top, Single) * sngZoom - CType(intTopOffset, Single)
                    ' For example, an image 100 by 50 at Left 20 with zoom 1.5 and a left offset
                    ' of 10 lands at x 20 and is drawn 150 by 75.
                    Dim w As Single = CType(Me.Image.Width, Single) * sngZoom
                    Dim h As Single = CType(Me.Image.Height, Single) * sngZoom
                    destrect = New RectangleF(l, t, w, h)
                    ' the try is to get around an error getting the color from the color table, which is flakey
                    Try
                        ' A failure here is dropped silently and never reaches the outer handler,
                        ' so a picture that cannot be drawn is simply missing from the surface.
                        objGraphics.DrawImage(Me.Image, destrect, srcrect, GraphicsUnit.Pixel)
                    Catch exinner As Exception
                        ' do nothing - just to keep from aborting
                    End Try
                End If
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            Finally
            End Try
        End Sub
    End Class 'CPicture

    Public Class CPictureCollection
        Inherits System.Collections.CollectionBase

        Private m_strModuleName As String = "CPictureCollection"

        Public Sub Add(ByVal Picture As CPicture)
            Try
                List.Add(Picture)
                ' Index is the picture's position at the time it is added; removals do not
                ' renumber the pictures left in the list.
                Picture.Index = Me.Count - 1
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Public Sub Add(ByVal Picture As CPicture, ByVal strKey As String)
            Try
                List.Add(Picture)
                ' Keys are not checked for uniqueness; a second picture with the same key stays
                ' hidden from by-key lookup and removal behind the first.
                Picture.Key = strKey
                Picture.Index = Me.Count - 1
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Public Sub Remove(ByVal index As Int32)
            Try
                ' An out-of-range index shows a message box and changes nothing.
                If index > Me.Count - 1 Or index < 0 Then
                    ' there is no Picture
                    MessageBox.Show("Index not valid!")
                Else
                    List.RemoveAt(index)
                End If
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Public Sub Remove(ByVal strKey As String)
            Try
                Dim objPicture As CPicture
                Dim intIndex As Int32
                ' A Nothing key skips the scan, and only the first picture with a matching key is
                ' removed.
                If strKey <> Nothing Then
                    ' there is a Picture
                    For Each objPicture In Me
                        If objPicture.Key = strKey Then
                            ' This removes by the current position. Exit For must follow the removal,
                            ' because changing the list ends a For Each with an error on the next
                            ' step.
                            intIndex = List.IndexOf(objPicture)
                            If intIndex > Me.Count - 1 Or intIndex < 0 Then
                                ' there is no Picture
                                MessageBox.Show("Index not valid!")
                                Exit For
                            Else
                                List.RemoveAt(intIndex)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                Call MExceptionHandler.HandleException(m_strModuleName, ex)
            End Try
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Int32) As CPicture
            Get
                Try
                    ' A bad index is passed to the handler and yields Nothing.
                    Return CType(List.Item(index), CPicture)
                Catch ex As Exception
                    Call MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal strKey As String) As CPicture

            Get
                Try
                    Dim objPicture As CPicture
                    ' Returns the first match in list order, or Nothing when no key matches.
                    If strKey <> Nothing Then
                        ' there is a Picture
                        For Each objPicture In Me
                            If objPicture.Key = strKey Then
                                Return objPicture
                            End If
                        Next
                    End If
                    Return Nothing
                    ' there is no Picture
                Catch ex As Exception
                    Call MExceptionHandler.HandleException(m_strModuleName, ex)
                    Return Nothing
                End Try
            End Get
        End Property
    End Class 'Pictures
End Namespace
