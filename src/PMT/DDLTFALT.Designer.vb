Namespace PMT
Partial Public Class DDLTFALT
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
    Friend WithEvents LblSumPL As System.Windows.Forms.Label
    Friend WithEvents txtSumD As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fgProb As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlNachfrage As System.Windows.Forms.Label
    Friend WithEvents MlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WbzCountLabel As System.Windows.Forms.Label
    Friend WithEvents MrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Vein As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefizitberechnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents fgProbL As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents BeispieleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSumPD As System.Windows.Forms.Label
End Class
End Namespace
