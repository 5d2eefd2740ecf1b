' Shows a print options dialog for the PrintDocument held in Document, and writes the user's
' choices back into that document's PrinterSettings. The caller should set Document and PagesCount
' before showing the form, because the Load handler reads both. Load fills the printer list and
' copies the document's page range into the fields and text boxes. The radio button and checkbox
' handlers keep the AllPages, SelectedPages, OddPages, EvenPages and Collate flags in step with
' the controls. The Print button turns those flags into FromPage/ToPage on the settings, stores
' the copy counts for the caller to read, and closes the dialog with OK.
#Region " Imports Statements "
Imports System.Drawing.Printing
#End Region

Namespace Jalbebex.TalneRix
Public Class FPrint
    Inherits System.Windows.Forms.Form

#Region " Public Variable Delcarations "
    ''' <summary>
    ''' Shared with the caller: Load reads its current settings, and Print writes the chosen
    ''' printer, range and collation back into the same object.
    ''' </summary>
    Public Document As New Printing.PrintDocument
#End Region

#Region " Private Variable Delcarations "
    Private _testCopies As Short = 1
    Private _keyCopies As Short = 1
    ''' <summary>
    ''' Stays 0 unless the caller sets PagesCount, and at 0 Load disables the page, odd and even
    ''' range options.
    ''' </summary>
    Private _pagesCount As Integer = 0
    ''' <summary>
    ''' MaximumPage and MinimumPage are overwritten in Load from Document.PrinterSettings, so these
    ''' initial values only matter before the form loads.
    ''' </summary>
    Private _maxPage As Integer = 1
    Private _minPage As Integer = 1
    Private _fromPage As Integer = 1
    Private _toPage As Integer = 1
    Private _allpages As Boolean = False
    Private _selectedpages As Boolean = False
    Private _oddpages As Boolean = False
    Private _evenpages As Boolean = False
    Private _collate As Boolean = False
#End Region

#Region " Constructor "

    Public Sub New()
        MUtilities.FixFPUa() 'Fixes Platform Invoke Floating Point Processing
        InitializeComponent()

    End Sub

#End Region

#Region " Properties "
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

    Public Property PagesCount() As Integer
        Get
            Return Me._pagesCount
        End Get
        Set(ByVal Value As Integer)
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
#End Region

