Namespace PMT
Partial Class flabgl
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VorranggraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortierkriteriumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RangwertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnzahlNachfolgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionswertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElementzeitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAnzahlArbeitselemente As System.Windows.Forms.Label
    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents lblProduktionsmenge As System.Windows.Forms.Label
    Friend WithEvents lblPeriodenlänge As System.Windows.Forms.Label
    Friend WithEvents lblTaktzeit As System.Windows.Forms.Label
    Friend WithEvents MengBox As System.Windows.Forms.TextBox
End Class
End Namespace
