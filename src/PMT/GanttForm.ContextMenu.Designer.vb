Namespace PMT
Partial Class GanttForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainContextMenu As ContextMenuStrip
    Private WithEvents GanttChartkopierenToolStripMenuItem As ToolStripMenuItem
    Private WithEvents GanttChartdruckenToolStripMenuItem As ToolStripMenuItem
    Private WithEvents GanttChartLatexToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ZeichenVergrößernToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ZeichenVerkleinernToolStripMenuItem As ToolStripMenuItem
    Private WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Private WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Private WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Private WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
