' Event argument classes carry a Windows Forms key event or a menu selection string to handlers,
' each stored by its constructor.
Namespace Jalbebex.TalneRix

Public Class GlobalKeyPressedEventArgs
    Inherits EventArgs
    Public KeyEventArguments As System.Windows.Forms.KeyEventArgs
    Public Sub New(ByVal keyevent As System.Windows.Forms.KeyEventArgs)
        KeyEventArguments = keyevent
    End Sub
End Class

Public Class MenuSelectionEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Holds the constructor's string as given; Nothing is not checked.
    ''' </summary>
    Public Selection As String
    Public Sub New(ByVal strMenuSelection As String)
        Selection = strMenuSelection
    End Sub
End Class

End Namespace
