Namespace PMT
Partial Class SSSimul
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtalphazyk As System.Windows.Forms.TextBox
    Friend WithEvents txtalphareal As System.Windows.Forms.TextBox
    Friend WithEvents SERV As System.Windows.Forms.TextBox
    Friend WithEvents KumF As System.Windows.Forms.TextBox
    Friend WithEvents lblR2aper As System.Windows.Forms.Label
    Friend WithEvents lblR2azyk As System.Windows.Forms.Label
    Friend WithEvents KumN As System.Windows.Forms.TextBox
    Friend WithEvents AktIP As System.Windows.Forms.TextBox
    Friend WithEvents AktON As System.Windows.Forms.TextBox
    Friend WithEvents AktR As System.Windows.Forms.TextBox
    Friend WithEvents AktP As System.Windows.Forms.TextBox
End Class
End Namespace
