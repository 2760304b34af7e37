Namespace PMT
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuZoom25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSnapToGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGotoOrigin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAntialiasing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
