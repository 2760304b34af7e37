Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form

    Friend WithEvents NPbox As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GanttChartSpeichernToolStripMenuItemSVG As ToolStripMenuItem
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GanttChartkopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GanttChartdruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ZeichenVergrößernToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
