Namespace Jalbebex.TalneRix
Partial Public Class FRandomize

    ''' <summary>
    ''' InitializeComponent builds the check boxes and buttons, so it must run first.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
End Namespace
