Namespace PMT
Partial Public Class FMSStat
    Inherits System.Windows.Forms.Form

End Class
End Namespace
