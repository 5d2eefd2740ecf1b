Namespace Jalbebex.TalneRix
Partial Class UItemOrder
    Inherits Jalbebex.TalneRix.UItemList

#Region "Windows Form Designer generated code "

    ' The List editor's controls come from UItemList; this adds an order box on each item row.
    Friend WithEvents txtOrder1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder2 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder3 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder4 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder5 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder6 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder7 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder8 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder9 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder10 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder11 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder12 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder13 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder14 As System.Windows.Forms.TextBox
    Friend WithEvents txtOrder15 As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtOrder1 = New System.Windows.Forms.TextBox
        Me.txtOrder2 = New System.Windows.Forms.TextBox
        Me.txtOrder3 = New System.Windows.Forms.TextBox
        Me.txtOrder4 = New System.Windows.Forms.TextBox
        Me.txtOrder5 = New System.Windows.Forms.TextBox
        Me.txtOrder6 = New System.Windows.Forms.TextBox
        Me.txtOrder7 = New System.Windows.Forms.TextBox
        Me.txtOrder8 = New System.Windows.Forms.TextBox
        Me.txtOrder9 = New System.Windows.Forms.TextBox
        Me.txtOrder10 = New System.Windows.Forms.TextBox
        Me.txtOrder11 = New System.Windows.Forms.TextBox
        Me.txtOrder12 = New System.Windows.Forms.TextBox
        Me.txtOrder13 = New System.Windows.Forms.TextBox
        Me.txtOrder14 = New System.Windows.Forms.TextBox
        Me.txtOrder15 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtOrder1
        '
        Me.txtOrder1.BackColor = System.Drawing.Color.White
        Me.txtOrder1.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder1.ForeColor = System.Drawing.Color.Red
        Me.txtOrder1.Location = New System.Drawing.Point(52, 85)
        Me.txtOrder1.MaxLength = 3
        Me.txtOrder1.Name = "txtOrder1"
        Me.txtOrder1.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder1.TabIndex = 101
        Me.txtOrder1.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder1, "Order")
        '
        'txtOrder2
        '
        Me.txtOrder2.BackColor = System.Drawing.Color.White
        Me.txtOrder2.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder2.ForeColor = System.Drawing.Color.Red
        Me.txtOrder2.Location = New System.Drawing.Point(52, 112)
        Me.txtOrder2.MaxLength = 3
        Me.txtOrder2.Name = "txtOrder2"
        Me.txtOrder2.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder2.TabIndex = 102
        Me.txtOrder2.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder2, "Order")
        '
        'txtOrder3
        '
        Me.txtOrder3.BackColor = System.Drawing.Color.White
        Me.txtOrder3.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder3.ForeColor = System.Drawing.Color.Red
        Me.txtOrder3.Location = New System.Drawing.Point(52, 140)
        Me.txtOrder3.MaxLength = 3
        Me.txtOrder3.Name = "txtOrder3"
        Me.txtOrder3.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder3.TabIndex = 103
        Me.txtOrder3.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder3, "Order")
        '
        'txtOrder4
        '
        Me.txtOrder4.BackColor = System.Drawing.Color.White
        Me.txtOrder4.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder4.ForeColor = System.Drawing.Color.Red
        Me.txtOrder4.Location = New System.Drawing.Point(52, 168)
        Me.txtOrder4.MaxLength = 3
        Me.txtOrder4.Name = "txtOrder4"
        Me.txtOrder4.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder4.TabIndex = 104
        Me.txtOrder4.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder4, "Order")
        '
        'txtOrder5
        '
        Me.txtOrder5.BackColor = System.Drawing.Color.White
        Me.txtOrder5.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder5.ForeColor = System.Drawing.Color.Red
        Me.txtOrder5.Location = New System.Drawing.Point(52, 196)
        Me.txtOrder5.MaxLength = 3
        Me.txtOrder5.Name = "txtOrder5"
        Me.txtOrder5.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder5.TabIndex = 105
        Me.txtOrder5.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder5, "Order")
        '
        'txtOrder6
        '
        Me.txtOrder6.BackColor = System.Drawing.Color.White
        Me.txtOrder6.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder6.ForeColor = System.Drawing.Color.Red
        Me.txtOrder6.Location = New System.Drawing.Point(52, 224)
        Me.txtOrder6.MaxLength = 3
        Me.txtOrder6.Name = "txtOrder6"
        Me.txtOrder6.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder6.TabIndex = 106
        Me.txtOrder6.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder6, "Order")
        '
        'txtOrder7
        '
        Me.txtOrder7.BackColor = System.Drawing.Color.White
        Me.txtOrder7.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder7.ForeColor = System.Drawing.Color.Red
        Me.txtOrder7.Location = New System.Drawing.Point(52, 252)
        Me.txtOrder7.MaxLength = 3
        Me.txtOrder7.Name = "txtOrder7"
        Me.txtOrder7.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder7.TabIndex = 107
        Me.txtOrder7.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder7, "Order")
        '
        'txtOrder8
        '
        Me.txtOrder8.BackColor = System.Drawing.Color.White
        Me.txtOrder8.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder8.ForeColor = System.Drawing.Color.Red
        Me.txtOrder8.Location = New System.Drawing.Point(52, 280)
        Me.txtOrder8.MaxLength = 3
        Me.txtOrder8.Name = "txtOrder8"
        Me.txtOrder8.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder8.TabIndex = 108
        Me.txtOrder8.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder8, "Order")
        '
        'txtOrder9
        '
        Me.txtOrder9.BackColor = System.Drawing.Color.White
        Me.txtOrder9.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder9.ForeColor = System.Drawing.Color.Red
        Me.txtOrder9.Location = New System.Drawing.Point(52, 308)
        Me.txtOrder9.MaxLength = 3
        Me.txtOrder9.Name = "txtOrder9"
        Me.txtOrder9.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder9.TabIndex = 109
        Me.txtOrder9.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder9, "Order")
        '
        'txtOrder10
        '
        Me.txtOrder10.BackColor = System.Drawing.Color.White
        Me.txtOrder10.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder10.ForeColor = System.Drawing.Color.Red
        Me.txtOrder10.Location = New System.Drawing.Point(52, 336)
        Me.txtOrder10.MaxLength = 3
        Me.txtOrder10.Name = "txtOrder10"
        Me.txtOrder10.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder10.TabIndex = 110
        Me.txtOrder10.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder10, "Order")
        '
        'txtOrder11
        '
        Me.txtOrder11.BackColor = System.Drawing.Color.White
        Me.txtOrder11.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder11.ForeColor = System.Drawing.Color.Red
        Me.txtOrder11.Location = New System.Drawing.Point(52, 364)
        Me.txtOrder11.MaxLength = 3
        Me.txtOrder11.Name = "txtOrder11"
        Me.txtOrder11.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder11.TabIndex = 111
        Me.txtOrder11.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder11, "Order")
        '
        'txtOrder12
        '
        Me.txtOrder12.BackColor = System.Drawing.Color.White
        Me.txtOrder12.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder12.ForeColor = System.Drawing.Color.Red
        Me.txtOrder12.Location = New System.Drawing.Point(52, 392)
        Me.txtOrder12.MaxLength = 3
        Me.txtOrder12.Name = "txtOrder12"
        Me.txtOrder12.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder12.TabIndex = 112
        Me.txtOrder12.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder12, "Order")
        '
        'txtOrder13
        '
        Me.txtOrder13.BackColor = System.Drawing.Color.White
        Me.txtOrder13.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder13.ForeColor = System.Drawing.Color.Red
        Me.txtOrder13.Location = New System.Drawing.Point(52, 420)
        Me.txtOrder13.MaxLength = 3
        Me.txtOrder13.Name = "txtOrder13"
        Me.txtOrder13.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder13.TabIndex = 113
        Me.txtOrder13.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder13, "Order")
        '
        'txtOrder14
        '
        Me.txtOrder14.BackColor = System.Drawing.Color.White
        Me.txtOrder14.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder14.ForeColor = System.Drawing.Color.Red
        Me.txtOrder14.Location = New System.Drawing.Point(52, 448)
        Me.txtOrder14.MaxLength = 3
        Me.txtOrder14.Name = "txtOrder14"
        Me.txtOrder14.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder14.TabIndex = 114
        Me.txtOrder14.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder14, "Order")
        '
        'txtOrder15
        '
        Me.txtOrder15.BackColor = System.Drawing.Color.White
        Me.txtOrder15.Font = Jalbebex.TalneRix.MUtilities.GetDefaultInterfaceFont(9.75!)
        Me.txtOrder15.ForeColor = System.Drawing.Color.Red
        Me.txtOrder15.Location = New System.Drawing.Point(52, 476)
        Me.txtOrder15.MaxLength = 3
        Me.txtOrder15.Name = "txtOrder15"
        Me.txtOrder15.Size = New System.Drawing.Size(32, 22)
        Me.txtOrder15.TabIndex = 115
        Me.txtOrder15.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOrder15, "Order")
        '
        'UItemOrder
        '
        Me.Controls.Add(Me.txtOrder1)
        Me.Controls.Add(Me.txtOrder2)
        Me.Controls.Add(Me.txtOrder3)
        Me.Controls.Add(Me.txtOrder4)
        Me.Controls.Add(Me.txtOrder5)
        Me.Controls.Add(Me.txtOrder6)
        Me.Controls.Add(Me.txtOrder7)
        Me.Controls.Add(Me.txtOrder8)
        Me.Controls.Add(Me.txtOrder9)
        Me.Controls.Add(Me.txtOrder10)
        Me.Controls.Add(Me.txtOrder11)
        Me.Controls.Add(Me.txtOrder12)
        Me.Controls.Add(Me.txtOrder13)
        Me.Controls.Add(Me.txtOrder14)
        Me.Controls.Add(Me.txtOrder15)
        Me.Name = "UItemOrder"
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
