Imports DevComponents.DotNetBar
Imports Jalbebex.TalneRix
Imports Xunit

''' <summary>
''' Each test here runs on the one main window that Ui.Workspace shows once, so what earlier tests
''' left open is still there.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub FileNewOpensATestTabInDesignView()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Ui.Run(Sub()
                   ' Counted before the click because earlier tests on this shared window may have
                   ' left tabs open, so an absolute count would not hold.
                   Dim intTabs As Integer = objWorkspace.tabDocuments.TabPages.Count
                   objWorkspace.DotNetBarManager.Items("btnNew").RaiseClick()

                   Assert.Equal(intTabs + 1, objWorkspace.tabDocuments.TabPages.Count)
                   Dim strTitle As String = objWorkspace.tabDocuments.SelectedTab.Title
                   Assert.StartsWith("Test ", strTitle)
                   Dim objTest As TestDocument = objWorkspace.TestDocuments(strTitle)
                   ' The new test's own tab control opens on Design View, not on either of the
                   ' layout views.
                   Assert.Equal("Design View", objTest.TabControl.SelectedTab.Title)
                   ' The test's menus are live: Save is enabled for the new test.
                   Assert.True(objWorkspace.DotNetBarManager.Items("btnSave").Enabled)
               End Sub)
        Assert.Empty(Ui.Unexpected)
    End Sub

End Class
