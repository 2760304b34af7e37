Namespace PMT
Partial Class ChartGridForm2
    Inherits System.Windows.Forms.Form

End Class
End Namespace
