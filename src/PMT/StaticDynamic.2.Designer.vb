Namespace PMT
Partial Class StaticDynamic
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents CVBox As TextBox
    Friend WithEvents lblCV As Label
    Friend WithEvents lblAnzahlPerioden As Label
    Friend WithEvents NPbox As TextBox
    Friend WithEvents lblServicegrad As Label
    Friend WithEvents betaziel As TextBox
    Friend WithEvents hbox As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents sbox As TextBox
    Friend WithEvents lblLagerkosten As Label
    Friend WithEvents lblRuestkosten As Label
    Friend WithEvents lblReplikationen As Label
    Friend WithEvents RepBox As TextBox
    Friend WithEvents OptionenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
