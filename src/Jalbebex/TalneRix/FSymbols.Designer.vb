Namespace Jalbebex.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSymbols
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents picGrid As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtSelection As System.Windows.Forms.TextBox
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents cboCharacterSets As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroupBy As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FSymbols))
        Me.btnOK = New System.Windows.Forms.Button
        Me.picGrid = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtSelection = New System.Windows.Forms.TextBox
        Me.lblSelected = New System.Windows.Forms.Label
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboCharacterSets = New System.Windows.Forms.ComboBox
        Me.lblGroupBy = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(434, 296)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Insert"
        Me.ToolTips.SetToolTip(Me.btnOK, "Insert Selected Symbols")
        '
        'picGrid
        '
        Me.picGrid.BackColor = System.Drawing.Color.White
        Me.picGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.picGrid.Location = New System.Drawing.Point(0, 0)
        Me.picGrid.Name = "picGrid"
        Me.picGrid.Size = New System.Drawing.Size(603, 241)
        Me.picGrid.TabIndex = 3
        Me.picGrid.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(516, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'txtSelection
        '
        Me.txtSelection.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtSelection.Font = MUtilities.GetDefaultInterfaceFont(14.25!)
        Me.txtSelection.Location = New System.Drawing.Point(358, 251)
        Me.txtSelection.MaxLength = 25
        Me.txtSelection.Name = "txtSelection"
        Me.txtSelection.Size = New System.Drawing.Size(233, 29)
        Me.txtSelection.TabIndex = 5
        Me.txtSelection.Text = ""
        Me.ToolTips.SetToolTip(Me.txtSelection, "Selected Symbols")
        '
        'lblSelected
        '
        Me.lblSelected.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(256, 257)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(98, 16)
        Me.lblSelected.TabIndex = 6
        Me.lblSelected.Text = "Selected Symbols:"
        '
        'cboCharacterSets
        '
        Me.cboCharacterSets.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cboCharacterSets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharacterSets.Location = New System.Drawing.Point(76, 253)
        Me.cboCharacterSets.Name = "cboCharacterSets"
        Me.cboCharacterSets.Size = New System.Drawing.Size(121, 21)
        Me.cboCharacterSets.TabIndex = 7
        '
        'lblGroupBy
        '
        Me.lblGroupBy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblGroupBy.Location = New System.Drawing.Point(16, 256)
        Me.lblGroupBy.Name = "lblGroupBy"
        Me.lblGroupBy.Size = New System.Drawing.Size(58, 21)
        Me.lblGroupBy.TabIndex = 8
        Me.lblGroupBy.Text = "Group By:"
        '
        'FSymbols
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(603, 324)
        Me.Controls.Add(Me.lblGroupBy)
        Me.Controls.Add(Me.cboCharacterSets)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.txtSelection)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.picGrid)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSymbols"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Symbols"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
