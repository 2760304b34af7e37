Namespace PMT
Partial Class KANBAN
    Inherits System.Windows.Forms.Form

    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
