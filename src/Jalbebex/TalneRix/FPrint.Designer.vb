Namespace Jalbebex.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPrint
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpPrinter As System.Windows.Forms.GroupBox
    Friend WithEvents cboPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents grpCopies As System.Windows.Forms.GroupBox
    Friend WithEvents chkCollate As System.Windows.Forms.CheckBox
    Friend WithEvents picCollateImage As System.Windows.Forms.PictureBox
    Friend WithEvents picNotCollateImage As System.Windows.Forms.PictureBox
    Friend WithEvents picCollate As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents updnKeys As System.Windows.Forms.NumericUpDown
    Friend WithEvents updnTests As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllPages As System.Windows.Forms.RadioButton
    Friend WithEvents optPages As System.Windows.Forms.RadioButton
    Friend WithEvents optOddPages As System.Windows.Forms.RadioButton
    Friend WithEvents optEvenPages As System.Windows.Forms.RadioButton
    Friend WithEvents txtFromPage As System.Windows.Forms.TextBox
    Friend WithEvents txtToPage As System.Windows.Forms.TextBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfDocs As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfKeys As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FPrint))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.grpPrinter = New System.Windows.Forms.GroupBox
        Me.lblName = New System.Windows.Forms.Label
        Me.cboPrinters = New System.Windows.Forms.ComboBox
        Me.grpCopies = New System.Windows.Forms.GroupBox
        Me.picCollate = New System.Windows.Forms.PictureBox
        Me.chkCollate = New System.Windows.Forms.CheckBox
        Me.lblNumberOfDocs = New System.Windows.Forms.Label
        Me.lblNumberOfKeys = New System.Windows.Forms.Label
        Me.updnKeys = New System.Windows.Forms.NumericUpDown
        Me.updnTests = New System.Windows.Forms.NumericUpDown
        Me.picCollateImage = New System.Windows.Forms.PictureBox
        Me.picNotCollateImage = New System.Windows.Forms.PictureBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.txtToPage = New System.Windows.Forms.TextBox
        Me.txtFromPage = New System.Windows.Forms.TextBox
        Me.optEvenPages = New System.Windows.Forms.RadioButton
        Me.optOddPages = New System.Windows.Forms.RadioButton
        Me.optPages = New System.Windows.Forms.RadioButton
        Me.optAllPages = New System.Windows.Forms.RadioButton
        Me.grpPrinter.SuspendLayout()
        Me.grpCopies.SuspendLayout()
        CType(Me.updnKeys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updnTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(374, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(286, 224)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 22)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "Print"
        '
        'grpPrinter
        '
        Me.grpPrinter.Controls.Add(Me.lblName)
        Me.grpPrinter.Controls.Add(Me.cboPrinters)
        Me.grpPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPrinter.Location = New System.Drawing.Point(7, 6)
        Me.grpPrinter.Name = "grpPrinter"
        Me.grpPrinter.Size = New System.Drawing.Size(447, 53)
        Me.grpPrinter.TabIndex = 2
        Me.grpPrinter.TabStop = False
        Me.grpPrinter.Text = "Printer"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 22)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(40, 12)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'cboPrinters
        '
        Me.cboPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinters.Location = New System.Drawing.Point(51, 20)
        Me.cboPrinters.Name = "cboPrinters"
        Me.cboPrinters.Size = New System.Drawing.Size(389, 21)
        Me.cboPrinters.TabIndex = 1
        '
        'grpCopies
        '
        Me.grpCopies.Controls.Add(Me.picCollate)
        Me.grpCopies.Controls.Add(Me.chkCollate)
        Me.grpCopies.Controls.Add(Me.lblNumberOfDocs)
        Me.grpCopies.Controls.Add(Me.lblNumberOfKeys)
        Me.grpCopies.Controls.Add(Me.updnKeys)
        Me.grpCopies.Controls.Add(Me.updnTests)
        Me.grpCopies.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCopies.Location = New System.Drawing.Point(238, 64)
        Me.grpCopies.Name = "grpCopies"
        Me.grpCopies.Size = New System.Drawing.Size(217, 146)
        Me.grpCopies.TabIndex = 4
        Me.grpCopies.TabStop = False
        Me.grpCopies.Text = "Copies"
        '
        'picCollate
        '
        Me.picCollate.Enabled = False
        Me.picCollate.Image = CType(resources.GetObject("picCollate.Image"), System.Drawing.Image)
        Me.picCollate.Location = New System.Drawing.Point(24, 84)
        Me.picCollate.Name = "picCollate"
        Me.picCollate.Size = New System.Drawing.Size(100, 39)
        Me.picCollate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCollate.TabIndex = 18
        Me.picCollate.TabStop = False
        '
        'chkCollate
        '
        Me.chkCollate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCollate.Location = New System.Drawing.Point(152, 94)
        Me.chkCollate.Name = "chkCollate"
        Me.chkCollate.Size = New System.Drawing.Size(54, 17)
        Me.chkCollate.TabIndex = 4
        Me.chkCollate.Text = "Collate"
        '
        'lblNumberOfDocs
        '
        Me.lblNumberOfDocs.AutoSize = True
        Me.lblNumberOfDocs.Location = New System.Drawing.Point(8, 24)
        Me.lblNumberOfDocs.Name = "lblNumberOfDocs"
        Me.lblNumberOfDocs.Size = New System.Drawing.Size(120, 16)
        Me.lblNumberOfDocs.TabIndex = 0
        Me.lblNumberOfDocs.Text = "Number of Documents:"
        '
        'lblNumberOfKeys
        '
        Me.lblNumberOfKeys.AutoSize = True
        Me.lblNumberOfKeys.Location = New System.Drawing.Point(8, 54)
        Me.lblNumberOfKeys.Name = "lblNumberOfKeys"
        Me.lblNumberOfKeys.Size = New System.Drawing.Size(88, 16)
        Me.lblNumberOfKeys.TabIndex = 2
        Me.lblNumberOfKeys.Text = "Number of Keys:"
        '
        'updnKeys
        '
        Me.updnKeys.Location = New System.Drawing.Point(152, 52)
        Me.updnKeys.Name = "updnKeys"
        Me.updnKeys.Size = New System.Drawing.Size(57, 22)
        Me.updnKeys.TabIndex = 3
        Me.updnKeys.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'updnTests
        '
        Me.updnTests.Location = New System.Drawing.Point(152, 22)
        Me.updnTests.Name = "updnTests"
        Me.updnTests.Size = New System.Drawing.Size(57, 22)
        Me.updnTests.TabIndex = 1
        Me.updnTests.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'picCollateImage
        '
        Me.picCollateImage.Image = CType(resources.GetObject("picCollateImage.Image"), System.Drawing.Image)
        Me.picCollateImage.Location = New System.Drawing.Point(42, 224)
        Me.picCollateImage.Name = "picCollateImage"
        Me.picCollateImage.Size = New System.Drawing.Size(24, 30)
        Me.picCollateImage.TabIndex = 18
        Me.picCollateImage.TabStop = False
        Me.picCollateImage.Visible = False
        '
        'picNotCollateImage
        '
        Me.picNotCollateImage.Image = CType(resources.GetObject("picNotCollateImage.Image"), System.Drawing.Image)
        Me.picNotCollateImage.Location = New System.Drawing.Point(80, 224)
        Me.picNotCollateImage.Name = "picNotCollateImage"
        Me.picNotCollateImage.Size = New System.Drawing.Size(19, 27)
        Me.picNotCollateImage.TabIndex = 19
        Me.picNotCollateImage.TabStop = False
        Me.picNotCollateImage.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTo)
        Me.GroupBox1.Controls.Add(Me.lblFrom)
        Me.GroupBox1.Controls.Add(Me.txtToPage)
        Me.GroupBox1.Controls.Add(Me.txtFromPage)
        Me.GroupBox1.Controls.Add(Me.optEvenPages)
        Me.GroupBox1.Controls.Add(Me.optOddPages)
        Me.GroupBox1.Controls.Add(Me.optPages)
        Me.GroupBox1.Controls.Add(Me.optAllPages)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(10, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(219, 146)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print Range"
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Enabled = False
        Me.lblTo.Location = New System.Drawing.Point(156, 58)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(17, 16)
        Me.lblTo.TabIndex = 4
        Me.lblTo.Text = "to:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Enabled = False
        Me.lblFrom.Location = New System.Drawing.Point(80, 58)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(30, 16)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "from:"
        '
        'txtToPage
        '
        Me.txtToPage.Enabled = False
        Me.txtToPage.Location = New System.Drawing.Point(174, 56)
        Me.txtToPage.Name = "txtToPage"
        Me.txtToPage.Size = New System.Drawing.Size(34, 20)
        Me.txtToPage.TabIndex = 5
        Me.txtToPage.Text = ""
        '
        'txtFromPage
        '
        Me.txtFromPage.Enabled = False
        Me.txtFromPage.Location = New System.Drawing.Point(110, 56)
        Me.txtFromPage.Name = "txtFromPage"
        Me.txtFromPage.Size = New System.Drawing.Size(35, 20)
        Me.txtFromPage.TabIndex = 3
        Me.txtFromPage.Text = ""
        '
        'optEvenPages
        '
        Me.optEvenPages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optEvenPages.Location = New System.Drawing.Point(14, 112)
        Me.optEvenPages.Name = "optEvenPages"
        Me.optEvenPages.Size = New System.Drawing.Size(84, 24)
        Me.optEvenPages.TabIndex = 7
        Me.optEvenPages.Text = "Even Pages"
        '
        'optOddPages
        '
        Me.optOddPages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optOddPages.Location = New System.Drawing.Point(14, 82)
        Me.optOddPages.Name = "optOddPages"
        Me.optOddPages.Size = New System.Drawing.Size(81, 24)
        Me.optOddPages.TabIndex = 6
        Me.optOddPages.Text = "Odd Pages"
        '
        'optPages
        '
        Me.optPages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optPages.Location = New System.Drawing.Point(14, 52)
        Me.optPages.Name = "optPages"
        Me.optPages.Size = New System.Drawing.Size(57, 24)
        Me.optPages.TabIndex = 1
        Me.optPages.Text = "Pages"
        '
        'optAllPages
        '
        Me.optAllPages.Checked = True
        Me.optAllPages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllPages.Location = New System.Drawing.Point(14, 22)
        Me.optAllPages.Name = "optAllPages"
        Me.optAllPages.Size = New System.Drawing.Size(75, 24)
        Me.optAllPages.TabIndex = 0
        Me.optAllPages.TabStop = True
        Me.optAllPages.Text = "All Pages"
        '
        'FPrint
        '
        Me.AcceptButton = Me.btnPrint
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(464, 261)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.picNotCollateImage)
        Me.Controls.Add(Me.picCollateImage)
        Me.Controls.Add(Me.grpPrinter)
        Me.Controls.Add(Me.grpCopies)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print"
        Me.grpPrinter.ResumeLayout(False)
        Me.grpCopies.ResumeLayout(False)
        CType(Me.updnKeys, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
