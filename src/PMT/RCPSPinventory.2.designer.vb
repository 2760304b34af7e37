Namespace PMT
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Friend WithEvents LängsteOperationszeitToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzahlDirekterNachfolgerToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtPufferzeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KapazitätsbedarfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GesamtanzahlAllerNachfolgerToolStripMenuItemalt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

End Class
End Namespace
