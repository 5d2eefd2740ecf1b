Namespace ZallaLor.TalneRix
Public Class About

    Private Sub FAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelApplicationName.Font = Utilities.GetSafeFont("Georgia", 20.0F, FontStyle.Regular)
        LabelVersion.Font = Utilities.GetSafeFont("Georgia", 10.0F, FontStyle.Regular)
        LabelCopyright.Font = Utilities.GetSafeFont("Arial", 7.5F, FontStyle.Regular)
        Text = My.Resources.LabelAboutDialog
        LabelApplicationName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format(System.Globalization.CultureInfo.CurrentCulture, _
        My.Resources.LabelVersion & " {0}.{1}.{2}.{3} ", _
        My.Application.Info.Version.Major, My.Application.Info.Version.Minor, _
        My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        ' Add the evaluation text if the program is an evaluation version
        If MGlobal.MyGlobalVariables.Eval Then
            ' Appended after the version, so LabelVersion grows with the extra text.
            LabelVersion.Text &= My.Resources.TitleEvaluation
        End If

        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

End Class
End Namespace
