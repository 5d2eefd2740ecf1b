' Global variable area
Namespace Jalbebex.TalneRix
Module MStartUp
    Dim m_strModuleName As String = "MStartUp"
    Public WithEvents Workspace As New FWorkspace

    '---------------------------------------------------------------------
    ' procedure: Main
    ' description: This is the entry point for the application
    '---------------------------------------------------------------------
    Public Sub Main(ByVal args As String())
        Try

            Dim strItem As String = ""
            'logic
            [Global].Eval = True
            If [Global].Eval Then
                Dim frmEvaluation As New FEvaluation
                ' Only OK goes on; Cancel or any other result ends the process with End.
                Select Case frmEvaluation.ShowDialog()
                    Case Windows.Forms.DialogResult.Cancel
                        End
                    Case Windows.Forms.DialogResult.OK
                    Case Else
                        End
                End Select
            Else
                Dim Splash As New FSplash
                Splash.Show()
                PauseForEvents(2000)
                Splash.Close()
            End If
            Dim strString As String
            Dim strTotal As String = ""
            ' Arguments are rejoined with spaces, so a path the shell split comes back whole:
            ' "C:\My" and "Test.tst" give "C:\My Test.tst ".
            For Each strString In args
                strItem = strString
                strTotal &= strItem & " "
            Next
            If strTotal.Trim <> "" Then
                ' The separator after the last argument is dropped, so the path names the file.
                [Global].OpenWithFilePath = strTotal.TrimEnd()
            End If

            ' Type initialization failures are reported here; other errors reach the outer
            ' handler.
            Try
                Application.Run(Workspace)
            Catch ex As TypeInitializationException
                HandleException(m_strModuleName, ex) 'We need to see what this error is if we get it
                Return
            End Try
        Catch ex As Exception
            HandleException(m_strModuleName, ex)
        End Try

    End Sub

End Module
End Namespace
