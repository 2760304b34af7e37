Namespace PMT
Partial Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ServTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SetupTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HoldTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EvaluationLeft As System.Windows.Forms.TextBox
    Friend WithEvents ServiceRight As System.Windows.Forms.TextBox
    Friend WithEvents DemandLabel As System.Windows.Forms.Label
    Friend WithEvents SigmaLabel As System.Windows.Forms.Label
    Friend WithEvents LeadtimeLabel As System.Windows.Forms.Label
    Friend WithEvents HoldingCostLabel As System.Windows.Forms.Label
    Friend WithEvents SetupCostLabel As System.Windows.Forms.Label
    Friend WithEvents ServiceLevelLabel As System.Windows.Forms.Label
    Friend WithEvents EvaluationRight As System.Windows.Forms.TextBox
    Friend WithEvents OrderQuantityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ReorderPointCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeficitCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TablesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MissingMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
