Namespace PMT
Partial Class GanttForm
    Inherits System.Windows.Forms.Form


    Friend WithEvents LängsteOperationszeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzahlDirekterNachfolgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtPufferzeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KapazitätsbedarfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtanzahlAllerNachfolgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdWeiter As System.Windows.Forms.Button
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GanttChartSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
