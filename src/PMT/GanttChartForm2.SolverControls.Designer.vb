Namespace PMT
Partial Class GanttChartForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents deltabox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AMPLDateilokalErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AMPLDateiNeosErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineOptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PythonToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PythonModellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tabNachfrage As System.Windows.Forms.TabPage
    Friend WithEvents glsys As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tabKosten As System.Windows.Forms.TabPage
    Friend WithEvents fgKosten As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OptionenToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtokollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManuelleProduktauswahlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttChartSpeichernToolStripMenuItemSVG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenMitLösungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GAMSDateiErzeugenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
