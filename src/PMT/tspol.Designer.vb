Namespace PMT
Partial Class tspol
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SERV As System.Windows.Forms.TextBox
    Friend WithEvents SETUP As System.Windows.Forms.TextBox
    Friend WithEvents HOLD As System.Windows.Forms.TextBox
    Friend WithEvents LeadTimeBox As System.Windows.Forms.TextBox
    Friend WithEvents SigmaBox As System.Windows.Forms.TextBox
    Friend WithEvents lblEvonD As Label
    Friend WithEvents lblSigma As Label
    Friend WithEvents lblLeadtime As Label
    Friend WithEvents lblHoldingcost As Label
    Friend WithEvents lblSetupcost As Label
    Friend WithEvents lblServicelevel As Label
    Friend WithEvents EvonDBox As TextBox
    Friend WithEvents CycleCheckBox As CheckBox
    Friend WithEvents chkNiveau As CheckBox
    Friend WithEvents CycleTextBox As TextBox
    Friend WithEvents tbNiveau As TextBox
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
End Class
End Namespace
