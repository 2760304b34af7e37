Namespace PMT
Partial Class Ablauf
    Inherits System.Windows.Forms.Form

    Friend WithEvents GanttChartSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GanttChartdruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip

    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZeichenVerkleinernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel

    Friend WithEvents radHodgson As RadioButton
    Friend WithEvents radLiefertermin As RadioButton
    Friend WithEvents radFCFS As RadioButton
End Class
End Namespace
