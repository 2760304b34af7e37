Namespace PMT
Partial Class NewsVenderVertragRuecknahme
    Inherits System.Windows.Forms.Form

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblPreis As Label
    Friend WithEvents tbProduktionskosten As TextBox
    Friend WithEvents tbPreis As TextBox
    Friend WithEvents lblEvonNachfrage As Label
    Friend WithEvents lblSigNachfrage As Label
    Friend WithEvents lblTransportkosten As Label
    Friend WithEvents tbTransportkosten As NumericUpDown
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
