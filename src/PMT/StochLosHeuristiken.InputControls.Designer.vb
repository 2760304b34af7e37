Namespace PMT
Partial Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptimierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CVBox As System.Windows.Forms.TextBox
    Friend WithEvents lblCV As System.Windows.Forms.Label
    Friend WithEvents lblAnzahlPerioden As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents lblServicegrad As System.Windows.Forms.Label
    Friend WithEvents betaziel As System.Windows.Forms.TextBox
    Friend WithEvents hbox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents sbox As System.Windows.Forms.TextBox
    Friend WithEvents lblLagerkosten As System.Windows.Forms.Label
    Friend WithEvents lblRuestkosten As System.Windows.Forms.Label
End Class
End Namespace
