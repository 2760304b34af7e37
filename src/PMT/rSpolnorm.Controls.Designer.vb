Namespace PMT
Partial Class rSpolnorm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ML As System.Windows.Forms.TextBox
    Friend WithEvents SvR As System.Windows.Forms.TextBox
    Friend WithEvents lblEvonD As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EvR As System.Windows.Forms.TextBox
    Friend WithEvents txtNiveau As System.Windows.Forms.TextBox
    Friend WithEvents txtZyklus As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkNiveau As System.Windows.Forms.CheckBox
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
End Class
End Namespace
