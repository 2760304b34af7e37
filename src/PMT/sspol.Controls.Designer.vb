Namespace PMT
Partial Class sspol
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EndeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ServiceInput As System.Windows.Forms.TextBox
    Friend WithEvents SetupInput As System.Windows.Forms.TextBox
    Friend WithEvents HoldingInput As System.Windows.Forms.TextBox
    Friend WithEvents LowerBoundInput As System.Windows.Forms.TextBox
    Friend WithEvents UpperBoundInput As System.Windows.Forms.TextBox
    Friend WithEvents lblEvonD As System.Windows.Forms.Label
    Friend WithEvents lblSigma As System.Windows.Forms.Label
    Friend WithEvents lblLeadtime As System.Windows.Forms.Label
    Friend WithEvents lblHoldingcost As System.Windows.Forms.Label
    Friend WithEvents lblSetupcost As System.Windows.Forms.Label
    Friend WithEvents lblServicelevel As System.Windows.Forms.Label
    Friend WithEvents ResultInput As System.Windows.Forms.TextBox
    Friend WithEvents chkDiffSs As System.Windows.Forms.CheckBox
    Friend WithEvents QeinInput As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
