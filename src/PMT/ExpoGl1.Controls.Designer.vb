Namespace PMT
Partial Class ExpoGl1
    Inherits System.Windows.Forms.Form

    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Durchschnitte2OrdnungBerechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer3 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents BinwidthPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinwidthMinus As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
