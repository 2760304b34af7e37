Namespace PMT
Partial Class Trasub1
    Inherits System.Windows.Forms.Form

    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents InputOne As System.Windows.Forms.TextBox
    Friend WithEvents lblaus1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ReportOne As System.Windows.Forms.TextBox
    Friend WithEvents ReportOneLabel As System.Windows.Forms.Label
    Friend WithEvents PufBox As System.Windows.Forms.TextBox
    Friend WithEvents lblPuffergroesse As System.Windows.Forms.Label
    Friend WithEvents ReportTwo As System.Windows.Forms.TextBox
    Friend WithEvents ReportTwoLabel As System.Windows.Forms.Label
    Friend WithEvents InputTwo As System.Windows.Forms.TextBox
    Friend WithEvents lblaus2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents radVollstaendig As System.Windows.Forms.RadioButton
    Friend WithEvents radVereinfacht As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
