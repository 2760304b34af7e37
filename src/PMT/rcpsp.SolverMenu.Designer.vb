Namespace PMT
Partial Class rcpsp
    Inherits System.Windows.Forms.Form

    Friend WithEvents VorgangsindexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineOptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProtokollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetzplanInNormalfolgeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ergeb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents fgkjr As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PomGantt2 As PMT.POMGantt
    Friend WithEvents lblAnzahlRessourcen As System.Windows.Forms.Label
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents NRBox As System.Windows.Forms.TextBox
    Friend WithEvents GanttanzeigeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
