Namespace PMT
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents NPbox As System.Windows.Forms.TextBox
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart
End Class
End Namespace
