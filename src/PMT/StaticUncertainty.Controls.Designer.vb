Namespace PMT
Partial Class StaticUncertainty
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents fg3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents fg1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents CVBox As TextBox
    Friend WithEvents lblCV As Label
    Friend WithEvents NPbox As TextBox
    Friend WithEvents lblServicegrad As Label
    Friend WithEvents betaziel As TextBox
    Friend WithEvents hbox As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents sbox As TextBox
    Friend WithEvents lblLagerkosten As Label
    Friend WithEvents lblRuestkosten As Label
End Class
End Namespace
