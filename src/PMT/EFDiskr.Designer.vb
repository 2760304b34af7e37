Namespace PMT
Partial Class EFDiskr
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumPD As System.Windows.Forms.Label
    Friend WithEvents txtSumD As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlNachfrage As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ML As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Vein As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents BeispieleMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel1MenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2MenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3MenuItem As ToolStripMenuItem
    Friend WithEvents EndeMenuItem As ToolStripMenuItem
    Friend WithEvents OptionenMenuItem As ToolStripMenuItem
    Friend WithEvents BestellpunktSMenuItem As ToolStripMenuItem
    Friend WithEvents FehlmengeEFMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
End Class
End Namespace
