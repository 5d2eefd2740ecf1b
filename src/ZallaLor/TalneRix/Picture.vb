' Stores an image together with its page position, size, key, index and visibility. Draw places
' the image at Left and Top, each scaled by the zoom and shifted by the scroll offsets. It sizes
' the image from its own pixel dimensions times the zoom, not from the Width and Height
' properties. CPictureCollection.Add assigns Index, and Key when one is given.
Imports System

Namespace ZallaLor.TalneRix
Public Class Picture

    ''' <summary>
    ''' Set by CPictureCollection.Add to Count - 1 when the picture is added. Removing by key looks
    ''' up the current list position instead of this value.
    ''' </summary>
    Private _intIndex As Int32
    Private _strKey As String = String.Empty
    Private _visible As Boolean = True
    Private _left As Int32
    Private _top As Int32
    Private _width As Int32
    Private _height As Int32
    ''' <summary>
    ''' Draw skips the picture entirely while this is Nothing.
    ''' </summary>
    Private _image As Image

    Property Index() As Integer
        Get
            Return _intIndex
        End Get
        Set(ByVal Value As Integer)
            _intIndex = Value
        End Set
    End Property

    Property Key() As String
        Get
            Return _strKey
        End Get
        Set(ByVal Value As String)
            _strKey = Value
        End Set
    End Property

    Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal Value As Boolean)
            _visible = Value
        End Set
    End Property

    Property Top() As Integer
        Get
            Return _top
        End Get
        Set(ByVal Value As Integer)
            _top = Value
        End Set
    End Property

    Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal Value As Integer)
            _width = Value
        End Set
    End Property

    Property Left() As Integer
        Get
            Return _left
        End Get
        Set(ByVal Value As Integer)
            _left = Value
        End Set
    End Property

    Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
        End Set
    End Property

    Sub New()

    End Sub

    ''' <summary>
    ''' Only the image is set; position and size stay at zero.
    ''' </summary>
    Sub New(ByVal img As Image)
        Me.Image = img
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Draw draws the picture on the page itself.
    ''' </summary>
    ''' <param name="objGraphics"></param>
    ''' <param name="zoom"></param>
    ''' <param name="leftOffset"></param>
    ''' <param name="topOffset"></param>
    ''' -----------------------------------------------------------------------------
    Public Sub Draw(ByVal objGraphics As Graphics, ByVal zoom As Single, ByVal leftOffset As Integer, ByVal topOffset As Integer)

        Dim x As Single
        Dim y As Single
        Dim destHeight As Single
        Dim destWidth As Single
        Dim rectDestination As RectangleF
        Dim rectSource As RectangleF

        ' This guard is needed because rectSource reads Image.Width and Image.Height.
        If Me.Image IsNot Nothing Then

            ' Define the rectSource area of the bitmap to draw by dimensioning a RectangleF
            rectSource = New RectangleF(0, 0, Me.Image.Width, Me.Image.Height)

            ' Position is scaled and then offset: Left = 40 at zoom 2 with leftOffset 10 gives 80
            ' - 10 = 70.
            x = Me.Left * zoom - leftOffset
            y = Me.Top * zoom - topOffset
            ' The drawn size comes from the image itself: a 200 x 100 pixel image at zoom 0.5 is
            ' drawn 100 x 50.
            destWidth = Me.Image.Width * zoom
            destHeight = Me.Image.Height * zoom
            ' Define the rectDestination area of the bitmap to draw by dimensioning a RectangleF
            rectDestination = New RectangleF(x, y, destWidth, destHeight)
            ' Draw the bitmap at the specified location using the
            ' specified height and width on the Form

            Try
                ' The source rectangle covers the whole bitmap in pixels. Any exception from
                ' DrawImage is swallowed, so Draw returns normally and the picture simply does not
                ' appear.
                objGraphics.DrawImage(Me.Image, rectDestination, rectSource, GraphicsUnit.Pixel)
            Catch ex As Exception
                ' Continue on
            End Try

        End If

    End Sub

End Class
End Namespace
