' A start-page user control that keeps a watermark picture placed inside its border panel and
' turns clicks on its links and pictures into actions. Those actions raise the WorksheetWizard
' event, start a new test through the shared MStartUp.Workspace, pass fixed addresses to
' OpenWebPage or Process.Start, or show an FDiagram dialog. Most handlers catch every exception
' and pass it, with the control's Name, to MExceptionHandler.HandleException, so a failed action
' does not escape the event handler.
Namespace Jalbebex.TalneRix
Public Class UStartUp
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

    ''' <summary>
    ''' The control does not open the wizard itself; the host subscribes to this event and gets this
    ''' control as sender with empty event args.
    ''' </summary>
    Public Event WorksheetWizard(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "StartUp Code"

    ''' <summary>
    ''' Public so outside code can raise the same event a wizard link or picture click would.
    ''' </summary>
    Public Sub FireWorksheetWizard()

        RaiseEvent WorksheetWizard(Me, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Places the watermark once on load; later changes in panel size go through pnlBorder_Resize.
    ''' </summary>
    Private Sub UStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ResizePage()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' On a primary screen whose working area is 800 pixels wide or less, the watermark is hidden.
    ''' Otherwise it is right-aligned in pnlBorder but never starts left of x = 460. Example: panel
    ''' 1200 and watermark 500 gives Left = 700. Panel 900 and watermark 500 gives 400, which is
    ''' below 460, so Left = 460 and the picture runs 60 pixels past the panel's right edge.
    ''' </summary>
    Private Sub ResizePage()
        Try
            Try
                If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width <= 800 Then
                    picWatermark.Visible = False
                Else
                    If (pnlBorder.Width - picWatermark.Width) < 460 Then
                        picWatermark.Left = 460
                    Else
                        picWatermark.Left = pnlBorder.Width - picWatermark.Width
                    End If
                End If
            Catch ex As Exception
                MExceptionHandler.HandleException(Me.Name, ex)
            End Try
        Finally
        End Try
    End Sub

#End Region

#Region "WorksheetWizard Methods"

    ''' <summary>
    ''' Recomputes the watermark position each time the panel changes size, so it follows window
    ''' resizing.
    ''' </summary>
    Private Sub pnlBorder_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBorder.Resize
        ResizePage()
    End Sub

    Private Sub lnkWizard_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            FireWorksheetWizard()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub picWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FireWorksheetWizard()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region


#Region "Mini ads"

    ''' <summary>
    ''' Wired to lnkWebsite clicks, whatever the method name says.
    ''' </summary>
    Private Sub lnkZallaLor_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        Try
            Dim proc As String
            proc = "http://www.brightpathlearning.example"
            OpenWebPage(proc)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub lnkForums_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkForums.LinkClicked
        Try
            Dim proc As String
            proc = "http://www.brightpathlearning.example/forums"
            OpenWebPage(proc)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

    Private Sub picThumbnailWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThumbnailWebsite.Click
        Try
            Dim proc As String
            proc = "http://www.brightpathlearning.example"
            OpenWebPage(proc)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The arrows picture and lnkNew both start a new test through the shared workspace object.
    ''' </summary>
    Private Sub picArrows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picArrows.Click
        Try
            MStartUp.Workspace.NewTest()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub lnkNew_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNew.LinkClicked
        Try
            MStartUp.Workspace.NewTest()
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub picThumbnailForums_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThumbnailForums.Click
        Try
            Dim proc As String
            proc = "http://www.brightpathlearning.example/forums"
            OpenWebPage(proc)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub lnkLeastYouNeedToKnow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' ShowDialog is modal, so this handler returns only after the diagram form closes.
        Dim form As FDiagram = New FDiagram
        form.ShowDialog()
    End Sub

    Private Sub picThumbnailDiagram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim form As FDiagram = New FDiagram
        form.ShowDialog()
    End Sub

    Private Sub picThumbnailTutorial1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim proc As String
            proc = "http://www.brightpathlearning.example/products/tutorials/talnerix/Creating_Your_First_Test.htm"
            ' Passes the address straight to Process.Start instead of OpenWebPage, so the shell
            ' opens it with the default handler.
            System.Diagnostics.Process.Start(proc)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub lnkTutorial1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim proc As String
            proc = "http://www.brightpathlearning.example/products/tutorials/talnerix/Creating_Your_First_Test.htm"
            System.Diagnostics.Process.Start(proc)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub


End Class
End Namespace
