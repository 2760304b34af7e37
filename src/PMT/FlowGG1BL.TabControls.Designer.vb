Namespace PMT
Partial Class FlowGG1BL
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents flexDaten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label1 As Label
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
