Namespace PMT
Partial Class ChartReportForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new control to a field
    ''' moves those handlers onto it.
    ''' </summary>
    Friend WithEvents Bedarf As System.Windows.Forms.TextBox
    Friend WithEvents lblRüstkostensatz As System.Windows.Forms.Label
    Friend WithEvents lblLagerkostensatz As System.Windows.Forms.Label
    Friend WithEvents lblProduktionsrate As System.Windows.Forms.Label
    Friend WithEvents txtC3 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents List2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents FlexChart2 As C1.Win.Chart.FlexChart
    Friend WithEvents FlexChart1 As C1.Win.Chart.FlexChart

    ''' <summary>
    ''' Without a Handles clause, this runs only when attached through AddHandler.
    ''' </summary>
    Private Sub HandleFormLoad(sender As Object, e As System.EventArgs)
        CloseForm(Me)
    End Sub
End Class
End Namespace
