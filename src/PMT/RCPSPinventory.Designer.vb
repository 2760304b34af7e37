Imports System.Windows.Forms
Imports PMT

Namespace PMT
Partial Class RCPSPinventory
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents NetzplanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents AddFlow1 As Lassalle.Flow.AddFlow
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents OptimierungToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BerechnungenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrioritätsregelnToolStripMenuItemalt As ToolStripMenuItem
    Friend WithEvents VollstToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchrittweiseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KürzesteOperationszeitToolStripMenuItemalt As ToolStripMenuItem
End Class
End Namespace
