Namespace PMT
Partial Class flabgl
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As Windows.Forms.TabControl
    Friend WithEvents TabPage2 As Windows.Forms.TabPage
    Friend WithEvents ContextMenuStrip3 As Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As Windows.Forms.ContextMenuStrip
    Friend WithEvents DruckenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage1 As Windows.Forms.TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
End Class
End Namespace
