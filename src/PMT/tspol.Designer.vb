Namespace PMT
Partial Class tspol
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EndToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ServiceLevelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SetupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HoldTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EvLTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SvRTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EvonLabel As Label
    Friend WithEvents SigmaLabel As Label
    Friend WithEvents LeadtimeLabel As Label
    Friend WithEvents HoldingCostLabel As Label
    Friend WithEvents SetupCostLabel As Label
    Friend WithEvents ServiceLevelLabel As Label
    Friend WithEvents EvRTextBox As TextBox
    Friend WithEvents CycleCheckBox As CheckBox
    Friend WithEvents LevelCheckBox As CheckBox
    Friend WithEvents CycleTextBox As TextBox
    Friend WithEvents LevelTextBox As TextBox
    Friend WithEvents ChartContextMenu As ContextMenuStrip
End Class
End Namespace
