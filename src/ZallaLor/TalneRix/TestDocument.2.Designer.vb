Namespace ZallaLor.TalneRix
Partial Class TestDocument
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents pnlDocViewLightLine2 As System.Windows.Forms.Panel
    Friend WithEvents pnlBarAnswerSheetView As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlHorizontalLineAnsSht1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDocViewHorizLine As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LabelDesignHeader As System.Windows.Forms.Label
    Friend WithEvents pnlDesignViewLineLight2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDesignViewDarkLine2 As System.Windows.Forms.Panel
End Class
End Namespace
