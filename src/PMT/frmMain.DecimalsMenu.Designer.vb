Namespace PMT
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents AnzahlDerNachkommastellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmountOfDecimals7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowCaptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents mnuGlassEffect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRelocateBuffers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLocateBuffersAutomatically As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveAs As System.Windows.Forms.SaveFileDialog
End Class
End Namespace
