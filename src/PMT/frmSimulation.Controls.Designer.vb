Namespace PMT
Partial Class frmSimulation
    Inherits System.Windows.Forms.Form

    Friend WithEvents pbSimulation As System.Windows.Forms.PictureBox
    Friend WithEvents scrlSimulationV As System.Windows.Forms.VScrollBar
    Friend WithEvents scrlSimulationH As System.Windows.Forms.HScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents tbSpeed As System.Windows.Forms.TrackBar
    Friend WithEvents nudSimulationDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudResetStatisticsAt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents mnuContextSimulation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCopyReportToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSpeedColors As System.Windows.Forms.Panel
End Class
End Namespace
