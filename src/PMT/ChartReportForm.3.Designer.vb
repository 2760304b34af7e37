Namespace PMT
Partial Class ChartReportForm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
