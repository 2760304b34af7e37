Namespace PMT
Partial Class frmCompPoisson
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlAuftragsgroesse As Label
    Friend WithEvents lblLambda As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents MR As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents AutomatischeAnzeigeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Vein As TextBox
    Friend WithEvents txtSumD As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents lblSumPA As Label
    Friend WithEvents lblSuche As Label
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
End Class
End Namespace
