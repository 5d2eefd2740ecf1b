Namespace Jalbebex.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FOptions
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
    'Do not modify it using the code editor.
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tabStartPage As System.Windows.Forms.TabPage
    Friend WithEvents chkStartPage As System.Windows.Forms.CheckBox
    Friend WithEvents tabBackup As System.Windows.Forms.TabPage
    Friend WithEvents lblBackupInterval As System.Windows.Forms.Label
    Friend WithEvents cboBackupInterval As System.Windows.Forms.ComboBox
    Friend WithEvents tabAlternateLettering As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optStandard As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents optAlternate2 As System.Windows.Forms.RadioButton
    Friend WithEvents optAlternate1 As System.Windows.Forms.RadioButton
    Friend WithEvents optAlternate3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabStartPage = New System.Windows.Forms.TabPage
        Me.chkStartPage = New System.Windows.Forms.CheckBox
        Me.tabBackup = New System.Windows.Forms.TabPage
        Me.cboBackupInterval = New System.Windows.Forms.ComboBox
        Me.lblBackupInterval = New System.Windows.Forms.Label
        Me.tabAlternateLettering = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.optAlternate3 = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optAlternate2 = New System.Windows.Forms.RadioButton
        Me.optAlternate1 = New System.Windows.Forms.RadioButton
        Me.optStandard = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnHelp = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tabStartPage.SuspendLayout()
        Me.tabBackup.SuspendLayout()
        Me.tabAlternateLettering.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(150, 253)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 21)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(230, 253)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 21)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabStartPage)
        Me.TabControl1.Controls.Add(Me.tabBackup)
        Me.TabControl1.Controls.Add(Me.tabAlternateLettering)
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(384, 237)
        Me.TabControl1.TabIndex = 7
        Me.TabControl1.TabStop = False
        '
        'tabStartPage
        '
        Me.tabStartPage.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabStartPage.Controls.Add(Me.chkStartPage)
        Me.tabStartPage.Location = New System.Drawing.Point(4, 22)
        Me.tabStartPage.Name = "tabStartPage"
        Me.tabStartPage.Size = New System.Drawing.Size(376, 211)
        Me.tabStartPage.TabIndex = 2
        Me.tabStartPage.Text = "Start Page"
        '
        'chkStartPage
        '
        Me.chkStartPage.Checked = True
        Me.chkStartPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStartPage.Location = New System.Drawing.Point(108, 77)
        Me.chkStartPage.Name = "chkStartPage"
        Me.chkStartPage.Size = New System.Drawing.Size(177, 22)
        Me.chkStartPage.TabIndex = 0
        Me.chkStartPage.Text = "Show Start Page at start-up."
        '
        'tabBackup
        '
        Me.tabBackup.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabBackup.Controls.Add(Me.cboBackupInterval)
        Me.tabBackup.Controls.Add(Me.lblBackupInterval)
        Me.tabBackup.Location = New System.Drawing.Point(4, 22)
        Me.tabBackup.Name = "tabBackup"
        Me.tabBackup.Size = New System.Drawing.Size(376, 211)
        Me.tabBackup.TabIndex = 3
        Me.tabBackup.Text = "Backup"
        '
        'cboBackupInterval
        '
        Me.cboBackupInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackupInterval.Location = New System.Drawing.Point(178, 78)
        Me.cboBackupInterval.Name = "cboBackupInterval"
        Me.cboBackupInterval.Size = New System.Drawing.Size(88, 21)
        Me.cboBackupInterval.TabIndex = 1
        '
        'lblBackupInterval
        '
        Me.lblBackupInterval.Location = New System.Drawing.Point(90, 81)
        Me.lblBackupInterval.Name = "lblBackupInterval"
        Me.lblBackupInterval.Size = New System.Drawing.Size(100, 16)
        Me.lblBackupInterval.TabIndex = 0
        Me.lblBackupInterval.Text = "Backup Interval:"
        '
        'tabAlternateLettering
        '
        Me.tabAlternateLettering.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tabAlternateLettering.Controls.Add(Me.GroupBox1)
        Me.tabAlternateLettering.Controls.Add(Me.Label2)
        Me.tabAlternateLettering.Location = New System.Drawing.Point(4, 22)
        Me.tabAlternateLettering.Name = "tabAlternateLettering"
        Me.tabAlternateLettering.Size = New System.Drawing.Size(376, 211)
        Me.tabAlternateLettering.TabIndex = 4
        Me.tabAlternateLettering.Text = "Multiple Choice Lettering"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.optAlternate3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optAlternate2)
        Me.GroupBox1.Controls.Add(Me.optAlternate1)
        Me.GroupBox1.Controls.Add(Me.optStandard)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(347, 151)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(120, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 16)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "FGHJK"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(120, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "ABCDE"
        '
        'optAlternate3
        '
        Me.optAlternate3.Location = New System.Drawing.Point(22, 120)
        Me.optAlternate3.Name = "optAlternate3"
        Me.optAlternate3.Size = New System.Drawing.Size(104, 16)
        Me.optAlternate3.TabIndex = 12
        Me.optAlternate3.Text = "Alternate III"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(120, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "ABCDEF"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(120, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "FGHJ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "ABCD"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(120, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "GHIJKL"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "ABCDEF"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ABCDEF"
        '
        'optAlternate2
        '
        Me.optAlternate2.Location = New System.Drawing.Point(22, 87)
        Me.optAlternate2.Name = "optAlternate2"
        Me.optAlternate2.Size = New System.Drawing.Size(104, 16)
        Me.optAlternate2.TabIndex = 5
        Me.optAlternate2.Text = "Alternate II"
        '
        'optAlternate1
        '
        Me.optAlternate1.Location = New System.Drawing.Point(22, 54)
        Me.optAlternate1.Name = "optAlternate1"
        Me.optAlternate1.Size = New System.Drawing.Size(104, 16)
        Me.optAlternate1.TabIndex = 4
        Me.optAlternate1.Text = "Alternate I"
        '
        'optStandard
        '
        Me.optStandard.Checked = True
        Me.optStandard.Location = New System.Drawing.Point(22, 21)
        Me.optStandard.Name = "optStandard"
        Me.optStandard.Size = New System.Drawing.Size(104, 16)
        Me.optStandard.TabIndex = 3
        Me.optStandard.TabStop = True
        Me.optStandard.Text = "Standard"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(15, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(352, 35)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Note: Alternate multiple choice lettering formats are provided to comply with the" & _
            " range of school district requirements for test design."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HelpProvider1.SetHelpNavigator(Me.btnHelp, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "")
        Me.btnHelp.Location = New System.Drawing.Point(310, 253)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(75, 21)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "&Help"
        '
        'FOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(394, 282)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FOptions"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.tabStartPage.ResumeLayout(False)
        Me.tabBackup.ResumeLayout(False)
        Me.tabAlternateLettering.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
