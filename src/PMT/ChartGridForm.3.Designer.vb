Namespace PMT
Partial Class ChartGridForm
    Inherits System.Windows.Forms.Form

End Class
End Namespace
