Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form Designer generierter Code"
    Friend WithEvents AddflowPrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartContextMenu As Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents TexClipboardMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelSaveMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents EarliestStartMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents LatestStartMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BothMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttContextMenu As Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttSaveMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttCopyMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents GanttPrintMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstSeparator As Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomInMenuItem As Windows.Forms.ToolStripMenuItem
#End Region
End Class
End Namespace
