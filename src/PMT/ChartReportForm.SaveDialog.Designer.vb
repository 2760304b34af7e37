Namespace PMT
Partial Class ChartReportForm
    Inherits Form

    Friend WithEvents SaveFileDialog2 As SaveFileDialog
End Class
End Namespace
