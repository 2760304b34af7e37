Namespace PMT
Partial Class tssimul
    Inherits System.Windows.Forms.Form

End Class
End Namespace
