Namespace PMT
Partial Class Optionen
    Inherits System.Windows.Forms.Form


    Private WithEvents rbHeight As System.Windows.Forms.RadioButton
    Private WithEvents rbMax As System.Windows.Forms.RadioButton
    Private WithEvents rbNone As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents RadioTabulator As System.Windows.Forms.RadioButton
    Private WithEvents RadioSemikolon As System.Windows.Forms.RadioButton
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents txtMenuFontsize As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Private WithEvents txtRibbonFontsize As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents txtTooltipFontsize As System.Windows.Forms.TextBox
    Friend WithEvents GroupOptimierung As System.Windows.Forms.GroupBox
    Friend WithEvents lblPythonTime As System.Windows.Forms.Label
    Friend WithEvents tbPythonCPU As System.Windows.Forms.TextBox
    Friend WithEvents chkOPL As System.Windows.Forms.CheckBox
    Friend WithEvents chkAMPL As System.Windows.Forms.CheckBox
    Friend WithEvents lblPythonHinweis As System.Windows.Forms.Label
End Class
End Namespace
