' Handles the test document's answer-sheet preview, its tab switching, the shared property grid,
' closing and the splitter limits. Two flags tie the parts together: m_blnAnswerSheetIsChanged
' asks for the answer sheet to be rebuilt, and m_blnTestIsChanged tells CloseTest to offer a save.
' When the tab changes, ChangeSelection first saves the grid's expanded sections and then switches
' view. After the change, ChangePropertyGridSelection moves the single PropertyGrid1 into the new
' tab's panel and restores those sections. Answer-sheet drawing goes BuildView, then a resized
' bitmap, then DrawPage, then a refresh.
Imports System.Drawing.Printing
Imports Jalbebex.Printing

Namespace Jalbebex.TalneRix
Partial Public Class TestDocument
    Inherits System.Windows.Forms.UserControl

#Region "Answer Sheets"

    ''' <summary>
    ''' Without a printer name the page setup dialog is skipped and no flag changes. After a setup
    ''' both flags are set, so the test counts as edited and the sheet will be rebuilt.
    ''' </summary>
    Private Sub AnswerSheetPageSetup()
        Try
            If MUtilities.GetPrinter() = String.Empty Then
                MessageBox.Show("A printer driver must be installed to modify page settings.", "Page Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            AnswerSheet.PageSetup()

            m_blnAnswerSheetIsChanged = True
            m_blnTestIsChanged = True

            ' Redraws at once only when the answer sheet tab is showing. On any other tab the
            ' raised flag makes ChangeSelection rebuild it on the next switch here.
            If m_strCurrentView = "Answer Sheet View" Then
                AnswerSheetView()
            End If

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the flag is set, so repeated tab switches reuse the last drawn bitmap.
    ''' It does not check which tab is current, so AnswerSheetChanged rebuilds it even when the
    ''' sheet is hidden.
    ''' </summary>
    Private Sub AnswerSheetView()
        Try
            If m_blnAnswerSheetIsChanged Then
                AnswerSheet.BuildView(DataItems)

                ' The bitmap must be sized before drawing because the bounds or zoom may have
                ' changed since the last build.
                GetAnswerSheetGraphics()
                ' The flag is cleared before drawing so that a drawing failure, which sets it
                ' again, is not undone here.
                m_blnAnswerSheetIsChanged = False
                AnswerSheetDrawPage()

                pgAnswerSheet.BringToFront()
            End If

            ' If BuildView throws, control jumps to the handler and skips clearing the flag. If
            ' drawing throws, the drawing handler sets the flag again. Either way the flag stays
            ' True, so the next switch to this view tries again.

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws into the Graphics taken from the picture box image and then refreshes, because drawing
    ''' into the image alone does not repaint the control.
    ''' </summary>
    Private Sub AnswerSheetDrawPage()
        Try
            AnswerSheet.DrawPage(AnswerSheetGraphics)
            picAnswerSheet.Refresh()
        Catch ex As Exception
            m_blnAnswerSheetIsChanged = True
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The picture box and its bitmap are sized to the page bounds times the zoom. For example, 800
    ''' by 1100 at zoom 1.5 gives 1200 by 1650, and CType rounds a fractional product to the nearest
    ''' integer.
    ''' </summary>
    Private Sub GetAnswerSheetGraphics()
        Try
            Dim intHeight As Integer
            Dim intWidth As Integer

            intWidth = AnswerSheet.Properties.BoundsWidth
            intHeight = AnswerSheet.Properties.BoundsHeight

            picAnswerSheet.Width = CType(intWidth * AnswerSheet.PageZoom, Integer)
            picAnswerSheet.Height = CType(intHeight * AnswerSheet.PageZoom, Integer)

            ' The old image and Graphics are kept aside and disposed only after the replacements
            ' are in place, so the box and AnswerSheetGraphics never point at a disposed object.
            Dim imgOld As System.Drawing.Image = picAnswerSheet.Image
            Dim grfOld As Graphics = AnswerSheetGraphics
            ' A 24-bit RGB bitmap has no alpha channel, so each redraw paints onto an opaque
            ' surface.
            picAnswerSheet.Image = New Bitmap(picAnswerSheet.Width, picAnswerSheet.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
            AnswerSheetGraphics = Graphics.FromImage(picAnswerSheet.Image)
            If grfOld IsNot Nothing Then grfOld.Dispose()
            If imgOld IsNot Nothing Then imgOld.Dispose()

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Raised when the answer sheet reports a change. It marks the test as edited, rebuilds the
    ''' sheet at once through AnswerSheetView and then updates the sheet's toolbar buttons.
    ''' </summary>
    Private Sub AnswerSheetChanged(ByVal sender As Object, ByVal e As AnswerSheetChangedEventArgs)
        Try
            m_blnTestIsChanged = True
            m_blnAnswerSheetIsChanged = True
            AnswerSheetView()
            EnableDisableAnswerSheetViewButtons()
        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs before the tab changes, so ChangeSelection saves the grid layout while the grid still
    ''' shows the old tab's object.
    ''' </summary>
    Private Sub TabControl_SelectionChanging(ByVal sender As Crownwood.DotNetMagic.Controls.TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles TabControl.SelectionChanging
        ChangeSelection(newPage.Title)
    End Sub

    ''' <summary>
    ''' Runs after the change, once TabControl.SelectedTab is the new page, which
    ''' ChangePropertyGridSelection reads.
    ''' </summary>
    Private Sub TabControl_SelectionChanged(ByVal sender As Crownwood.DotNetMagic.Controls.TabControl, ByVal oldPage As Crownwood.DotNetMagic.Controls.TabPage, ByVal newPage As Crownwood.DotNetMagic.Controls.TabPage) Handles TabControl.SelectionChanged
        ChangePropertyGridSelection()
        EnableMenuItems()
    End Sub

    ''' <summary>
    ''' Each layout pass re-evaluates the buttons of all three views.
    ''' </summary>
    Private Sub TestDocument_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        EnableDisableDesignViewButtons()
        EnableDisableDocumentViewButtons()
        EnableDisableAnswerSheetViewButtons()
    End Sub

    ''' <summary>
    ''' The view name is stored before the Select Case, so "Design View", which has no case here,
    ''' still becomes the current view for EnableMenuItems and AnswerSheetPageSetup. The Finally
    ''' block restores the cursor even when a view fails to build.
    ''' </summary>
    Public Sub ChangeSelection(ByVal strTabPage As String)
        Try
            Cursor.Current = Cursors.WaitCursor

            PropertyGridSaveLayout()

            m_strCurrentView = strTabPage

            Select Case strTabPage
                Case "Document View"
                    ' UpdateCurrentItem runs before either view is built, so the view is built
                    ' from the current item's latest state.
                    UpdateCurrentItem()
                    DocumentView()

                Case "Answer Sheet View"
                    UpdateCurrentItem()
                    AnswerSheetView()

            End Select

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The toolbars of all three views are set up once, on the first call, and the flag keeps later
    ''' calls from building them again. After that, exactly one of the three view buttons is enabled
    ''' for a known view; any other view string leaves them as they were.
    ''' </summary>
    Public Sub EnableMenuItems()
        Try

            If m_blnToolbarsSetup = False Then
                SetUpDesignViewToolBars()
                SetUpDocumentViewToolBars()
                SetUpAnswerSheetViewToolBars()

                m_blnToolbarsSetup = True
            End If


            Select Case m_strCurrentView
                Case "Design View"
                    MStartUp.Workspace.DotNetBarManager.Items("btnDesignView").Enabled = True
                    MStartUp.Workspace.DotNetBarManager.Items("btnDocumentView").Enabled = False
                    MStartUp.Workspace.DotNetBarManager.Items("btnAnswerSheetView").Enabled = False
                    btnDesign1.Enabled = True

                Case "Document View"
                    MStartUp.Workspace.DotNetBarManager.Items("btnDesignView").Enabled = False
                    MStartUp.Workspace.DotNetBarManager.Items("btnDocumentView").Enabled = True
                    MStartUp.Workspace.DotNetBarManager.Items("btnAnswerSheetView").Enabled = False
                    btnDesign1.Enabled = False

                Case "Answer Sheet View"
                    MStartUp.Workspace.DotNetBarManager.Items("btnDesignView").Enabled = False
                    MStartUp.Workspace.DotNetBarManager.Items("btnDocumentView").Enabled = False
                    MStartUp.Workspace.DotNetBarManager.Items("btnAnswerSheetView").Enabled = True
                    btnDesign1.Enabled = False
            End Select

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' One PropertyGrid1 serves both the document and answer-sheet tabs, and changing its Parent
    ''' moves it between pnlPropertyGrid1 and pnlPropertyGrid2. On the design tab the grid is left
    ''' where it is.
    ''' </summary>
    Public Sub ChangePropertyGridSelection()
        Try

            Cursor.Current = Cursors.WaitCursor

            Select Case TabControl.SelectedTab.Title

                Case "Design View"

                Case "Document View"
                    ' SuspendLayout and ResumeLayout group the object, parent and display changes
                    ' into one layout pass.
                    PropertyGrid1.SuspendLayout()

                    PropertyGrid1.SelectedObject = Document.Properties
                    PropertyGrid1.Parent = pnlPropertyGrid1
                    PropertyGrid1.BringToFront()
                    PropertyGrid1.PropertySort = System.Windows.Forms.PropertySort.NoSort
                    PropertyGrid1.HelpVisible = True

                    PropertyGrid1.ResumeLayout()
                    EnableDisableDocumentViewButtons()

                Case "Answer Sheet View"
                    PropertyGrid1.SuspendLayout()

                    PropertyGrid1.SelectedObject = AnswerSheet.Properties
                    PropertyGrid1.Parent = pnlPropertyGrid2
                    PropertyGrid1.BringToFront()
                    PropertyGrid1.PropertySort = System.Windows.Forms.PropertySort.NoSort
                    PropertyGrid1.HelpVisible = True

                    PropertyGrid1.ResumeLayout()
                    EnableDisableAnswerSheetViewButtons()

            End Select

            ' Expanded sections are restored after the new object is selected, because selecting
            ' an object rebuilds the grid items.
            PropertyGridLayout()

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Climbs up to four levels from the selected item toward the grid root. If nothing is
    ''' selected, reading Parent throws, the inner handler exits and the settings stay as they were.
    ''' </summary>
    Public Sub PropertyGridSaveLayout()
        Try

            Dim currentItem As System.Windows.Forms.GridItem
            Dim parent As Object
            Dim p As System.Windows.Forms.GridItem

            currentItem = PropertyGrid1.SelectedGridItem
            Try
                parent = currentItem.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            If TypeOf parent Is System.Windows.Forms.GridItem Then
                currentItem = currentItem.Parent
            End If
            Try
                parent = currentItem.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            If TypeOf parent Is System.Windows.Forms.GridItem Then
                currentItem = currentItem.Parent
            End If
            Try
                parent = currentItem.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            If TypeOf parent Is System.Windows.Forms.GridItem Then
                currentItem = currentItem.Parent
            End If

            Try
                parent = currentItem.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            If TypeOf parent Is System.Windows.Forms.GridItem Then
                currentItem = currentItem.Parent
            End If

            ' Only the root's children and grandchildren are checked. For example, a "Page Header"
            ' group under a category is found as p, and its Expanded state is written to
            ' PageHeaderExpanded.
            For Each g As System.Windows.Forms.GridItem In currentItem.GridItems

                If g.GridItems.Count > 0 Then
                    For Each p In g.GridItems
                        ' Each label is matched exactly, case included, and "Marks" is stored as
                        ' DocumentMarksExpanded. Within one child the grandchildren are checked
                        ' before the child itself, so when both carry the same label the child's
                        ' state is kept, and a later match overwrites an earlier one.
                        If p.Label.ToString = "Marks" Then
                            MStartUp.Workspace.ApplicationSettings.DocumentMarksExpanded = p.Expanded
                        End If

                        If p.Label.ToString = "Document Header" Then
                            MStartUp.Workspace.ApplicationSettings.DocumentHeaderExpanded = p.Expanded
                        End If

                        If p.Label.ToString = "Page Header" Then
                            MStartUp.Workspace.ApplicationSettings.PageHeaderExpanded = p.Expanded
                        End If

                        If p.Label.ToString = "Header" Then
                            MStartUp.Workspace.ApplicationSettings.HeaderExpanded = p.Expanded
                        End If

                        If p.Label.ToString = "Page Footer" Then
                            MStartUp.Workspace.ApplicationSettings.PageFooterExpanded = p.Expanded
                        End If

                        If p.Label.ToString = "Footer" Then
                            MStartUp.Workspace.ApplicationSettings.FooterExpanded = p.Expanded
                        End If
                    Next
                End If

                If g.Label.ToString = "Marks" Then
                    MStartUp.Workspace.ApplicationSettings.DocumentMarksExpanded = g.Expanded
                End If
                If g.Label.ToString = "Document Header" Then
                    MStartUp.Workspace.ApplicationSettings.DocumentHeaderExpanded = g.Expanded
                End If

                If g.Label.ToString = "Page Header" Then
                    MStartUp.Workspace.ApplicationSettings.PageHeaderExpanded = g.Expanded
                End If

                If g.Label.ToString = "Header" Then
                    MStartUp.Workspace.ApplicationSettings.HeaderExpanded = g.Expanded
                End If

                If g.Label.ToString = "Page Footer" Then
                    MStartUp.Workspace.ApplicationSettings.PageFooterExpanded = g.Expanded
                End If

                If g.Label.ToString = "Footer" Then
                    MStartUp.Workspace.ApplicationSettings.FooterExpanded = g.Expanded
                End If

            Next

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors PropertyGridSaveLayout with the assignments reversed. Saved states are written back
    ''' onto grid items found by the same labels at the same two depths.
    ''' </summary>
    Private Sub PropertyGridLayout()
        Try
            Dim currentItem As System.Windows.Forms.GridItem
            Dim parent As Object
            Dim p As System.Windows.Forms.GridItem

            ' This climbs at most four levels from the selected item, as the saving does. If nothing
            ' is selected, reading Parent throws and the layout is left as it is.
            currentItem = PropertyGrid1.SelectedGridItem
            Try
                parent = currentItem.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            If TypeOf parent Is System.Windows.Forms.GridItem Then
                currentItem = currentItem.Parent
            End If
            Try
                parent = currentItem.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            If TypeOf parent Is System.Windows.Forms.GridItem Then
                currentItem = currentItem.Parent
            End If
            ' The last two climbs have no handler of their own. Since currentItem is not Nothing
            ' by now, they simply stop once Parent is no longer a GridItem.
            For intClimb As Integer = 1 To 2
                If TypeOf currentItem.Parent Is System.Windows.Forms.GridItem Then currentItem = currentItem.Parent
            Next


            For Each g As System.Windows.Forms.GridItem In currentItem.GridItems

                If g.GridItems.Count > 0 Then
                    For Each p In g.GridItems
                        If p.Label.ToString = "Marks" Then
                            p.Expanded = MStartUp.Workspace.ApplicationSettings.DocumentMarksExpanded
                        End If

                        If p.Label.ToString = "Document Header" Then
                            p.Expanded = MStartUp.Workspace.ApplicationSettings.DocumentHeaderExpanded
                        End If

                        If p.Label.ToString = "Page Header" Then
                            p.Expanded = MStartUp.Workspace.ApplicationSettings.PageHeaderExpanded
                        End If

                        If p.Label.ToString = "Header" Then
                            p.Expanded = MStartUp.Workspace.ApplicationSettings.HeaderExpanded
                        End If

                        If p.Label.ToString = "Page Footer" Then
                            p.Expanded = MStartUp.Workspace.ApplicationSettings.PageFooterExpanded
                        End If

                        If p.Label.ToString = "Footer" Then
                            p.Expanded = MStartUp.Workspace.ApplicationSettings.FooterExpanded
                        End If
                    Next
                End If

                If g.Label.ToString = "Marks" Then
                    g.Expanded = MStartUp.Workspace.ApplicationSettings.DocumentMarksExpanded
                End If

                If g.Label.ToString = "Document Header" Then
                    g.Expanded = MStartUp.Workspace.ApplicationSettings.DocumentHeaderExpanded
                End If

                If g.Label.ToString = "Page Header" Then
                    g.Expanded = MStartUp.Workspace.ApplicationSettings.PageHeaderExpanded
                End If

                If g.Label.ToString = "Header" Then
                    g.Expanded = MStartUp.Workspace.ApplicationSettings.HeaderExpanded
                End If

                If g.Label.ToString = "Page Footer" Then
                    g.Expanded = MStartUp.Workspace.ApplicationSettings.PageFooterExpanded
                End If

                If g.Label.ToString = "Footer" Then
                    g.Expanded = MStartUp.Workspace.ApplicationSettings.FooterExpanded
                End If

            Next

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the close may go ahead: when nothing changed, when the user declines, or
    ''' when Save succeeds. Cancel or a failed Save returns False. If an exception is handled, the
    ''' function ends with no Return and so yields False, the Boolean default.
    ''' </summary>
    Public Function CloseTest() As Boolean
        Try
            If m_blnTestIsChanged = False Then
                Return True
            End If

            Select Case MessageBox.Show("Would you like to save your changes?", MStartUp.Workspace.ApplicationName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Case DialogResult.Yes
                    If Save() = False Then
                        Return False
                    End If
                    Return True
                Case DialogResult.No
                    Return True
                Case DialogResult.Cancel
                    Return False
            End Select
        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try

    End Function

    ''' <summary>
    ''' Releases the question images and the file stream. Setting each to Nothing makes a second
    ''' call skip what was already released.
    ''' </summary>
    Public Sub Cleanup()
        Try
            Dim CurrentDataItem As CDataItem

            For Each CurrentDataItem In DataItems
                If CurrentDataItem.QuestionImage IsNot Nothing Then
                    CurrentDataItem.QuestionImage.Dispose()
                    CurrentDataItem.QuestionImage = Nothing
                End If
            Next

            If MyFileStream IsNot Nothing Then
                MyFileStream.Close()
                MyFileStream = Nothing
            End If

        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps the drag position. For example, with a workspace 1000 wide, a drag to 900 is held at
    ''' 850 and a drag to 400 is raised to 530. When the workspace is narrower than 680, the lower
    ''' limit is checked first and wins.
    ''' </summary>
    Private Sub Splitter1_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoving
        Try
            If e.X < 530 Then
                e.SplitX = 530
            ElseIf e.X > (MStartUp.Workspace.Width - 150) Then
                e.SplitX = (MStartUp.Workspace.Width - 150)
            End If
        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the first splitter's clamp with a lower limit of 300, so on a workspace narrower
    ''' than 450 the lower limit wins.
    ''' </summary>
    Private Sub Splitter2_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter2.SplitterMoving
        Try
            If e.X < 300 Then
                e.SplitX = 300
            ElseIf e.X > (MStartUp.Workspace.Width - 150) Then
                e.SplitX = (MStartUp.Workspace.Width - 150)
            End If
        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same clamp as the second splitter, for the answer-sheet panel's property grid.
    ''' </summary>
    Private Sub Splitter3_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter3.SplitterMoving
        Try
            If e.X < 300 Then
                e.SplitX = 300
            ElseIf e.X > (MStartUp.Workspace.Width - 150) Then
                e.SplitX = (MStartUp.Workspace.Width - 150)
            End If
        Catch ex As Exception
            HandleException(MyBase.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' ResizeControls runs before the width is read, and the panel's width is saved to the settings
    ''' as its base width.
    ''' </summary>
    Private Sub Splitter1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        ResizeControls()

        MStartUp.Workspace.ApplicationSettings.GridBaseWidth = pnlGridBase.Width
    End Sub

    ''' <summary>
    ''' Saves the document tab's property panel width after each move.
    ''' </summary>
    Private Sub Splitter2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter2.SplitterMoved
        MStartUp.Workspace.ApplicationSettings.PropertyGrid1BaseWidth = pnlPropertyGrid1.Width
    End Sub

    ''' <summary>
    ''' Saves the answer-sheet tab's property panel width after each move.
    ''' </summary>
    Private Sub Splitter3_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter3.SplitterMoved
        MStartUp.Workspace.ApplicationSettings.PropertyGrid2BaseWidth = pnlPropertyGrid2.Width
    End Sub


End Class

End Namespace
