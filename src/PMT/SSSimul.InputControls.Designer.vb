Namespace PMT
Partial Class SSSimul
    Inherits System.Windows.Forms.Form

    Friend WithEvents AktZ As TextBox
    Friend WithEvents lblRNachfrage As Label
    Friend WithEvents lblRZugang As Label
    Friend WithEvents lblRPhysisch As Label
    Friend WithEvents lblRFehlbestand As Label
    Friend WithEvents lblRBestellt As Label
    Friend WithEvents lblRDisponibel As Label
    Friend WithEvents AktN As TextBox
    Friend WithEvents Meldung As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblSumPL As Label
    Friend WithEvents txtSumL As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblSumPD As Label
    Friend WithEvents txtSumD As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblVerzoegerung As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Bpunkt As TextBox
    Friend WithEvents BNiveau As TextBox
    Friend WithEvents lblBestellNiveau As Label
    Friend WithEvents lblBestellpunkt As Label
    Friend WithEvents ML As TextBox
    Friend WithEvents lblAnzWBZ As Label
    Friend WithEvents chkAutomatisch As CheckBox
    Friend WithEvents Text1 As TextBox
    Friend WithEvents lblEvonD As Label
    Friend WithEvents lblSigmaD As Label
End Class
End Namespace
