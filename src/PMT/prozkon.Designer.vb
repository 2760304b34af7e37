Namespace PMT
Partial Class prozkon
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
    Friend WithEvents list2 As ComboBox
    Friend WithEvents list1 As ComboBox
    Friend WithEvents glsys As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnsichtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XKarteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RKarteToolStripMenuItem As ToolStripMenuItem
End Class
End Namespace
