Namespace PMT
Partial Class MainForm
    Inherits System.Windows.Forms.Form


    Friend WithEvents TextBox30 As TextBox
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents lblMittlereBearbeitungszeit As Label
    Friend WithEvents lblAnzahlServer As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents lblAnzahlStationen As Label
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Private WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Private WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Private WithEvents NeuToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
