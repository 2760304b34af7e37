Namespace PMT
Partial Class GanttChartForm3
    Inherits System.Windows.Forms.Form

End Class
End Namespace
