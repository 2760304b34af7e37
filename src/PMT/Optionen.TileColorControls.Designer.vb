Namespace PMT
Partial Class Optionen
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents OptionenGanttCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFarbTest As System.Windows.Forms.Label
    Friend WithEvents CB_Tilecolor As System.Windows.Forms.ComboBox
    Friend WithEvents chkHilfeSeiten As System.Windows.Forms.CheckBox
    Friend WithEvents chkGAMS As System.Windows.Forms.CheckBox
End Class
End Namespace
