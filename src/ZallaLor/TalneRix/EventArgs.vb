' Two EventArgs subclasses pass data to handlers: a wrapped KeyEventArgs or a menu selection
' string, each stored by its constructor in a public field.
Imports System.Windows.Forms

Namespace ZallaLor.TalneRix

Public Class GlobalKeyPressedEventArgs
    Inherits EventArgs

    Public Sub New(ByVal keyEvent As KeyEventArgs)
        Me.KeyEventArguments = keyEvent
    End Sub

#Region "Variables"

    ''' <summary>
    ''' Not ReadOnly, so any handler can reassign it.
    ''' </summary>
    Public KeyEventArguments As KeyEventArgs

#End Region

End Class

Public Class MenuSelectionEventArgs
    Inherits EventArgs

    Public Sub New(ByVal menuSelection As String)
        Me.Selection = menuSelection
    End Sub

#Region "Variables"

    Public Selection As String

#End Region

End Class

End Namespace
