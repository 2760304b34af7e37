Namespace PMT
Partial Public Class tssimul
    Inherits System.Windows.Forms.Form

End Class
End Namespace
