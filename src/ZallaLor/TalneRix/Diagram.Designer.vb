Namespace ZallaLor.TalneRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Diagram
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents picDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents pnlStage As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Diagram))
        Me.picDiagram = New System.Windows.Forms.PictureBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlStage = New System.Windows.Forms.Panel
        Me.pnlStage.SuspendLayout()
        Me.SuspendLayout()
        '
        'picDiagram
        '
        Me.picDiagram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picDiagram.Image = CType(resources.GetObject("picDiagram.Image"), System.Drawing.Image)
        Me.picDiagram.Location = New System.Drawing.Point(0, 0)
        Me.picDiagram.Name = "picDiagram"
        Me.picDiagram.Size = New System.Drawing.Size(780, 520)
        Me.picDiagram.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDiagram.TabIndex = 0
        Me.picDiagram.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(688, 496)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = My.Resources.Resources.buttonClose
        '
        'pnlStage
        '
        Me.pnlStage.BackColor = System.Drawing.Color.White
        Me.pnlStage.Controls.Add(Me.btnClose)
        Me.pnlStage.Controls.Add(Me.picDiagram)
        Me.pnlStage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStage.Location = New System.Drawing.Point(0, 0)
        Me.pnlStage.Name = "pnlStage"
        Me.pnlStage.Size = New System.Drawing.Size(779, 528)
        Me.pnlStage.TabIndex = 2
        '
        'FDiagram
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(779, 528)
        Me.Controls.Add(Me.pnlStage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FDiagram"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = My.Resources.Resources.stringBigPicture
        Me.pnlStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
