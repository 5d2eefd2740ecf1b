' Builds and drives the on-screen print previews of a test, for both the document and the answer
' sheet. Each preview has a toolbar built in code whose buttons are routed through one click
' handler per preview by button name. Page, zoom and key-view changes go through the Document or
' AnswerSheet object, then redraw into a bitmap held by the picture box. m_blnDocumentIsChanged
' gates the expensive BuildView step, so a rebuild happens only after something has marked the
' document as changed. Button enabled states are mirrored onto matching items in the workspace's
' DotNetBarManager.
Imports Jalbebex.TalneRix

Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

    'the following variables are copied from the main test form, so that
    'they can be accessed directly from the document print view

    'used to update the document properties bar when changes occur

#Region "Private functions"
    ''' <summary>
    ''' Adds up the marks of every active item that can score and stores the total in the document
    ''' header. The four non-scoring types fall into empty Case branches and are skipped.
    ''' </summary>
    Private Sub SetTotalMarks()
        Dim DataItem As CDataItem
        Dim dblTotalMarks As Double

        Try

            dblTotalMarks = 0
            ' For example, active items with Marks "2", "3.5" and "" give 5.5: the empty string is
            ' skipped rather than parsed. An inactive item adds nothing, whatever its marks.
            For Each DataItem In DataItems
                Select Case DataItem.Type
                    Case "Picture"
                    Case "Divider"
                    Case "Section Title"
                    Case "Instructions"
                    Case Else
                        If DataItem.IsActive Then
                            If DataItem.Marks <> String.Empty Then
                                ' Double.Parse throws on text that is not a number. The Catch then
                                ' handles it, and the header total is left as it was.
                                dblTotalMarks += Double.Parse((DataItem.Marks))
                            End If
                        End If
                End Select
            Next

            ' The Double total is turned into text, passed through GetLocalSingle, and turned back
            ' into text, because the header stores TotalMarks as a string.
            Document.Properties.DocumentHeader.TotalMarks = GetLocalSingle(dblTotalMarks.ToString).ToString

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the nine document-preview toolbar buttons in code. The Name given to each ButtonItem
    ''' must match a Case in barAnswerSheetViewButton_Click, because that handler dispatches on Name
    ''' alone.
    ''' </summary>
    Private Sub SetUpDocumentViewToolBars()
        Dim btnSeparator As DevComponents.DotNetBar.LabelItem

        Try

            ' With large icons turned on, the bar's panel is set to 35 pixels high so the bigger
            ' images fit.
            If MStartUp.Workspace.ApplicationSettings.LargeToolbarIcons Then
                barDocumentView.ImageSize = DevComponents.DotNetBar.eBarImageSize.Large
                pnlBarDocumentView.Height = 35
            End If

            btnDocument1 = New DevComponents.DotNetBar.ButtonItem("btnDocumentPrintDocument")
            ' ImageIndex picks an image from the bar's image list, so these numbers do not follow
            ' the order of the buttons.
            btnDocument1.ImageIndex = 0
            btnDocument1.Tooltip = "Print Document"
            barDocumentView.Items.Add(btnDocument1)

            btnDocument2 = New DevComponents.DotNetBar.ButtonItem("btnDocumentPageSetup")
            btnDocument2.ImageIndex = 1
            btnDocument2.Tooltip = "Page Setup"
            barDocumentView.Items.Add(btnDocument2)

            ' A LabelItem with BeginGroup set is used as a visual separator between button groups.
            ' The same variable is reused for each separator because none is referenced later.
            btnSeparator = New DevComponents.DotNetBar.LabelItem()
            btnSeparator.BeginGroup = True
            barDocumentView.Items.Add(btnSeparator)

            btnDocument3 = New DevComponents.DotNetBar.ButtonItem("btnDocumentViewKey")
            btnDocument3.ImageIndex = 8
            btnDocument3.Tooltip = "View Key"
            barDocumentView.Items.Add(btnDocument3)

            btnSeparator = New DevComponents.DotNetBar.LabelItem()
            btnSeparator.BeginGroup = True
            barDocumentView.Items.Add(btnSeparator)

            btnDocument4 = New DevComponents.DotNetBar.ButtonItem("btnDocumentFirstPage")
            btnDocument4.ImageIndex = 4
            btnDocument4.Tooltip = "First Page"
            ' The four paging buttons start disabled. EnableDisableDocumentViewButtons sets their
            ' real state once a page count exists.
            btnDocument4.Enabled = False
            barDocumentView.Items.Add(btnDocument4)

            btnDocument5 = New DevComponents.DotNetBar.ButtonItem("btnDocumentPreviousPage")
            btnDocument5.ImageIndex = 5
            btnDocument5.Tooltip = "Previous Page"
            btnDocument5.Enabled = False
            barDocumentView.Items.Add(btnDocument5)

            btnDocument6 = New DevComponents.DotNetBar.ButtonItem("btnDocumentNextPage")
            btnDocument6.ImageIndex = 6
            btnDocument6.Tooltip = "Next Page"
            btnDocument6.Enabled = False
            barDocumentView.Items.Add(btnDocument6)

            btnDocument7 = New DevComponents.DotNetBar.ButtonItem("btnDocumentLastPage")
            btnDocument7.ImageIndex = 7
            btnDocument7.Tooltip = "Last Page"
            btnDocument7.Enabled = False
            barDocumentView.Items.Add(btnDocument7)

            btnSeparator = New DevComponents.DotNetBar.LabelItem()
            btnSeparator.BeginGroup = True
            barDocumentView.Items.Add(btnSeparator)

            btnDocument8 = New DevComponents.DotNetBar.ButtonItem("btnDocumentZoomOut")
            btnDocument8.ImageIndex = 2
            btnDocument8.Tooltip = "Zoom Out"
            barDocumentView.Items.Add(btnDocument8)

            btnDocument9 = New DevComponents.DotNetBar.ButtonItem("btnDocumentZoomIn")
            btnDocument9.ImageIndex = 3
            btnDocument9.Tooltip = "Zoom In"
            barDocumentView.Items.Add(btnDocument9)

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the nine document-preview buttons. It finds which button was clicked from the
    ''' sender's Name, changes the Document's key view, page or zoom, redraws, and then refreshes
    ''' every button's enabled state.
    ''' </summary>
    Private Sub barAnswerSheetViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDocument1.Click, btnDocument2.Click, btnDocument3.Click, btnDocument4.Click, btnDocument5.Click, btnDocument6.Click, btnDocument7.Click, btnDocument8.Click, btnDocument9.Click
        Dim barItem As DevComponents.DotNetBar.BaseItem

        Try
            ' A wait cursor is shown for the whole action. The Finally block restores it even if
            ' drawing or printing throws.
            Cursor.Current = Cursors.WaitCursor

            barItem = CType(sender, DevComponents.DotNetBar.BaseItem)
            Select Case barItem.Name
                Case "btnDocumentPrintDocument"
                    DocumentPrint()

                Case "btnDocumentPageSetup"
                    DocumentPageSetup()

                Case "btnDocumentViewKey"
                    ' The button's Checked state is the source for the toggle. KeyView is set to
                    ' the opposite, and the page is redrawn so answers are shown or hidden.
                    If btnDocument3.Checked = False Then
                        Document.KeyView = True
                        btnDocument3.Checked = True
                    Else
                        Document.KeyView = False
                        btnDocument3.Checked = False
                    End If
                    DocumentDrawPage()

                Case "btnDocumentFirstPage"
                    ' The paging cases guard against moving out of range. With 3 pages, Next moves
                    ' from 1 to 2 and then stops, because 2 is not less than 3 - 1.
                    If Document.PageCurrent > 0 Then
                        Document.PageCurrent = 0
                        DocumentDrawPage()
                    End If

                Case "btnDocumentPreviousPage"
                    If Document.PageCurrent > 0 Then
                        Document.PageCurrent -= 1
                        DocumentDrawPage()
                    End If

                Case "btnDocumentNextPage"
                    If Document.PageCurrent < Document.Pages.Count - 1 Then
                        Document.PageCurrent += 1
                        DocumentDrawPage()
                    End If

                Case "btnDocumentLastPage"
                    If Document.PageCurrent < Document.Pages.Count - 1 Then
                        Document.PageCurrent = Document.Pages.Count - 1
                        DocumentDrawPage()
                    End If

                Case "btnDocumentZoomOut"
                    ' Zoom is only lowered while it is above 0.3 and only raised while it is below
                    ' 1, in steps of 0.1.
                    If Document.PageZoom > 0.3 Then
                        Document.PageZoom -= 0.1F
                        ' The graphics must be rebuilt before drawing, because the bitmap's size
                        ' depends on PageZoom. Drawing onto the old surface would keep the
                        ' previous scale.
                        GetDocumentGraphics()
                        DocumentDrawPage()
                    End If

                Case "btnDocumentZoomIn"
                    If Document.PageZoom < 1 Then
                        Document.PageZoom += 0.1F
                        GetDocumentGraphics()
                        DocumentDrawPage()
                    End If

            End Select

            ' Runs after every button, including print and page setup, so the toolbar always
            ' matches the current page and zoom.
            EnableDisableDocumentViewButtons()

        Catch Exc As Exception
            HandleException(Name, Exc)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Sets the enabled state of the zoom and paging buttons from the current zoom and page. The
    ''' same state is copied to the workspace-level DotNetBarManager items so both toolbars stay
    ''' consistent.
    ''' </summary>
    Private Sub EnableDisableDocumentViewButtons()
        Try
            'Bug 8702
            If Document.PageZoom >= 1 Then
                ' Zoom In is disabled at zoom 1 or above, and Zoom Out at 0.3 or below. These are
                ' the same limits the click handler checks.
                btnDocument9.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDocZoomIn").Enabled = False
            Else
                btnDocument9.Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnDocZoomIn").Enabled = True
            End If
            If Document.PageZoom <= 0.3 Then
                btnDocument8.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDocZoomOut").Enabled = False
            Else
                btnDocument8.Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnDocZoomOut").Enabled = True
            End If

            ' All paging buttons are enabled first, and then the ends are disabled. A one-page
            ' document has PageCurrent 0 equal to Count - 1, so both checks below fire and all
            ' four stay disabled.
            btnDocument4.Enabled = True
            btnDocument5.Enabled = True
            btnDocument6.Enabled = True
            btnDocument7.Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnDocFirstPage").Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnDocPreviousPage").Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnDocNextPage").Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnDocLastPage").Enabled = True

            ' With zero pages, Count - 1 is -1. Next and Last then stay enabled, but the click
            ' handler's range check stops them from moving.
            If Document.PageCurrent = Document.Pages.Count - 1 Then
                btnDocument6.Enabled = False
                btnDocument7.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDocNextPage").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDocLastPage").Enabled = False
            End If
            If Document.PageCurrent = 0 Then
                btnDocument4.Enabled = False
                btnDocument5.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDocFirstPage").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnDocPreviousPage").Enabled = False
            End If

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the document after making sure a printer exists. UpdateCurrentItem runs first so any
    ''' pending edit to the current item is included before a rebuild.
    ''' </summary>
    Private Sub DocumentPrint()

        Try
            If GetPrinter() = String.Empty Then
                MessageBox.Show("Printer cannot be accessed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            UpdateCurrentItem()
            ' The view is rebuilt only when it has been marked changed. The flag is not cleared
            ' here, so a later DocumentView call still rebuilds and redraws the preview.
            If m_blnDocumentIsChanged Then
                Document.BuildView(DataItems)
            End If
            Document.Print()

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the document's page setup. Both change flags are then set, because new page settings
    ''' alter the layout and must be saved with the test.
    ''' </summary>
    Private Sub DocumentPageSetup()
        Try
            If GetPrinter() = String.Empty Then
                MessageBox.Show("A printer driver must be installed to modify page settings.", "Page Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Document.PageSetup()
            m_blnDocumentIsChanged = True
            m_blnTestIsChanged = True

            ' The preview is rebuilt at once only while it is the visible view. Otherwise the flag
            ' stays set, and the rebuild happens the next time DocumentView runs.
            If m_strCurrentView = "Document View" Then
                DocumentView()
            End If

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the document layout from DataItems, resizes the drawing surface and draws the
    ''' current page, but only when something has marked the document as changed.
    ''' </summary>
    Private Sub DocumentView()
        Try
            If m_blnDocumentIsChanged Then
                Document.BuildView(DataItems)
                GetDocumentGraphics()
                DocumentDrawPage()
            End If
            ' If BuildView or the drawing throws, the Catch skips this line. The flag then stays
            ' True, so the next call tries the rebuild again.
            m_blnDocumentIsChanged = False

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Draws the current page onto the shared bitmap surface, then refreshes the picture box so the
    ''' new bitmap contents appear on screen.
    ''' </summary>
    Private Sub DocumentDrawPage()
        Try
            Document.DrawPage(DocumentGraphics)
            Me.picPrintView.Refresh()

        Catch Exc As Exception
            HandleException(Me.Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Resizes the picture box to the page bounds scaled by PageZoom, and replaces its bitmap and
    ''' Graphics with new ones of that size.
    ''' </summary>
    Private Sub GetDocumentGraphics()
        Dim intDocWidth As Integer
        Dim intDocHeight As Integer
        Dim imgOld As Image
        Dim gfxOld As Graphics

        Try
            intDocWidth = Document.Properties.BoundsWidth
            intDocHeight = Document.Properties.BoundsHeight

            ' For example, bounds of 850 by 1100 at zoom 0.7 give a 595 by 770 picture box and
            ' bitmap.
            picPrintView.Width = CType(intDocWidth * Document.PageZoom, Integer)
            picPrintView.Height = CType(intDocHeight * Document.PageZoom, Integer)
            imgOld = picPrintView.Image
            gfxOld = DocumentGraphics
            ' The new bitmap and Graphics are assigned before the old ones are disposed, so the
            ' picture box never points at a disposed image.
            picPrintView.Image = New Bitmap(picPrintView.Width, picPrintView.Height, Imaging.PixelFormat.Format24bppRgb)
            DocumentGraphics = Graphics.FromImage(picPrintView.Image)
            If gfxOld IsNot Nothing Then gfxOld.Dispose()
            If imgOld IsNot Nothing Then imgOld.Dispose()

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Raised when the document reports a change. It marks both the preview and the test as
    ''' changed, rebuilds the preview straight away, and updates the buttons, since the page count
    ''' may have changed.
    ''' </summary>
    Private Sub DocumentChanged(ByVal sender As Object, ByVal e As DocumentChangedEventArgs)
        Try

            m_blnDocumentIsChanged = True
            m_blnTestIsChanged = True
            DocumentView()
            EnableDisableDocumentViewButtons()

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Repaints the property grid so it shows values that were changed from outside the grid.
    ''' </summary>
    Private Sub PropertiesRefresh(ByVal sender As Object, ByVal e As PropertiesRefreshEventArgs)
        PropertyGrid1.Refresh()
    End Sub
    ''' <summary>
    ''' Builds the answer-sheet toolbar the same way as the document toolbar. The button names must
    ''' match the Cases in barDocumentViewButton_Click.
    ''' </summary>
    Private Sub SetUpAnswerSheetViewToolBars()
        Dim btnSeparator As DevComponents.DotNetBar.LabelItem

        Try

            If MStartUp.Workspace.ApplicationSettings.LargeToolbarIcons Then
                barAnswerSheetView.ImageSize = DevComponents.DotNetBar.eBarImageSize.Large
                pnlBarAnswerSheetView.Height = 35
            End If

            btnAnswerSheet1 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetPrintAnswerSheet")
            btnAnswerSheet1.ImageIndex = 0
            btnAnswerSheet1.Tooltip = "Print Answer Sheet"
            barAnswerSheetView.Items.Add(btnAnswerSheet1)

            btnAnswerSheet2 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetPageSetup")
            btnAnswerSheet2.ImageIndex = 1
            btnAnswerSheet2.Tooltip = "Page Setup"
            barAnswerSheetView.Items.Add(btnAnswerSheet2)

            btnSeparator = New DevComponents.DotNetBar.LabelItem()
            btnSeparator.BeginGroup = True
            barAnswerSheetView.Items.Add(btnSeparator)

            btnAnswerSheet3 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetViewKey")
            btnAnswerSheet3.ImageIndex = 8
            btnAnswerSheet3.Tooltip = "View Key"
            barAnswerSheetView.Items.Add(btnAnswerSheet3)

            btnSeparator = New DevComponents.DotNetBar.LabelItem()
            btnSeparator.BeginGroup = True
            barAnswerSheetView.Items.Add(btnSeparator)

            btnAnswerSheet4 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetFirstPage")
            btnAnswerSheet4.ImageIndex = 4
            btnAnswerSheet4.Tooltip = "First Page"
            btnAnswerSheet4.Enabled = False
            barAnswerSheetView.Items.Add(btnAnswerSheet4)

            btnAnswerSheet5 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetPreviousPage")
            btnAnswerSheet5.ImageIndex = 5
            btnAnswerSheet5.Tooltip = "Previous Page"
            btnAnswerSheet5.Enabled = False
            barAnswerSheetView.Items.Add(btnAnswerSheet5)

            btnAnswerSheet6 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetNextPage")
            btnAnswerSheet6.ImageIndex = 6
            btnAnswerSheet6.Tooltip = "Next Page"
            btnAnswerSheet6.Enabled = False
            barAnswerSheetView.Items.Add(btnAnswerSheet6)

            btnAnswerSheet7 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetLastPage")
            btnAnswerSheet7.ImageIndex = 7
            btnAnswerSheet7.Tooltip = "Last Page"
            btnAnswerSheet7.Enabled = False
            barAnswerSheetView.Items.Add(btnAnswerSheet7)

            btnSeparator = New DevComponents.DotNetBar.LabelItem()
            btnSeparator.BeginGroup = True
            barAnswerSheetView.Items.Add(btnSeparator)

            btnAnswerSheet8 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetZoomOut")
            btnAnswerSheet8.ImageIndex = 2
            btnAnswerSheet8.Tooltip = "Zoom Out"
            barAnswerSheetView.Items.Add(btnAnswerSheet8)

            btnAnswerSheet9 = New DevComponents.DotNetBar.ButtonItem("btnAnswerSheetZoomIn")
            btnAnswerSheet9.ImageIndex = 3
            btnAnswerSheet9.Tooltip = "Zoom In"
            barAnswerSheetView.Items.Add(btnAnswerSheet9)

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the nine answer-sheet buttons with the same logic as the document handler, but acts
    ''' on AnswerSheet and its own drawing and graphics methods.
    ''' </summary>
    Private Sub barDocumentViewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnswerSheet1.Click, btnAnswerSheet2.Click, btnAnswerSheet3.Click, btnAnswerSheet4.Click, btnAnswerSheet5.Click, btnAnswerSheet6.Click, btnAnswerSheet7.Click, btnAnswerSheet8.Click, btnAnswerSheet9.Click
        Dim barItem As DevComponents.DotNetBar.BaseItem

        Try
            Cursor.Current = Cursors.WaitCursor

            barItem = CType(sender, DevComponents.DotNetBar.BaseItem)
            Select Case barItem.Name
                Case "btnAnswerSheetPrintAnswerSheet"
                    AnswerSheetPrint()

                Case "btnAnswerSheetPageSetup"
                    AnswerSheetPageSetup()

                ' Key view for the answer sheet is toggled separately from the document, so each
                ' preview keeps its own Checked state.
                Case "btnAnswerSheetViewKey"
                    If btnAnswerSheet3.Checked = False Then
                        AnswerSheet.KeyView = True
                        btnAnswerSheet3.Checked = True
                    Else
                        AnswerSheet.KeyView = False
                        btnAnswerSheet3.Checked = False
                    End If
                    AnswerSheetDrawPage()

                Case "btnAnswerSheetFirstPage"
                    If AnswerSheet.PageCurrent > 0 Then
                        AnswerSheet.PageCurrent = 0
                        AnswerSheetDrawPage()
                    End If

                Case "btnAnswerSheetPreviousPage"
                    If AnswerSheet.PageCurrent > 0 Then
                        AnswerSheet.PageCurrent -= 1
                        AnswerSheetDrawPage()
                    End If

                Case "btnAnswerSheetNextPage"
                    If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
                        AnswerSheet.PageCurrent += 1
                        AnswerSheetDrawPage()
                    End If

                Case "btnAnswerSheetLastPage"
                    If AnswerSheet.PageCurrent < AnswerSheet.Pages.Count - 1 Then
                        AnswerSheet.PageCurrent = AnswerSheet.Pages.Count - 1
                        AnswerSheetDrawPage()
                    End If

                Case "btnAnswerSheetZoomOut"
                    ' The same 0.3 and 1 zoom limits apply as in the document preview. The surface
                    ' is rebuilt before the redraw for the same reason.
                    If AnswerSheet.PageZoom > 0.3 Then
                        AnswerSheet.PageZoom -= 0.1F
                        GetAnswerSheetGraphics()
                        AnswerSheetDrawPage()
                    End If

                Case "btnAnswerSheetZoomIn"
                    If AnswerSheet.PageZoom < 1 Then
                        AnswerSheet.PageZoom += 0.1F
                        GetAnswerSheetGraphics()
                        AnswerSheetDrawPage()
                    End If

            End Select

            EnableDisableAnswerSheetViewButtons()

        Catch Exc As Exception
            HandleException(Name, Exc)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors EnableDisableDocumentViewButtons for the answer sheet, using the "btnAns" item names
    ''' in the workspace DotNetBarManager.
    ''' </summary>
    Private Sub EnableDisableAnswerSheetViewButtons()
        Try
            If AnswerSheet.PageZoom >= 1 Then
                btnAnswerSheet9.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsZoomIn").Enabled = False
            Else
                btnAnswerSheet9.Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsZoomIn").Enabled = True
            End If
            If AnswerSheet.PageZoom <= 0.3 Then
                btnAnswerSheet8.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsZoomOut").Enabled = False
            Else
                btnAnswerSheet8.Enabled = True
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsZoomOut").Enabled = True
            End If

            btnAnswerSheet4.Enabled = True
            btnAnswerSheet5.Enabled = True
            btnAnswerSheet6.Enabled = True
            btnAnswerSheet7.Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnAnsFirstPage").Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnAnsPreviousPage").Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnAnsNextPage").Enabled = True
            MStartUp.Workspace.DotNetBarManager.Items("btnAnsLastPage").Enabled = True

            ' The last-page check comes first and the first-page check second. A single page
            ' therefore ends with all four paging buttons disabled.
            If AnswerSheet.PageCurrent = AnswerSheet.Pages.Count - 1 Then
                btnAnswerSheet6.Enabled = False
                btnAnswerSheet7.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsNextPage").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsLastPage").Enabled = False
            End If
            If AnswerSheet.PageCurrent = 0 Then
                btnAnswerSheet4.Enabled = False
                btnAnswerSheet5.Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsFirstPage").Enabled = False
                MStartUp.Workspace.DotNetBarManager.Items("btnAnsPreviousPage").Enabled = False
            End If

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the answer sheet after the same printer check and pending-edit update as
    ''' DocumentPrint.
    ''' </summary>
    Private Sub AnswerSheetPrint()

        Try
            If GetPrinter() = String.Empty Then
                MessageBox.Show("Printer cannot be accessed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            UpdateCurrentItem()
            ' The answer sheet has its own change flag, so a rebuild here depends only on changes
            ' marked for the answer sheet.
            If m_blnAnswerSheetIsChanged Then
                AnswerSheet.BuildView(DataItems)
            End If
            AnswerSheet.Print()

        Catch Exc As Exception
            HandleException(Name, Exc)
        End Try
    End Sub
#End Region

End Class
End Namespace
