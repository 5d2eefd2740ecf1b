' Turns clicks on paired link labels and pictures into actions: raising the WorksheetWizard event
' for a host to handle, calling FWorkspace.NewTest, showing a Diagram dialog, or opening web
' pages. On load and on every resize of pnlBorder, ResizePage places the watermark picture against
' the panel's right edge. The evaluation picture is shown at load when the global Eval flag is
' set.
Imports ZallaLor.TalneRix.MGlobal

Namespace ZallaLor.TalneRix
Partial Public Class StartPage
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The control does not run the wizard itself; whoever subscribes to WorksheetWizard decides
    ''' what happens.
    ''' </summary>
    Public Delegate Sub WorksheetWizardEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Event WorksheetWizard As WorksheetWizardEventHandler
    ''' <summary>
    ''' Public so code outside the control can raise the same event; with no subscribers, RaiseEvent
    ''' does nothing.
    ''' </summary>
    Public Sub FireWorksheetWizard()
        RaiseEvent WorksheetWizard(Me, New EventArgs)
    End Sub


    Private Sub UStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ResizePage()
        ' Eval can only make the picture visible here; nothing in this control hides it again.
        If MyGlobalVariables.Eval Then PictureBoxEvaluation.Visible = True


    End Sub
    ''' <summary>
    ''' Keeps the watermark 10 pixels from pnlBorder's right edge but never left of x=460. For
    ''' example, a 900 wide panel and a 300 wide watermark give 900-300-10=590, so Left is 590; a
    ''' 700 wide panel gives 390, below the floor, so Left is 460.
    ''' </summary>
    Private Sub ResizePage()
        Try
            ' On a narrow screen the watermark is hidden and not positioned, and no later call
            ' makes it visible again.
            If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width <= 800 Then
                PictureBoxWatermark.Visible = False
                Return
            End If
            ' The floor is compared after the 10 pixel margin is subtracted.
            If pnlBorder.Width - PictureBoxWatermark.Width - 10 < 460 Then
                PictureBoxWatermark.Left = 460
            Else
                PictureBoxWatermark.Left = pnlBorder.Width - PictureBoxWatermark.Width - 10
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pnlBorder_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBorder.Resize
        ' Re-running the layout on every panel resize keeps the watermark tracking the panel's
        ' width.
        ResizePage()

    End Sub

    Private Sub lnkWizard_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        FireWorksheetWizard()

    End Sub

    Private Sub picWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FireWorksheetWizard()
    End Sub

    Private Sub picArrows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picArrows.Click
        FWorkspace.NewTest()
    End Sub

    Private Sub lnkNew_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNew.LinkClicked
        FWorkspace.NewTest()
    End Sub

    Private Sub picThumbnailWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThumbnailWebsite.Click
        LinkToWebsite()
    End Sub
    Private Sub lnkZallaLor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        LinkToWebsite()
    End Sub

    Private Sub picThumbnailForums_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThumbnailForums.Click
        LinkToForums()
    End Sub

    Private Sub lnkForums_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkForums.LinkClicked
        LinkToForums()
    End Sub

    Private Sub lnkHelpDesk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpDesk.LinkClicked
        LinkToSupport()
    End Sub

    Private Sub picboxHelpDesk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picboxHelpDesk.Click
        LinkToSupport()
    End Sub

    Private Sub lnkLeastYouNeedToKnow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Using disposes the dialog once the modal ShowDialog call returns.
        Using dia As New Diagram
            dia.ShowDialog()
        End Using
    End Sub

    Private Sub picThumbnailDiagram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Using dia As New Diagram
            dia.ShowDialog()
        End Using

    End Sub
    Private Sub picThumbnailTutorial1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim link As String = "http://www.vendorsite.example/products/tutorials/talnerix/Creating_Your_First_Test.htm"
        ' Unlike the helpers below, this hands the address string straight to Process.Start rather
        ' than going through Utilities.OpenInBrowser.
        System.Diagnostics.Process.Start(link)

    End Sub

    Private Sub lnkTutorial1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim link As String = "http://www.vendorsite.example/products/tutorials/talnerix/Creating_Your_First_Test.htm"
        System.Diagnostics.Process.Start(link)

    End Sub

    ''' <summary>
    ''' Each helper builds a new Uri on every click and passes it to Utilities.OpenInBrowser; the
    ''' Uri constructor throws if its string is malformed.
    ''' </summary>
    Private Sub LinkToWebsite()
        Dim uri As New Uri("http://www.vendorsite.example")
        Utilities.OpenInBrowser(uri)
    End Sub
    Private Sub LinkToForums()
        Dim uri As New Uri("http://www.vendorsite.example/helpdesk/index.php?pg=forums")
        Utilities.OpenInBrowser(uri)
    End Sub
    Private Sub LinkToSupport()
        Dim uri As New Uri("http://www.vendorsite.example/helpdesk")
        Utilities.OpenInBrowser(uri)
    End Sub

End Class
End Namespace
