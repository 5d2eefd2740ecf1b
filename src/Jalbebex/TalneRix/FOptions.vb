' Shows and saves the application options: start page, backup interval and multiple-choice
' lettering style. Load fills the backup list and sets each control from
' MStartUp.Workspace.ApplicationSettings. OK writes the controls back into those settings and
' resets the backup timer. If any lettering option button raised CheckedChanged, OK also refreshes
' every open test document before closing. Cancel closes without writing anything, and handler
' exceptions go to MExceptionHandler.HandleException with the form name.
Namespace Jalbebex.TalneRix
Public Class FOptions

    Private WithEvents helpLabel As New System.Windows.Forms.Label
    Private m_blnBlockClickEvents As Boolean = False
    ''' <summary>
    ''' Set by any lettering option's CheckedChanged and read by OK to decide whether open tests are
    ''' refreshed; nothing here clears it.
    ''' </summary>
    Private m_blnLetteringChanged As Boolean = False

    Private Sub FOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_blnBlockClickEvents = True

            'Load the combobox with its list of options
            cboBackupInterval.Items.Add("No Backup")
            ' The item index is the stored value: 0 is no backup, 1 one minute, 2 five and 3 ten,
            ' so reordering items changes what saved settings mean.
            cboBackupInterval.Items.Add("1 Minute")
            cboBackupInterval.Items.Add("5 Minutes")
            cboBackupInterval.Items.Add("10 Minutes")

            'Start Page Settings
            chkStartPage.Checked = MStartUp.Workspace.ApplicationSettings.StartPage
            'Backup Settings
            cboBackupInterval.SelectedIndex = MStartUp.Workspace.ApplicationSettings.BackupInterval
            'Multiple Choice Lettering
            Select Case MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering
                Case "Alternate 1"
                    optAlternate1.Checked = True
                Case "Alternate 2"
                    optAlternate2.Checked = True
                Case "Alternate 3"
                    optAlternate3.Checked = True
                ' Any stored value other than the three alternates selects Standard.
                Case Else
                    optStandard.Checked = True
            End Select

            m_blnBlockClickEvents = False

        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            'Save start page setting
            MStartUp.Workspace.ApplicationSettings.StartPage = chkStartPage.Checked
            'Save backup settings
            MStartUp.Workspace.ApplicationSettings.BackupInterval = cboBackupInterval.SelectedIndex
            'Save Alternate Lettering Settings
            Select Case True
                ' Select Case True takes the first checked option; if none is checked the setting
                ' becomes Standard.
                Case optAlternate1.Checked
                    MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering = "Alternate 1"
                Case optAlternate2.Checked
                    MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering = "Alternate 2"
                Case optAlternate3.Checked
                    MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering = "Alternate 3"
                Case Else
                    MStartUp.Workspace.ApplicationSettings.MultipleChoiceLettering = "Standard"
            End Select
            ' Gets the same index just saved, for example 2 for "5 Minutes".
            MStartUp.Workspace.BackupTimer_SetInterval(cboBackupInterval.SelectedIndex)
            'Go through the test documents and refresh any open test to account for Multiple Choice lettering changes
            If m_blnLetteringChanged Then
                For Each doc As TestDocument In MStartUp.Workspace.TestDocuments
                    doc.RefreshTest()
                Next
            End If
            'Close the form
            Me.Close()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            ' The path is StartupPath and HelpFile joined with no separator added, opened at the
            ' Options topic.
            Help.ShowHelp(Me, Application.StartupPath & MStartUp.Workspace.HelpFile, HelpNavigator.Topic, "/Options.htm")
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub optAlternateLettering_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStandard.CheckedChanged, optAlternate1.CheckedChanged, optAlternate2.CheckedChanged, optAlternate3.CheckedChanged
        Try
            ' Runs for both the button being unchecked and the one being checked, and can also run
            ' when Load sets Checked, so the flag only records that some change event occurred.
            m_blnLetteringChanged = True
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub
End Class
End Namespace
