Namespace Jalbebex.TalneRix
Partial Class FSpellCheck
  Inherits System.Windows.Forms.Form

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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents btnIgnore As System.Windows.Forms.Button
  Friend WithEvents btnIgnoreAll As System.Windows.Forms.Button
  Friend WithEvents btnAdd As System.Windows.Forms.Button
  Friend WithEvents btnChange As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents lstSuggestions As System.Windows.Forms.ListBox
  Friend WithEvents lblSuggestions As System.Windows.Forms.Label
  Friend WithEvents cboDictionaries As System.Windows.Forms.ComboBox
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents lblCheck As System.Windows.Forms.Label
  Friend WithEvents lblDictionaries As System.Windows.Forms.Label
  Friend WithEvents btnResume As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents pnlRichTextBox As System.Windows.Forms.Panel
  Friend WithEvents txtCheck As System.Windows.Forms.RichTextBox
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lstSuggestions = New System.Windows.Forms.ListBox
    Me.btnIgnore = New System.Windows.Forms.Button
    Me.btnIgnoreAll = New System.Windows.Forms.Button
    Me.btnAdd = New System.Windows.Forms.Button
    Me.btnChange = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnResume = New System.Windows.Forms.Button
    Me.lblSuggestions = New System.Windows.Forms.Label
    Me.cboDictionaries = New System.Windows.Forms.ComboBox
    Me.lblDictionaries = New System.Windows.Forms.Label
    Me.lblCheck = New System.Windows.Forms.Label
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
    Me.btnHelp = New System.Windows.Forms.Button
    Me.pnlRichTextBox = New System.Windows.Forms.Panel
    Me.txtCheck = New System.Windows.Forms.RichTextBox
    Me.pnlRichTextBox.SuspendLayout()
    Me.SuspendLayout()
    '
    'lstSuggestions
    '
    Me.lstSuggestions.IntegralHeight = False
    Me.lstSuggestions.Location = New System.Drawing.Point(6, 120)
    Me.lstSuggestions.Name = "lstSuggestions"
    Me.lstSuggestions.ScrollAlwaysVisible = True
    Me.lstSuggestions.Size = New System.Drawing.Size(311, 80)
    Me.lstSuggestions.TabIndex = 1
    '
    'btnIgnore
    '
    Me.btnIgnore.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnIgnore.Location = New System.Drawing.Point(330, 20)
    Me.btnIgnore.Name = "btnIgnore"
    Me.btnIgnore.Size = New System.Drawing.Size(97, 22)
    Me.btnIgnore.TabIndex = 2
    Me.btnIgnore.Text = "&Ignore Once"
    '
    'btnIgnoreAll
    '
    Me.btnIgnoreAll.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnIgnoreAll.Location = New System.Drawing.Point(330, 50)
    Me.btnIgnoreAll.Name = "btnIgnoreAll"
    Me.btnIgnoreAll.Size = New System.Drawing.Size(97, 22)
    Me.btnIgnoreAll.TabIndex = 3
    Me.btnIgnoreAll.Text = "I&gnore All"
    '
    'btnAdd
    '
    Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnAdd.Location = New System.Drawing.Point(330, 78)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(97, 22)
    Me.btnAdd.TabIndex = 4
    Me.btnAdd.Text = "&Add to Dictionary"
    '
    'btnChange
    '
    Me.btnChange.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnChange.Location = New System.Drawing.Point(330, 108)
    Me.btnChange.Name = "btnChange"
    Me.btnChange.Size = New System.Drawing.Size(97, 22)
    Me.btnChange.TabIndex = 5
    Me.btnChange.Text = "&Change"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(248, 242)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(90, 22)
    Me.btnCancel.TabIndex = 9
    Me.btnCancel.Text = "Cancel"
    '
    'btnResume
    '
    Me.btnResume.Enabled = False
    Me.btnResume.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnResume.Location = New System.Drawing.Point(330, 136)
    Me.btnResume.Name = "btnResume"
    Me.btnResume.Size = New System.Drawing.Size(97, 22)
    Me.btnResume.TabIndex = 7
    Me.btnResume.Text = "&Resume"
    '
    'lblSuggestions
    '
    Me.lblSuggestions.AutoSize = True
    Me.lblSuggestions.Location = New System.Drawing.Point(4, 104)
    Me.lblSuggestions.Name = "lblSuggestions"
    Me.lblSuggestions.Size = New System.Drawing.Size(70, 16)
    Me.lblSuggestions.TabIndex = 10
    Me.lblSuggestions.Text = "Suggestions:"
    '
    'cboDictionaries
    '
    Me.cboDictionaries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboDictionaries.Location = New System.Drawing.Point(121, 208)
    Me.cboDictionaries.Name = "cboDictionaries"
    Me.cboDictionaries.Size = New System.Drawing.Size(197, 21)
    Me.cboDictionaries.TabIndex = 8
    '
    'lblDictionaries
    '
    Me.lblDictionaries.AutoSize = True
    Me.lblDictionaries.Location = New System.Drawing.Point(4, 210)
    Me.lblDictionaries.Name = "lblDictionaries"
    Me.lblDictionaries.Size = New System.Drawing.Size(111, 16)
    Me.lblDictionaries.TabIndex = 12
    Me.lblDictionaries.Text = "Dictionary Language:"
    '
    'lblCheck
    '
    Me.lblCheck.AutoSize = True
    Me.lblCheck.BackColor = System.Drawing.Color.Transparent
    Me.lblCheck.Location = New System.Drawing.Point(4, 4)
    Me.lblCheck.Name = "lblCheck"
    Me.lblCheck.Size = New System.Drawing.Size(29, 16)
    Me.lblCheck.TabIndex = 13
    Me.lblCheck.Text = "Text:"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(343, 242)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(90, 22)
    Me.btnHelp.TabIndex = 10
    Me.btnHelp.Text = "Help"
    '
    'pnlRichTextBox
    '
    Me.pnlRichTextBox.BackColor = System.Drawing.SystemColors.Highlight
    Me.pnlRichTextBox.Controls.Add(Me.txtCheck)
    Me.pnlRichTextBox.DockPadding.All = 1
    Me.pnlRichTextBox.Location = New System.Drawing.Point(6, 20)
    Me.pnlRichTextBox.Name = "pnlRichTextBox"
    Me.pnlRichTextBox.Size = New System.Drawing.Size(311, 80)
    Me.pnlRichTextBox.TabIndex = 14
    '
    'txtCheck
    '
    Me.txtCheck.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtCheck.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtCheck.Font = MUtilities.GetDefaultInterfaceFont(9.75!)
    Me.txtCheck.Location = New System.Drawing.Point(1, 1)
    Me.txtCheck.Name = "txtCheck"
    Me.txtCheck.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
    Me.txtCheck.Size = New System.Drawing.Size(309, 78)
    Me.txtCheck.TabIndex = 1
    Me.txtCheck.Text = "RichTextBox1"
    '
    'FSpellCheck
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(440, 270)
    Me.Controls.Add(Me.pnlRichTextBox)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.lblCheck)
    Me.Controls.Add(Me.lblDictionaries)
    Me.Controls.Add(Me.lblSuggestions)
    Me.Controls.Add(Me.cboDictionaries)
    Me.Controls.Add(Me.btnResume)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnChange)
    Me.Controls.Add(Me.btnAdd)
    Me.Controls.Add(Me.btnIgnoreAll)
    Me.Controls.Add(Me.btnIgnore)
    Me.Controls.Add(Me.lstSuggestions)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpButton = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FSpellCheck"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Check Spelling"
    Me.pnlRichTextBox.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
End Namespace