#Region " Event Procedures "

    Private Sub FPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim prname As String

            ' BeginUpdate/EndUpdate keep the combo box from redrawing once per added printer.
            cboPrinters.BeginUpdate() 'Increases performance
            For Each prname In PrinterSettings.InstalledPrinters
                cboPrinters.Items.Add(prname)
                ' Selects the document's current printer. If this fires SelectedIndexChanged, the
                ' names match, so that handler shows no warning.
                If prname = Document.PrinterSettings.PrinterName Then
                    cboPrinters.Text = prname
                End If
            Next
            cboPrinters.EndUpdate() 'Increases performance

            If chkCollate.CheckState = CheckState.Checked Then
                picCollate.Image = picCollateImage.Image
            Else
                picCollate.Image = picNotCollateImage.Image
            End If

            FromPage = CInt(Document.PrinterSettings.FromPage)
            ToPage = CInt(Document.PrinterSettings.ToPage)
            MaximumPage = CInt(Document.PrinterSettings.MaximumPage)
            MinimumPage = CInt(Document.PrinterSettings.MinimumPage)
            txtFromPage.Text = Document.PrinterSettings.FromPage.ToString
            txtToPage.Text = Document.PrinterSettings.ToPage.ToString
            ' With fewer than two pages, only the all-pages option stays usable.
            If PagesCount < 2 Then
                optPages.Enabled = False
                optOddPages.Enabled = False
                optEvenPages.Enabled = False
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Select Case True runs only the first case whose flag is True, so the order AllPages,
            ' SelectedPages, OddPages, EvenPages decides which one wins. If no flag is set, the
            ' document's page range is left as it was.
            Select Case True
                Case AllPages
                    Document.PrinterSettings.FromPage = MinimumPage
                    Document.PrinterSettings.ToPage = MaximumPage

                Case SelectedPages
                    ' A blank box keeps the value loaded from PrinterSettings in Load. A number
                    ' too large for Integer makes Parse throw, which the Catch below handles.
                    If Not txtFromPage.Text.Trim = String.Empty Then
                        FromPage = Integer.Parse(txtFromPage.Text)
                    End If
                    If Not txtToPage.Text.Trim = String.Empty Then
                        ToPage = Integer.Parse(txtToPage.Text)
                    End If

                    ' Both ends must lie within MinimumPage..MaximumPage and be in order. For
                    ' example, with a range of 1 to 10, From 4 and To 3 is rejected because 4 > 3,
                    ' and From 0 is rejected because 0 < 1.
                    If (FromPage < MinimumPage) Or (FromPage > MaximumPage) Or (ToPage < MinimumPage) Or (ToPage > MaximumPage) Or (FromPage > ToPage) Then
                        MessageBox.Show("This value is not within the page range. Enter a value between " & MinimumPage & " and " & MaximumPage & ".", "Print", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' The dialog stays open for the user to correct the range: only the end of
                        ' this handler sets OK (a button DialogResult of OK would close it under Mono
                        ' even when reset to None here).
                        DialogResult = DialogResult.None
                        Exit Sub
                    End If

                    Document.PrinterSettings.FromPage = FromPage
                    Document.PrinterSettings.ToPage = ToPage

                ' Odd and even selection only sets the starting page here. The OddPages and
                ' EvenPages properties stay readable by the caller after the dialog closes.
                Case OddPages
                    Document.PrinterSettings.FromPage = 1
                    Document.PrinterSettings.ToPage = MaximumPage

                Case EvenPages
                    ' For example, PagesCount 5 gives pages 2 through MaximumPage, while
                    ' PagesCount 1 starts at page 1.
                    If PagesCount < 2 Then 'Prevents a blank page from printing
                        Document.PrinterSettings.FromPage = 1
                    Else
                        Document.PrinterSettings.FromPage = 2
                    End If
                    Document.PrinterSettings.ToPage = MaximumPage
            End Select

            Document.PrinterSettings.PrinterName = cboPrinters.Text
            Document.PrinterSettings.Collate = Collate
            ' An empty copies box becomes 0 copies instead of a parse error. Non-numeric or
            ' out-of-range Short text throws and is handled below.
            If Not updnTests.Text.Trim = String.Empty Then
                TestCopies = Short.Parse(updnTests.Text)
            Else
                TestCopies = 0
            End If
            If Not updnKeys.Text.Trim = String.Empty Then
                KeyCopies = Short.Parse(updnKeys.Text)
            Else
                KeyCopies = 0
            End If
            ' Set last, so the dialog closes with OK only after every setting above has been
            ' written without an exception.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ' Keeps the dialog open after a failure, such as a parse error, so the user can
            ' correct the input.
            DialogResult = DialogResult.None
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult on a modal form closes it, and ShowDialog returns Cancel.
        ' PrinterSettings is left untouched.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub chkCollate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCollate.CheckedChanged
        Try
            ' The preview image and the Collate flag both follow the checkbox. The flag is only
            ' written here, so it reaches PrinterSettings.Collate only after the box has been
            ' toggled.
            If chkCollate.CheckState = CheckState.Checked Then
                picCollate.Image = picCollateImage.Image
                Collate = True
            Else
                picCollate.Image = picNotCollateImage.Image
                Collate = False
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four range buttons and recomputes every flag from the buttons'
    ''' current Checked states. The range text boxes and labels are enabled only while the
    ''' selected-pages option is checked.
    ''' </summary>
    Private Sub optPrintRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllPages.CheckedChanged, optPages.CheckedChanged, optOddPages.CheckedChanged, optEvenPages.CheckedChanged
        Try
            AllPages = CBool(optAllPages.Checked)
            If optPages.Checked Then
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
            OddPages = CBool(optOddPages.Checked)
            EvenPages = CBool(optEvenPages.Checked)
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub txtPages_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToPage.KeyPress, txtFromPage.KeyPress
        Try
            ' Lets digits and control keys such as Backspace through and discards all other
            ' keystrokes. Pasted text is not filtered here, so parsing in Print still has to cope
            ' with bad input.
            If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse Char.IsNumber(e.KeyChar) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

    Private Sub cboPrinters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinters.SelectedIndexChanged
        Try
            ' Only warns when the user changes the printer. The user's choice is still applied
            ' when Print is clicked.
            If Not cboPrinters.Text = Document.PrinterSettings.PrinterName Then
                MessageBox.Show("The printer selected is not the printer the document layout was based on which may affect the size and positioning of the document. It is recommended that you make your printer selection in the Page Setup dialog prior to sending the document to the printer.", "Printer Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
        End Try
    End Sub

#End Region

End Class
End Namespace
