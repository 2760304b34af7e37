Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Namespace PMT

    Partial Class flabgl
        Inherits System.Windows.Forms.Form

        Friend WithEvents BerechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents OptimierungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents OnlineOptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents GAMSResultEinlesenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PythonToolStripSeparator As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents PythonModellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents fgProt As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents list2 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents list1 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
        Friend WithEvents ZeitBox As System.Windows.Forms.TextBox
        Friend WithEvents TaktBox As System.Windows.Forms.TextBox
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents AddFlowSVGToolstripmenuitem As System.Windows.Forms.ToolStripMenuItem

    End Class

End Namespace
