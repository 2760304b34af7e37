Namespace PMT
    Partial Class rSpolnorm
        Inherits System.Windows.Forms.Form

        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents mnuFehlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
        Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents Button1 As System.Windows.Forms.Button
        Friend WithEvents Beta As System.Windows.Forms.TextBox
    End Class
End Namespace
