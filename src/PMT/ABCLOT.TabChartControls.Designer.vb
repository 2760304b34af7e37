Namespace PMT
Partial Class ABCLOT
    Inherits System.Windows.Forms.Form

    Friend WithEvents OPLDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineOptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonModellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents fgKosten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
