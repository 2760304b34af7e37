Namespace PMT
Partial Class StochLosHeuristiken
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdAusfuehren As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblBeta As System.Windows.Forms.Label
    Friend WithEvents TxtBeta As System.Windows.Forms.TextBox
    Friend WithEvents lblFSDelta As System.Windows.Forms.Label
    Friend WithEvents TxtTeiler As System.Windows.Forms.TextBox
    Friend WithEvents lblCmin As System.Windows.Forms.Label
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtPI As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ChkIterationen As System.Windows.Forms.CheckBox
    Friend WithEvents ChkGrenzwert As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents GridEingabe As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ScenarioBox As System.Windows.Forms.ComboBox
    Friend WithEvents cmdGroffAusführen As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GridErgebnis As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
