Namespace PMT
Partial Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSunten As System.Windows.Forms.TextBox
    Friend WithEvents NichtidentischeLagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lagerdaten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Chart3 As C1.Win.C1Chart.C1Chart
    Friend WithEvents ResetKostengraphikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KostenfunktionKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGG1 As System.Windows.Forms.Button
    Friend WithEvents UserInfo As System.Windows.Forms.TextBox
    Friend WithEvents GG1Daten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents BerechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
