Namespace PMT
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents EinfügenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents RückgängigToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WiederherstellenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuGotoSelection As ToolStripMenuItem
    Friend WithEvents mnuVisualAlignmentHelp As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripSeparator
    Friend WithEvents mnuNewStation As ToolStripMenuItem
    Friend WithEvents pnlStationProperties As Panel
    Friend WithEvents lblProptertiesTitle As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtStationPropertiesName As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtStationPropertiesDefectQuota As TextBox
    Friend WithEvents txtStationPropertiesMTTR As TextBox
    Friend WithEvents txtStationPropertiesMTTF As TextBox
End Class
End Namespace
