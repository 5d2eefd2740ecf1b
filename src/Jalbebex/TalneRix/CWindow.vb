' Stores a form's window state and restore rectangle as plain integers so the values serialize
' together with the application settings. WindowState holds the numeric value of a FormWindowState
' member and has to be cast back before it is applied to a form. The left, top, width and height
' defaults give a fallback rectangle for the first run.
Option Strict On
Option Explicit On
Namespace Jalbebex.TalneRix
<Serializable()> Public Class CWindow


#Region " Private Members"

    ''' <summary>
    ''' Defaults to the integer value of FormWindowState.Maximized, so a new settings object opens
    ''' maximized while the other four values wait to be used for a normal window.
    ''' </summary>
    Private _intWindowState As Integer = CType(System.Windows.Forms.FormWindowState.Maximized, Integer)
    Private _intLeft As Integer = 100
    Private _intTop As Integer = 100
    Private _intWidth As Integer = 600
    Private _intHeight As Integer = 500

#End Region

#Region " Properties"

    Public Property WindowState() As Integer
        Get
            Return _intWindowState
        End Get
        Set(ByVal Value As Integer)
            _intWindowState = Value
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return _intWidth
        End Get
        Set(ByVal Value As Integer)
            _intWidth = Value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return _intHeight
        End Get
        Set(ByVal Value As Integer)
            _intHeight = Value
        End Set
    End Property

    Public Property Left() As Integer
        Get
            Return _intLeft
        End Get
        Set(ByVal Value As Integer)
            _intLeft = Value
        End Set
    End Property

    Public Property Top() As Integer
        Get
            Return _intTop
        End Get
        Set(ByVal Value As Integer)
            _intTop = Value
        End Set
    End Property

#End Region

End Class
End Namespace
