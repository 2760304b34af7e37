Namespace PMT
Partial Class sqPoisson
    Inherits System.Windows.Forms.Form

    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildSpeichernImWMFFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSumPL As System.Windows.Forms.Label
    Friend WithEvents txtSumL As System.Windows.Forms.TextBox
    Friend WithEvents SERV As System.Windows.Forms.TextBox
    Friend WithEvents SETUP As System.Windows.Forms.TextBox
    Friend WithEvents HOLD As System.Windows.Forms.TextBox
    Friend WithEvents ML As System.Windows.Forms.TextBox
    Friend WithEvents lblDemand As System.Windows.Forms.Label
    Friend WithEvents lblAnzahlWBZ As System.Windows.Forms.Label
    Friend WithEvents lblHoldingcost As System.Windows.Forms.Label
    Friend WithEvents lblSetupcost As System.Windows.Forms.Label
    Friend WithEvents lblServicelevel As System.Windows.Forms.Label

End Class
End Namespace
