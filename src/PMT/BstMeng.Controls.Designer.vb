Namespace PMT
    Partial Class BstMeng
        Inherits System.Windows.Forms.Form

        Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
        Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
        Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents C1Sizer2 As C1.Win.C1Sizer.C1Sizer
        Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents BildSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents BildDruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TeXFormatInsClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExcelDateiSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
        Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
        Friend WithEvents lblBedarfsrate As System.Windows.Forms.Label
        Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
        Friend WithEvents txtC3 As System.Windows.Forms.TextBox
        Friend WithEvents lblLagerkostensatz As System.Windows.Forms.Label
        Friend WithEvents txtC1 As System.Windows.Forms.TextBox
        Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    End Class
End Namespace
