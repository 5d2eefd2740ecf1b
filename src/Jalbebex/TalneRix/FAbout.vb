' Shows an about dialog that sets its label fonts through MUtilities.GetSafeFont and fills the
' version label from the running assembly's version number. The label gets an "Evaluation" prefix
' when MGlobal.Global.Eval is True. The OK button closes the form, and any error during load is
' passed to MExceptionHandler with the form's name.
Namespace Jalbebex.TalneRix
Public Class FAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Event Handlers"
    Private Sub FAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.lblCopyright.Font = MUtilities.GetSafeFont("Tahoma", 7, FontStyle.Regular)
            Me.lblVersion.Font = MUtilities.GetSafeFont("Tahoma", 8, FontStyle.Regular)

            Dim ver As System.Version
            ver = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version

            If MGlobal.[Global].Eval = True Then
                Me.lblVersion.Text = "Evaluation Version " & ver.Major & "." & ver.Minor & "." & ver.Build
            Else
                Me.lblVersion.Text = "Version " & ver.Major & "." & ver.Minor & "." & ver.Build
            End If

            ver = Nothing

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub
#End Region

End Class
End Namespace
