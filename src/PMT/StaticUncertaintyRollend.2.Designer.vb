Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    Friend WithEvents SecondaryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents PrimaryGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents CVBox As TextBox
    Friend WithEvents CvLabel As Label
    Friend WithEvents NPbox As TextBox
    Friend WithEvents lblServicegrad As Label
    Friend WithEvents betaziel As TextBox
    Friend WithEvents HInput As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents SInput As TextBox
    Friend WithEvents lblLagerkosten As Label
    Friend WithEvents lblRuestkosten As Label
    Friend WithEvents OptimierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
