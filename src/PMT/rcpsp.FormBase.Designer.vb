Namespace PMT
Partial Class rcpsp
    Inherits System.Windows.Forms.Form

End Class
End Namespace
