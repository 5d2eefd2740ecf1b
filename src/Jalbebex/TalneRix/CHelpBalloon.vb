' A popup window that closes whenever it loses focus or its close button is clicked, and whose
' help button opens a fixed topic in the workspace's help file.
Namespace Jalbebex.TalneRix

'***********************************************************
'*
'*  Class:  CHelpBalloon
'*
'*
'***********************************************************
Public Class CHelpBalloon

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub BalloonSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    ''' <summary>
    ''' Closing on Deactivate dismisses the window as soon as focus moves elsewhere.
    ''' </summary>
    Private Sub BalloonSearch_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            Dim strTopic As String = "/QuestionsInstructionsandPi.htm"
            ' The startup folder and HelpFile are joined with no separator, so HelpFile must begin
            ' with its own path separator.
            Help.ShowHelp(MStartUp.Workspace, Application.StartupPath & MStartUp.Workspace.HelpFile, HelpNavigator.Topic, strTopic)
        Catch ex As Exception
            HandleException(Me.Name, ex)
        End Try
    End Sub
End Class
End Namespace
