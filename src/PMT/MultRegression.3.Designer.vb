Namespace PMT
Partial Class MultRegression
    Inherits System.Windows.Forms.Form


End Class
End Namespace
