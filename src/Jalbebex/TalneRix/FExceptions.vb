' Handles the buttons on the exception report dialog, whose text box is filled by HandleException
' before the dialog is shown modally. Save writes the report text to a user-chosen text file, Copy
' puts it on the clipboard, and OK closes the form.
Option Explicit On 
Option Strict On

Imports System.Windows.Forms

Namespace Jalbebex.TalneRix
Public Class FExceptions


#Region "Methods - Private"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim f As System.IO.StreamWriter
        Dim savefile As SaveFileDialog = New SaveFileDialog

        Try
            Dim MyDocumentsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

            'Set the file extensions for text files to be displayed
            savefile.Filter = "txt files (*.txt)|*.txt"
            'Set the initial display folder to My Documents
            savefile.InitialDirectory = MyDocumentsPath
            savefile.RestoreDirectory = True
            ' Suggests a file name built from the workspace application name, which the user can
            ' still change in the dialog.
            savefile.FileName = MStartUp.Workspace.ApplicationName & " Exception.txt"

            ' Nothing is written unless the user confirms; Cancel leaves the handler with no file
            ' created.
            If savefile.ShowDialog() = DialogResult.OK Then
                ' CreateText overwrites an existing file of the same name.
                f = System.IO.File.CreateText(savefile.FileName)
                If Not f Is Nothing Then
                    Try
                        f.Write(Me.txtException.Text)
                    Finally
                        ' Closing in Finally releases the file handle even if the write throws.
                        f.Close()
                    End Try
                End If
            End If
        Catch ex As Exception
            ' Save errors go to a plain message box rather than through HandleException, so a
            ' failed save does not open another report dialog.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim ex As Exception
        Try
            Clipboard.SetDataObject(Me.txtException.Text)
        Catch ex
            ' A clipboard failure is routed to HandleException, which opens a second report dialog
            ' on top of this one.
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
