Namespace PMT
Partial Class StaticUncertaintyRollend
    Inherits System.Windows.Forms.Form

    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenerierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZeitreihenErzeugenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblTBStart As Label
    Friend WithEvents lblAnzahlPerioden As Label
    Friend WithEvents tbStart As TextBox
    Friend WithEvents tbEnde As TextBox
    Friend WithEvents lblTBEnde As Label
    Friend WithEvents In0Box As TextBox
    Friend WithEvents lblAnfangsbestand As Label
    Friend WithEvents RepBox As TextBox
    Friend WithEvents lblReplikationen As Label
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents StatusStrip1 As StatusStrip
End Class
End Namespace
