Namespace PMT
Partial Class Uniloc
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblYKoordinaten As System.Windows.Forms.Label
    Friend WithEvents lblNachfragemenge As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblXKoordinaten As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlBedarfsorte As System.Windows.Forms.Label
    Friend WithEvents lblKoordinatendesLieferanten As System.Windows.Forms.Label
    Friend WithEvents lblBeschaffungstransportkostensatz As System.Windows.Forms.Label
    Friend WithEvents lblAbsatztransportkostensatz As System.Windows.Forms.Label

    Friend WithEvents List1 As C1.Win.C1FlexGrid.C1FlexGrid


End Class
End Namespace
