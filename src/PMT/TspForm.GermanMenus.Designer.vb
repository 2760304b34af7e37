Namespace PMT
Partial Class TspForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FarthestInsertionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents NABox As System.Windows.Forms.TextBox
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFlowSVGToolstripmenuitem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
