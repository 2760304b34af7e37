Namespace PMT
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuSelectAllStations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents scrlVertical As VScrollBar
    Friend WithEvents scrlHorizontal As HScrollBar
    Friend WithEvents RefreshTimer As Timer
    Friend WithEvents statusLabelMouseWorldCoord As ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents mnuContext As ContextMenuStrip
    Friend WithEvents mnuContextDelete As ToolStripMenuItem
    Friend WithEvents comboZoom As ToolStripComboBox
    Friend WithEvents pbADSystem As PictureBox
    Friend WithEvents mnuDelete As ToolStripMenuItem
    Friend WithEvents mnuSelectAllBuffers As ToolStripMenuItem
    Friend WithEvents AnsichtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
