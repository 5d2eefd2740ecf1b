Namespace Jalbebex.TalneRix
''' <summary>
''' Shows the evaluation status on load: the number returned by GetElapsedEvaluationDays picks the
''' label text and decides whether btnContinue is enabled.
''' </summary>
Public Class FEvaluation

    Private Sub FEvaluation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim assemblyVersion As Version = Reflection.Assembly.GetExecutingAssembly.GetName().Version
            Me.lblVersion.Text = "Evaluation Version " & assemblyVersion.Major & "." & assemblyVersion.Minor & "." & assemblyVersion.Build
            assemblyVersion = Nothing

            Dim elapsed As Integer
            elapsed = GetElapsedEvaluationDays()

            ' Cases are tried in order and the first match wins, so the order of these ranges
            ' matters.
            Select Case elapsed
                ' Values from 71 to 89 block Continue, and the number itself is appended after a
                ' short code, so 72 shows "(SC72)".
                Case 71 To 73
                    btnContinue.Enabled = False
                    lblDay.Text = "Your evaluation has been terminated due to a system clock change. (SC" & elapsed & ")"
                Case 74 To 75
                    btnContinue.Enabled = False
                    lblDay.Text = "Your evaluation period has expired. (SD" & elapsed & ")"
                Case 76 To 89
                    btnContinue.Enabled = False
                    lblDay.Text = "Your 30-day evaluation has expired. (RT" & elapsed & ")"
                ' Only -2 and lower land here; -1 falls through to the enabled range below.
                Case Is < -1
                    btnContinue.Enabled = False
                    lblDay.Text = "Your 30-day evaluation has expired. (SP67)"
                ' Taking 29 here keeps 30 from falling to Case Else, so both block with the same
                ' message.
                Case 29 To 30
                    btnContinue.Enabled = False
                    lblDay.Text = "Your 30-day evaluation has expired. (DS28)"
                ' 29 already matched the case above, so this enables only -1 to 28; 28 shows as
                ' day 29.
                Case -1 To 29
                    btnContinue.Enabled = True
                    ' The + is evaluated before the & joins, so 5 shows "day 6", 0 shows "day 1"
                    ' and -1 shows "day 0".
                    lblDay.Text = "You are on day " & elapsed + 1 & " of your 30-day evaluation."
                ' Here the value is 1000 plus the days left: 1003 shows 3 days, 1001 shows 1 day,
                ' and 1000 blocks.
                Case Is > 999
                    If elapsed - 1000 < 1 Then
                        btnContinue.Enabled = False
                        lblDay.Text = "Your evaluation period has expired. (VG46)"
                    Else
                        btnContinue.Enabled = True
                        ' The singular "day" is used only when exactly one day remains.
                        If elapsed - 1000 = 1 Then
                            lblDay.Text = "Your evaluation will expire in " & elapsed - 1000 & " day."
                        Else
                            lblDay.Text = "Your evaluation will expire in " & elapsed - 1000 & " days."
                        End If
                    End If
                ' Reached for 31 to 70 and for 90 to 999.
                Case Else
                    btnContinue.Enabled = False
                    lblDay.Text = "Your evaluation has expired. (TK46)"
            End Select
        Catch ex As Exception
            ' Any exception is shown in full, and the controls keep whatever state they had when
            ' it was thrown.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        Try
            ' A failure to open the purchase page is shown as a message box and leaves the form
            ' open.
            OpenWebPage("http://www.vendor.example/purchase/product")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
End Namespace
