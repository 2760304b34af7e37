Namespace PMT
Partial Class ABCLOT
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KriteriumToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RichtungToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents NTBox As TextBox
    Friend WithEvents NPbox As TextBox
    Friend WithEvents lblAnzahlProdukte As Label
    Friend WithEvents lblAnzahlPerioden As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SilverMealKriteriumToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StückkostenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LagerkostenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
