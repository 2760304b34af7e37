Namespace PMT
Partial Class FlowGG1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LAMBDA As TextBox
    Friend WithEvents CVa1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BLabel As Label
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents CVLabel As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents BM As TextBox
    Friend WithEvents CVM As TextBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents BildSpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildKopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BildDruckenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
