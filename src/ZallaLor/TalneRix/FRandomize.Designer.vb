Namespace ZallaLor.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRandomize
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkTestItems As System.Windows.Forms.CheckBox
    Friend WithEvents chkChoiceElements As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderElements As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkMatchElements As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkTestItems = New System.Windows.Forms.CheckBox
        Me.chkChoiceElements = New System.Windows.Forms.CheckBox
        Me.chkOrderElements = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkMatchElements = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(198, 156)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = My.Resources.Resources.buttonOK
        '
        'chkTestItems
        '
        Me.chkTestItems.Location = New System.Drawing.Point(16, 10)
        Me.chkTestItems.Name = "chkTestItems"
        Me.chkTestItems.Size = New System.Drawing.Size(323, 28)
        Me.chkTestItems.TabIndex = 1
        Me.chkTestItems.Text = My.Resources.Resources.comboBoxRandomizeSelectedTestItems
        '
        'chkChoiceElements
        '
        Me.chkChoiceElements.Location = New System.Drawing.Point(16, 42)
        Me.chkChoiceElements.Name = "chkChoiceElements"
        Me.chkChoiceElements.Size = New System.Drawing.Size(323, 28)
        Me.chkChoiceElements.TabIndex = 2
        Me.chkChoiceElements.Text = My.Resources.Resources.comboBoxRandomizeChoicesInMultipleChoice
        '
        'chkOrderElements
        '
        Me.chkOrderElements.Location = New System.Drawing.Point(16, 74)
        Me.chkOrderElements.Name = "chkOrderElements"
        Me.chkOrderElements.Size = New System.Drawing.Size(323, 28)
        Me.chkOrderElements.TabIndex = 3
        Me.chkOrderElements.Text = My.Resources.Resources.comboBoxRandomizeElementsInOrder
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(280, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = My.Resources.Resources.buttonCancel
        '
        'chkMatchElements
        '
        Me.chkMatchElements.Location = New System.Drawing.Point(16, 106)
        Me.chkMatchElements.Name = "chkMatchElements"
        Me.chkMatchElements.Size = New System.Drawing.Size(323, 28)
        Me.chkMatchElements.TabIndex = 5
        Me.chkMatchElements.Text = My.Resources.Resources.comboBoxRandomizeElementsInMatching
        '
        'FRandomize
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(365, 187)
        Me.Controls.Add(Me.chkMatchElements)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkOrderElements)
        Me.Controls.Add(Me.chkChoiceElements)
        Me.Controls.Add(Me.chkTestItems)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FRandomize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = My.Resources.Resources.stringRandomize
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
