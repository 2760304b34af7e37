Namespace PMT
Partial Class QualKon
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAnnahmegrenze As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lgbox As GroupBox
    Friend WithEvents canz As NumericUpDown
    Friend WithEvents numf As NumericUpDown
    Friend WithEvents Button1 As Button
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
