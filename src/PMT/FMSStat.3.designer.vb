Namespace PMT
Partial Class FMSStat
    Inherits System.Windows.Forms.Form

End Class
End Namespace
