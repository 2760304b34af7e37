Namespace PMT
    Partial Class CONWIP
        Inherits System.Windows.Forms.Form

        Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
        Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents ErrorProvider1 As ErrorProvider
        Friend WithEvents MenuStrip1 As MenuStrip
        Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
        Friend WithEvents StatusStrip1 As StatusStrip
        Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
        Friend WithEvents lblAnzahlStationen As Label
        Friend WithEvents NPbox As TextBox
        Friend WithEvents Button1 As Button
        Friend WithEvents TabControl1 As TabControl
        Friend WithEvents TabPage1 As TabPage
        Friend WithEvents TabPage3 As TabPage
        Friend WithEvents TabPage4 As TabPage
    End Class
End Namespace
