' Shows and edits the workspace's application settings in an options dialog. Load copies the
' stored backup interval, start page flag and multiple choice lettering into the controls. OK
' writes them back, passes the interval to the workspace's save reminder, and refreshes every open
' test document if a lettering option's checked state changed. Cancel closes without writing
' anything.
Option Strict On
Option Explicit On 

Namespace ZallaLor.TalneRix
Public Class FOptions
    Dim m_blnBlockClickEvents As Boolean
    ''' <summary>
    ''' Set by the shared lettering handler and read by OK to decide whether test documents need
    ''' refreshing.
    ''' </summary>
    Private m_blnLetteringChanged As Boolean   'True if the user has changed the multiple choice lettering 

    Private Sub FOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strData As String
        'Set the click event blocking variable
        m_blnBlockClickEvents = True
        'Populate the controls with the proper values
        With cboBackupInterval
            ' BackupInterval is stored as this list's index (0 is no reminder, 2 is ten minutes),
            ' so reordering or inserting items changes what saved values mean.
            .Items.Add("No Reminder")
            .Items.Add("5 Minutes")
            .Items.Add("10 Minutes")
            .Items.Add("15 Minutes")
            .SelectedIndex = My.Forms.FWorkspace.ApplicationSettings.BackupInterval
        End With
        With My.Forms.FWorkspace.ApplicationSettings
            chkStartPage.Checked = .StartPage
            strData = .MultipleChoiceLettering
            ' Any unrecognised stored text, including "Standard", falls through to the standard
            ' option.
            Select Case strData
                Case "Alternate 1"
                    optAlternate1.Checked = True
                Case "Alternate 2"
                    optAlternate2.Checked = True
                Case "Alternate 3"
                    optAlternate3.Checked = True
                Case Else
                    optStandard.Checked = True
            End Select
        End With
        'Set the click event blocking variable
        m_blnBlockClickEvents = False
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim objNext As TestDocument
        'Save the start page checkbox value
        My.Forms.FWorkspace.ApplicationSettings.StartPage = chkStartPage.Checked
        'Save the alternate lettering choice
        If optAlternate1.Checked = True Then
            My.Forms.FWorkspace.ApplicationSettings.MultipleChoiceLettering = "Alternate 1"
        ElseIf optAlternate2.Checked = True Then
            My.Forms.FWorkspace.ApplicationSettings.MultipleChoiceLettering = "Alternate 2"
        ElseIf optAlternate3.Checked = True Then
            My.Forms.FWorkspace.ApplicationSettings.MultipleChoiceLettering = "Alternate 3"
        Else
            ' Saved as "Standard", which Load maps back through Case Else.
            My.Forms.FWorkspace.ApplicationSettings.MultipleChoiceLettering = "Standard"
        End If
        'Set the application backup interval
        My.Forms.FWorkspace.ApplicationSettings.BackupInterval = cboBackupInterval.SelectedIndex
        'save the reminder interval
        My.Forms.FWorkspace.SetSaveReminderInterval(cboBackupInterval.SelectedIndex)

        'Force the test documents to refresh.
        If m_blnLetteringChanged = True Then
            For Each objNext In My.Forms.FWorkspace.TestDocuments
                objNext.RefreshTest()
            Next
        End If
        'Close the form
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons, and switching options raises it for both the unchecked
    ''' and newly checked button.
    ''' </summary>
    Private Sub optAlternateLettering_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStandard.CheckedChanged, optAlternate1.CheckedChanged, optAlternate2.CheckedChanged, optAlternate3.CheckedChanged
        m_blnLetteringChanged = True
    End Sub

End Class
End Namespace
