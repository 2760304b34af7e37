Namespace PMT
Partial Class Inst1
    Inherits System.Windows.Forms.Form

    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label4 As Label
    Friend WithEvents cVorbox As TextBox
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
End Class
End Namespace
