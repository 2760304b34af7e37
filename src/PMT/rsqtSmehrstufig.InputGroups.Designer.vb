Namespace PMT
Partial Class rsqtSmehrstufig
    Inherits System.Windows.Forms.Form

    Friend WithEvents SERV As System.Windows.Forms.GroupBox
    Friend WithEvents SETUP As System.Windows.Forms.GroupBox
    Friend WithEvents HOLD As System.Windows.Forms.GroupBox
    Friend WithEvents ML As System.Windows.Forms.GroupBox
    Friend WithEvents SvR As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EvR As System.Windows.Forms.GroupBox
    Friend WithEvents chkbpein As System.Windows.Forms.CheckBox
    Friend WithEvents txtbpein As System.Windows.Forms.TextBox
    Friend WithEvents Defizit As System.Windows.Forms.GroupBox
    Friend WithEvents Qrech As System.Windows.Forms.GroupBox
    Friend WithEvents Qein As System.Windows.Forms.GroupBox
    Friend WithEvents txtrein As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents EvRDown As System.Windows.Forms.TextBox
End Class
End Namespace
