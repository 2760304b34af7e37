Namespace PMT
Partial Class DDLTFALT
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents BeispieleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Beispiel3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblAnzahlNachfrage As Label
    Friend WithEvents MlTextBox As TextBox
    Friend WithEvents WbzCountLabel As Label
    Friend WithEvents MrTextBox As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Vein As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
End Class
End Namespace
