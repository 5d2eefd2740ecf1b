' A modal print-options form that loads its choices from the PrinterSettings of a shared
' PrintDocument and, when Print is clicked, writes the chosen printer, page range and collation
' back into those same settings. The caller sets PagesCount, and may replace MyPrintDocument,
' before the form loads, then reads the copy counts and page flags after a DialogResult of OK. The
' radio-button and checkbox handlers keep the Boolean flags in step with the controls, and the
' Print handler uses those flags rather than the controls. The properties button edits the
' printer's device mode through Win32 calls and raises OnPrinterChanged with the updated settings.
Option Strict On

Imports System.Drawing.Printing

Namespace ZallaLor.TalneRix
Public Class FPrint

    '''<summary>
    ''' Allows programmer to handle printer change events.
    '''</summary>
    ''' <remarks>Created 6/28/2012</remarks>
    Public Event OnPrinterChanged As EventHandler(Of MyEventArgs.PrinterChangeEventArgs)

    ''' <summary>
    ''' Raises OnPrinterChanged with this form as the sender. The properties button calls it after
    ''' the device-mode dialog closes, so handlers see the settings after any edits.
    ''' </summary>
    Public Sub DoPrinterChanged(printerSettings As PrinterSettings)
        RaiseEvent OnPrinterChanged(Me, New MyEventArgs.PrinterChangeEventArgs(printerSettings))
    End Sub

    ''' <summary>
    ''' These Win32 imports are used only by OpenPrinterPropertiesDialog, to pin, release and free
    ''' the device-mode memory block and to show the driver's dialog.
    ''' </summary>
    Private Declare Auto Function GlobalLock Lib "kernel32.dll" (ByVal handle As IntPtr) As IntPtr

    Private Declare Auto Function GlobalUnlock Lib "kernel32.dll" (ByVal handle As IntPtr) As Int32

    Private Declare Auto Function GlobalFree Lib "kernel32.dll" (ByVal handle As IntPtr) As IntPtr

    Private Declare Auto Function DocumentProperties Lib "winspool.drv" (ByVal hWnd As IntPtr, ByVal hPrinter As IntPtr, ByVal pDeviceName As String, ByVal pDevModeOutput As IntPtr, ByVal pDevModeInput As IntPtr, ByVal fMode As Int32) As Int32

    ''' <summary>
    ''' The form both reads from and writes to these settings. Load copies the page range out of
    ''' them, and Print writes the range, printer name and collation back in.
    ''' </summary>
    Public MyPrintDocument As New PrintDocument

    ''' <summary>
    ''' The copy counts start at 1, but Print overwrites them. An empty up-down box gives 0, not
    ''' this default.
    ''' </summary>
    Private _keyCopies As Short = 1
    Private _testCopies As Short = 1
    ''' <summary>
    ''' The caller must set this before the form loads. Left at its default of 0, Load disables the
    ''' page-range, odd and even options.
    ''' </summary>
    Private _pagesCount As Int32
    ''' <summary>
    ''' These four page values start at 1 and Load replaces them from
    ''' MyPrintDocument.PrinterSettings.
    ''' </summary>
    Private _maxPage As Integer = 1
    Private _minPage As Integer = 1
    Private _fromPage As Integer = 1
    Private _toPage As Integer = 1
    ''' <summary>
    ''' At most one of the four range flags is True at a time, because optPrintRange_CheckedChanged
    ''' copies each from a radio button in the same group.
    ''' </summary>
    Private _allpages, _selectedpages As Boolean
    Private _oddpages, _evenpages As Boolean
    Private _collate As Boolean

    Public Property KeyCopies() As Short
        Get
            Return Me._keyCopies
        End Get
        Set(ByVal Value As Short)
            Me._keyCopies = Value
        End Set
    End Property
    Public Property TestCopies() As Short
        Get
            Return Me._testCopies
        End Get
        Set(ByVal Value As Short)
            Me._testCopies = Value
        End Set
    End Property
    Public Property PagesCount() As Int32
        Get
            Return Me._pagesCount
        End Get
        Set(ByVal Value As Int32)
            Me._pagesCount = Value
        End Set
    End Property
    Public Property MaximumPage() As Integer
        Get
            Return Me._maxPage
        End Get
        Set(ByVal Value As Integer)
            Me._maxPage = Value
        End Set
    End Property
    Public Property MinimumPage() As Integer
        Get
            Return Me._minPage
        End Get
        Set(ByVal Value As Integer)
            Me._minPage = Value
        End Set
    End Property
    Public Property FromPage() As Integer
        Get
            Return Me._fromPage
        End Get
        Set(ByVal Value As Integer)
            Me._fromPage = Value
        End Set
    End Property

    Public Property ToPage() As Integer
        Get
            Return Me._toPage
        End Get
        Set(ByVal Value As Integer)
            Me._toPage = Value
        End Set
    End Property
    Public Property AllPages() As Boolean
        Get
            Return Me._allpages
        End Get
        Set(ByVal Value As Boolean)
            Me._allpages = Value
        End Set
    End Property
    Public Property SelectedPages() As Boolean
        Get
            Return Me._selectedpages
        End Get
        Set(ByVal Value As Boolean)
            Me._selectedpages = Value
        End Set
    End Property
    Public Property OddPages() As Boolean
        Get
            Return Me._oddpages
        End Get
        Set(ByVal Value As Boolean)
            Me._oddpages = Value
        End Set
    End Property
    Public Property EvenPages() As Boolean
        Get
            Return Me._evenpages
        End Get
        Set(ByVal Value As Boolean)
            Me._evenpages = Value
        End Set
    End Property
    Public Property Collate() As Boolean
        Get
            Return Me._collate
        End Get
        Set(ByVal Value As Boolean)
            Me._collate = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Events "

    Private Sub FPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' BeginUpdate and EndUpdate stop the list repainting once per printer while it is filled.
        cboPrinters.BeginUpdate()
        Dim PrinterName As String
        For Each PrinterName In PrinterSettings.InstalledPrinters
            cboPrinters.Items.Add(PrinterName)

            ' Preselects the printer the document already targets. If this raises
            ' SelectedIndexChanged, the names are equal, so that handler shows no warning.
            If PrinterName = MyPrintDocument.PrinterSettings.PrinterName Then
                cboPrinters.Text = PrinterName
            End If
        Next PrinterName
        cboPrinters.EndUpdate()

        ' Applies the designer's initial checkbox state, because CheckedChanged has not fired yet
        ' to set Collate and the picture.
        If Me.chkCollate.CheckState = CheckState.Checked Then
            Me.picCollate.Image = picCollateImage.Image
            Collate = True
        Else
            Me.picCollate.Image = picNotCollateImage.Image
            Collate = False
        End If

        FromPage = MyPrintDocument.PrinterSettings.FromPage
        ToPage = MyPrintDocument.PrinterSettings.ToPage

        MaximumPage = MyPrintDocument.PrinterSettings.MaximumPage

        MinimumPage = MyPrintDocument.PrinterSettings.MinimumPage

        txtFromPage.Text = MyPrintDocument.PrinterSettings.FromPage.ToString
        txtToPage.Text = MyPrintDocument.PrinterSettings.ToPage.ToString


        ' With fewer than 2 pages, only the all-pages option stays enabled.
        If PagesCount < 2 Then
            optPages.Enabled = False
            optOddPages.Enabled = False
            optEvenPages.Enabled = False
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim checkedValue As Boolean

        ' Each branch compares True against a flag, so the first flag that is set chooses the
        ' branch. If all four are False, the page range is left as it was.
        checkedValue = True

        If checkedValue = AllPages Then 'AllPages

            MyPrintDocument.PrinterSettings.FromPage = MinimumPage
            MyPrintDocument.PrinterSettings.ToPage = MaximumPage

        ElseIf checkedValue = SelectedPages Then 'SelectedPages

            ' A blank box keeps the previous value, which Load took from PrinterSettings. For
            ' example, From "" and To "4" keeps FromPage and sets ToPage to 4.
            Dim parsedPage As Integer
            Dim invalidPage As Boolean = False

            If txtFromPage.Text.Trim <> String.Empty Then
                ' The KeyPress filter also lets through Unicode number characters that are not
                ' decimal digits. TryParse rejects those, so they set invalidPage.
                If Int32.TryParse(txtFromPage.Text, parsedPage) Then
                    FromPage = parsedPage
                Else
                    invalidPage = True
                End If
            End If

            If txtToPage.Text.Trim <> String.Empty Then
                If Int32.TryParse(txtToPage.Text, parsedPage) Then
                    ToPage = parsedPage
                Else
                    invalidPage = True
                End If
            End If

            ' Each end must lie in MinimumPage..MaximumPage. For example, with range 1..10, From 3
            ' and To 12 fails because ToPage is greater than 10. The order of From and To is not
            ' compared.
            If invalidPage _
            Or FromPage < MinimumPage _
            Or FromPage > MaximumPage _
            Or ToPage < MinimumPage _
            Or ToPage > MaximumPage Then

                MessageBox.Show(My.Resources.Resources.stringValueNotWithinPageRange & CStr(MinimumPage) & " " & My.Resources.Resources.stringAnd & " " & CStr(MaximumPage) & ".", My.Resources.Resources.stringPrint, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())

                ' Setting DialogResult to None keeps the modal form open so the user can correct
                ' the range.
                MyBase.DialogResult = DialogResult.None

                Exit Sub

            End If

            'set page range

            MyPrintDocument.PrinterSettings.FromPage = FromPage
            MyPrintDocument.PrinterSettings.ToPage = ToPage

        ElseIf checkedValue = OddPages Then 'Odd Pages

            ' Odd pages start at 1 and run to the last page. The odd filter itself is left to
            ' whoever reads OddPages.
            MyPrintDocument.PrinterSettings.FromPage = 1
            MyPrintDocument.PrinterSettings.ToPage = MaximumPage

        ElseIf checkedValue = EvenPages Then 'Even Pages

            'only two choices.  either all even or just the first even
            If PagesCount < 2 Then
                MyPrintDocument.PrinterSettings.FromPage = 1
            Else
                MyPrintDocument.PrinterSettings.FromPage = 2
            End If

            MyPrintDocument.PrinterSettings.ToPage = MaximumPage

        End If

        ' Runs for every range choice, so the printer and collation are saved even when the range
        ' is unchanged.
        MyPrintDocument.PrinterSettings.PrinterName = Me.cboPrinters.Text
        MyPrintDocument.PrinterSettings.Collate = Me.Collate

        If updnTests.Text.Trim <> String.Empty Then
            ' Short.Parse throws on text it cannot read, unlike the TryParse used for the page
            ' boxes.
            TestCopies = Short.Parse(updnTests.Text)
        Else
            TestCopies = 0
        End If

        If updnKeys.Text.Trim <> String.Empty Then
            KeyCopies = Short.Parse(updnKeys.Text)
        Else
            KeyCopies = 0
        End If

        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel

    End Sub
    Private Sub chkCollate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCollate.CheckedChanged
        If Me.chkCollate.CheckState = CheckState.Checked Then
            Me.picCollate.Image = picCollateImage.Image
            Collate = True
        Else
            Me.picCollate.Image = picNotCollateImage.Image
            Collate = False
        End If
    End Sub
    ''' <summary>
    ''' All four radio buttons share this handler. It re-reads every button, so each flag matches
    ''' the group whichever button raised the event.
    ''' </summary>
    Private Sub optPrintRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPages.CheckedChanged, optAllPages.CheckedChanged, optOddPages.CheckedChanged, optEvenPages.CheckedChanged

        AllPages = Me.optAllPages.Checked

        If Me.optPages.Checked Then
            SelectedPages = True
            txtToPage.Enabled = True
            txtFromPage.Enabled = True
            lblTo.Enabled = True
            lblFrom.Enabled = True
        Else
            SelectedPages = False
            txtToPage.Enabled = False
            txtFromPage.Enabled = False
            lblTo.Enabled = False
            lblFrom.Enabled = False

        End If

        OddPages = Me.optOddPages.Checked
        EvenPages = Me.optEvenPages.Checked

    End Sub
    ''' <summary>
    ''' Setting Handled to True discards the keystroke. Digits, number characters and control keys
    ''' such as Backspace get through. Text pasted into the boxes does not pass through this filter.
    ''' </summary>
    Private Sub txtPages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromPage.KeyPress, txtToPage.KeyPress

        If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse Char.IsNumber(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub cboPrinters_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPrinters.SelectedIndexChanged

        ' The user is only warned here. The new printer name is not stored until Print or the
        ' properties button runs.
        If cboPrinters.Text <> MyPrintDocument.PrinterSettings.PrinterName Then
            MessageBox.Show(My.Resources.Resources.stringPrinterSelectedNotPrinterDocumentBasedOn, My.Resources.Resources.stringPrinterSelection, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Utilities.GetMessageBoxOptions())
        End If

    End Sub

    Private Sub ButtonPrinterProperties_Click(sender As Object, e As EventArgs) Handles ButtonPrinterProperties.Click
        If cboPrinters.SelectedIndex <> -1 Then
            ' The combo's printer is moved into the document settings first, so IsValid and the
            ' dialog apply to the printer the user picked.
            If MyPrintDocument.PrinterSettings.PrinterName <> cboPrinters.Text Then
                MyPrintDocument.PrinterSettings.PrinterName = cboPrinters.Text

            End If
            If MyPrintDocument.PrinterSettings.IsValid Then

                OpenPrinterPropertiesDialog(MyPrintDocument.PrinterSettings)
                DoPrinterChanged(MyPrintDocument.PrinterSettings)
                ' The Cancel button is relabelled after the properties dialog has been shown. It
                ' still returns DialogResult.Cancel.
                btnCancel.Text = "Close"
            Else
                MsgBox("Invalid printer settings.", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Choose a printer.", MsgBoxStyle.Information)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the operating system printer properties dialog. Based on http://stackoverflow.com/questions/5806366/preserve-printer-properties-in-visual-basic-and-reuse-printerproperties
    ''' </summary>
    ''' <param name="settings"></param>
    Public Sub OpenPrinterPropertiesDialog(settings As PrinterSettings)
        ' GetHdevmode allocates a global memory block holding the current device mode for the
        ' default page settings. This method frees that block at the end.
        Dim hDevMode As IntPtr = settings.GetHdevmode(settings.DefaultPageSettings)
        'Lock the handle and ready the memory for use. 
        Dim pDevMode As IntPtr = GlobalLock(hDevMode)
        ' The same pointer is passed as both input and output, so the driver's dialog starts from
        ' the current device mode and writes its changes back into that block. The form's handle
        ' is passed as the dialog's owner window.
        DocumentProperties(Me.Handle, IntPtr.Zero, settings.PrinterName, pDevMode, pDevMode, 14)
        ' The block must be unlocked before SetHdevmode reads it through the handle.
        GlobalUnlock(hDevMode)
        ' Both the printer settings and the default page settings read back from the handle, so
        ' page-level settings such as orientation also pick up the edits. Both calls must come
        ' before GlobalFree, after which the handle is no longer valid.
        settings.SetHdevmode(hDevMode)
        settings.DefaultPageSettings.SetHdevmode(hDevMode)
        ' Free the memory allocated by GetHdevmode. 
        GlobalFree(hDevMode)
    End Sub

End Class
End Namespace
