Namespace PMT
Partial Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblReplikationen As Label
    Friend WithEvents RepBox As TextBox
    Friend WithEvents VerfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SilverMealToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StückkostenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GesamtkostenverfahrenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProtokollToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProtokollToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GroffToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LUCNenner As CheckBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents fgProt As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
End Class
End Namespace
