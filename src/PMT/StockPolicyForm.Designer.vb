Namespace PMT
Partial Class StockPolicyForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SERV As System.Windows.Forms.TextBox
    Friend WithEvents SETUP As System.Windows.Forms.TextBox
    Friend WithEvents HOLD As System.Windows.Forms.TextBox
    Friend WithEvents EvaluationLeft As System.Windows.Forms.TextBox
    Friend WithEvents ServiceRight As System.Windows.Forms.TextBox
    Friend WithEvents lblDemand As System.Windows.Forms.Label
    Friend WithEvents lblSigma As System.Windows.Forms.Label
    Friend WithEvents lblLeadtime As System.Windows.Forms.Label
    Friend WithEvents lblHoldingcost As System.Windows.Forms.Label
    Friend WithEvents lblSetupcost As System.Windows.Forms.Label
    Friend WithEvents lblServicelevel As System.Windows.Forms.Label
    Friend WithEvents EvaluationRight As System.Windows.Forms.TextBox
    Friend WithEvents chkBestellmenge As System.Windows.Forms.CheckBox
    Friend WithEvents chkBestellpunkt As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefizit As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFehlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
