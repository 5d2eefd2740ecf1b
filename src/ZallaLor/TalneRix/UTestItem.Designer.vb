Namespace ZallaLor.TalneRix
Partial Class UTestItem

#Region "Windows Form Designer generated code"
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'UTestItem
        '
        Me.SuspendLayout()
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.DoubleBuffered = True
        Me.Name = "UTestItem"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(654, 218)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
