' Builds a multi-line text report from an exception and shows it in a modal FExceptions dialog. It
' collects the executing assembly version, the workspace application name, a contact string,
' today's date, the caller-supplied module name, the failing method and a shortened stack trace.
' The dialog is disposed in a Finally block once it closes.
Option Strict On
Option Explicit On 


Namespace Jalbebex.TalneRix
Module MExceptionHandler
    Public Sub HandleException(ByVal strModule As String, ByVal ex As Exception)

        Dim strMessage, strModuleName, strDate As String
        Dim strStackTrace As String = ""
        Dim strVersion As String = ""
        Dim frmException As FExceptions = Nothing

        strModuleName = ""
        strMessage = ""
        strDate = ""

        Try

            Dim ver As Version

            ver = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version()
            strVersion = "Version " & ver.Major & "." & ver.Minor & "." & ver.Build

            ver = Nothing

            'Get the name of the ENTIRE application
            strModuleName = MStartUp.Workspace.ApplicationName

            'Put support email address here
            strMessage = "support@vendor.example"

            'get today's date
            strDate = Date.Today.ToLongDateString

            Dim strCodeStack As String = String.Empty
            Dim intStartLocationOfExMessage As Integer = 0
            Dim intEndLocationOfExMessage As Integer = 0


            Dim strCodeStackHead As String = String.Empty
            Dim strCodeStackTail As String = String.Empty


            Try

                intStartLocationOfExMessage = ex.StackTrace.IndexOf("\")
                intEndLocationOfExMessage = ex.StackTrace.LastIndexOf(":")

                'take begining of stack up to the "execution of code"
                strCodeStackHead = ex.StackTrace.Substring(0, intStartLocationOfExMessage - 2)

                'take only the file ( and line) number where the error occurred
                strCodeStackTail = ex.StackTrace.Substring(intEndLocationOfExMessage + 1)


            Catch tooShortStack As Exception
                ' Reached when the trace has no backslash: IndexOf gives -1, so the Substring
                ' length of -3 throws and the full trace is used unchanged.
                strCodeStackHead = ex.StackTrace

            End Try

            strStackTrace = "EXCEPTION: " + ex.Message + _
                "" + ControlChars.CrLf & "E-MAIL TO:  " + strMessage + _
                "" + ControlChars.CrLf & "APPLICATION:  " + strModuleName + _
                "" + ControlChars.CrLf & "VERSION:  " + strVersion + _
                "" + ControlChars.CrLf & "DATE:  " + strDate + _
                "" + ControlChars.CrLf & "MODULE:  " + strModule + _
                "" + ControlChars.CrLf & "METHOD:  " + ex.TargetSite.Name + _
                "" + ControlChars.CrLf & "STACK: " + strCodeStackHead + strCodeStackTail


            'Create new exception form
            frmException = New FExceptions()

            ' Appends rather than replaces, so any text already in the box stays ahead of the
            ' report.
            frmException.txtException.Text = frmException.txtException.Text + strStackTrace

            'show exception form
            frmException.ShowDialog()

        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here,
            ' including when building the report throws.
            If frmException IsNot Nothing Then frmException.Dispose()
        End Try

    End Sub
End Module
End Namespace
