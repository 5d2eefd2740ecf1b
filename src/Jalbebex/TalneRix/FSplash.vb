Namespace Jalbebex.TalneRix
Public Class FSplash

    Private Sub FSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelApplicationName.Font = MUtilities.GetSafeFont("Georgia", 20, FontStyle.Regular)
        LabelVersion.Font = MUtilities.GetSafeFont("Georgia", 10, FontStyle.Regular)
        LabelCopyright.Font = MUtilities.GetSafeFont("Arial", 7.5, FontStyle.Regular)

        LabelApplicationName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format(Globalization.CultureInfo.CurrentCulture, My.Resources.LabelVersion & " {0}.{1}.{2}.{3} ", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        If MGlobal.[Global].Eval Then
            LabelVersion.Text &= My.Resources.TitleEvaluation
        End If

        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

    Public Sub SetupSplash(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer, ByVal windowState As Integer)
        If windowState = FormWindowState.Normal Then
            Me.StartPosition = FormStartPosition.Manual
            ' Centers the splash within the given bounds, e.g. width 800, form 300 gives left+250.
            Me.Left = left + CInt((width - Me.Width) / 2)
            Me.Top = top + CInt((height - Me.Height) / 2)
        Else
            ' Any non-normal window state falls back to screen centering.
            Me.StartPosition = FormStartPosition.CenterScreen
        End If
        Me.TopMost = True
    End Sub


End Class
End Namespace
