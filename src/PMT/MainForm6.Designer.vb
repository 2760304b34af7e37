Namespace PMT
Partial Class MainForm6
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenuStrip As Global.System.Windows.Forms.MenuStrip
    Friend WithEvents NetworkPlanMenuItem As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndMenuItem As Global.System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LayoutSizer As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents FlowDiagram As Lassalle.Flow.AddFlow
    Friend WithEvents DetailsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents OperationCountLabel As Windows.Forms.Label
    Friend WithEvents NetworkPlanTextBox As Windows.Forms.TextBox
    Friend WithEvents ActionButton As Windows.Forms.Button
    Friend WithEvents FileMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputFileDialog As Windows.Forms.OpenFileDialog
    Friend WithEvents OutputFileDialog As Windows.Forms.SaveFileDialog
    Friend WithEvents InputErrorProvider As Windows.Forms.ErrorProvider
    Friend WithEvents AddflowContextMenu As Windows.Forms.ContextMenuStrip
    Friend WithEvents AddflowSaveWmfMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddflowCopyMenuItem As Windows.Forms.ToolStripMenuItem
End Class
End Namespace
